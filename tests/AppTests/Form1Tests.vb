Imports System.Collections.Generic
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports Xunit

' Drives the real Form1 with the card's stand-in (stubs/libP100x.so on LD_LIBRARY_PATH).
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Same export as the module's, declared here so a test can close the driver underneath a form
    ''' that is still polling.
    ''' </summary>
    Declare Function P100X_DriverClose Lib "P100x.dll" () As Short

    Dim form As Form1
    ''' <summary>
    ''' Texts of the message boxes, in the order the closer timer dismissed them.
    ''' </summary>
    Dim messages As New List(Of String)
    ''' <summary>
    ''' Ticks on the UI thread, so it keeps running while a modal message box is open or while Until
    ''' pumps events.
    ''' </summary>
    Dim WithEvents closer As New System.Windows.Forms.Timer With {.Interval = 50}

    Sub Start(input As String, Optional boards As String = "1")
        ' GetTempFileName creates an empty file, and the test input then overwrites it.
        Dim path As String = System.IO.Path.GetTempFileName()
        File.WriteAllText(path, input)
        ' Both variables are set before Form1 is constructed, so they are already in place when
        ' the form starts the driver.
        Environment.SetEnvironmentVariable("P100X_INPUT", path)
        Environment.SetEnvironmentVariable("P100X_BOARDS", boards)
        ' Started before the form is created, because a box raised during startup runs its own
        ' modal loop on this thread, and only this timer can close it and let the test go on.
        closer.Start()
        form = New Form1()
        form.Show()
        Until(Function() form.Visible)
    End Sub

    ' Closes each message box and keeps its text.
    Sub closer_Tick(sender As Object, e As EventArgs) Handles closer.Tick
        ' ToList takes a snapshot first, because Close removes forms from OpenForms during the
        ' loop; the text comes from the private msgbox_text field by reflection.
        For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            messages.Add(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
            box.Close()
        Next
    End Sub

    Function Ctl(name As String) As Control
        ' Searches nested controls too; a missing name throws instead of returning Nothing.
        Return form.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' Checks done every 10 ms for up to 10 seconds, pumping events so the form's timers and the
    ''' closer keep running, and returns one last check so the caller can assert on it.
    ''' </summary>
    Shared Function Until(done As Func(Of Boolean)) As Boolean
        Dim watch = Stopwatch.StartNew()
        While Not done() AndAlso watch.Elapsed.TotalSeconds < 10
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Return done()
    End Function

    Sub Run()
        CType(Ctl("btnActive"), Button).PerformClick()
        ' A non-empty raw-value box shows that at least one polling tick has run after Active.
        Assert.True(Until(Function() Ctl("tbxADH").Text <> ""))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        closer.Dispose()
        ' Runs after each test, since xUnit builds a new instance of the class for every test.
        form.Dispose()
    End Sub

    <Fact>
    Public Sub StartReportsTheBoards()
        Start("")
        Assert.Equal("1", Ctl("tbxTotal").Text)
        Assert.True(Ctl("btnActive").Enabled)
        Assert.Empty(messages)
    End Sub

    <Fact>
    Public Sub StartWithoutBoardsDisablesActive()
        Start("", "0")
        ' Starting with board count "0" ends with just this startup message and leaves Active
        ' disabled.
        Assert.Equal({"Can not initial Driver!!!"}, messages)
        Assert.False(Ctl("btnActive").Enabled)
    End Sub

    <Fact>
    Public Sub JP1SettingFillsTheChannelList()
        Start("")
        Dim channel = CType(Ctl("cbxChannel"), ComboBox)
        ' JP1 index 1 lists 16 channels and index 0 lists 32; switching back also resets the
        ' selection to channel 0.
        CType(Ctl("cbxJP1"), ComboBox).SelectedIndex = 1
        Assert.Equal(16, channel.Items.Count)
        CType(Ctl("cbxJP1"), ComboBox).SelectedIndex = 0
        Assert.Equal(32, channel.Items.Count)
        Assert.Equal(0, channel.SelectedIndex)
    End Sub

    <Fact>
    Public Sub HighGainCardUsesItsRanges()
        Start("0.5")
        CType(Ctl("cbxCardType"), ComboBox).SelectedIndex = 1
        CType(Ctl("cbxInput"), ComboBox).SelectedIndex = 1
        Assert.Equal("1", Ctl("lblYup").Text)
        Assert.Equal("-1", Ctl("lblYdown").Text)
        Run()
        Assert.Equal("C00", Ctl("tbxADH").Text)
        Assert.Equal(".500", Ctl("tbxADF").Text)
    End Sub

    <Fact>
    Public Sub ActiveAndStopToggleThePolling()
        Start("")
        Dim active = Ctl("btnActive")
        ' A total of 0 makes the board number invalid, so Active shows an error and its caption
        ' stays Active.
        Ctl("tbxTotal").Text = "0"
        CType(active, Button).PerformClick()
        Assert.True(Until(Function() messages.Count > 0))
        Assert.Equal("Invalid Board Number,Please Retry!!!", messages(0))
        Assert.Equal("Active", active.Text)
        Ctl("tbxTotal").Text = "1"
        Run()
        Assert.Equal("Stop", active.Text)
        ' Exit stays disabled while polling runs and is enabled again after Stop.
        Assert.False(Ctl("btnExit").Enabled)
        CType(active, Button).PerformClick()
        Assert.Equal("Active", active.Text)
        Assert.True(Ctl("btnExit").Enabled)
    End Sub

    <Fact>
    Public Sub TickShowsAndDrawsTheChannel()
        Start("2.5")
        CType(Ctl("cbxInput"), ComboBox).SelectedIndex = 1
        Run()
        Assert.Equal("C00", Ctl("tbxADH").Text)
        Assert.Equal("2.500", Ctl("tbxADF").Text)
        Application.DoEvents()
        ' Gives the picture box time to repaint before its screen area is copied.
        Thread.Sleep(100)
        Dim box = form.Controls.OfType(Of PictureBox)().First()
        Dim shot As New Bitmap(box.Width, box.Height)
        Using g = Graphics.FromImage(shot)
            g.CopyFromScreen(box.PointToScreen(Point.Empty), Point.Empty, shot.Size)
        End Using
        ' 2.5 V on ±5 V sits 25 pixels below the top, and the last of 100 samples 4 pixels apart at X 396.
        For x = 0 To 399
            For y = 0 To shot.Height - 1
                Assert.Equal(If(y = 25 And x <= 396, Color.Red, Color.Gold).ToArgb(), shot.GetPixel(x, y).ToArgb())
            Next
        Next
        CType(Ctl("cbxChannel"), ComboBox).SelectedIndex = 1
        ' Channel 1 reads different values, and the next ticks must show them.
        Assert.True(Until(Function() Ctl("tbxADH").Text = "800" AndAlso Ctl("tbxADF").Text = ".000"))
    End Sub

    <Fact>
    Public Sub DriverErrorStopsThePolling()
        Start("")
        Run()
        ' With the driver closed, the next poll fails, so the form reports the error and stops.
        P100X_DriverClose()
        Assert.True(Until(Function() messages.Count > 0))
        Assert.Equal("PCI-1002 AD Polling Error!!!", messages(0))
        Assert.Equal("Active", Ctl("btnActive").Text)
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindow()
        Start("")
        CType(Ctl("btnExit"), Button).PerformClick()
        ' Exit disposes the form, not just hides it.
        Assert.True(form.IsDisposed)
    End Sub
End Class
