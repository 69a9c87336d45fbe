' Shows live readings from an analog-input card through the P100x driver on a plotting box drawn
' into the form. Load starts the driver and fills the selectors. The selectors then chain through
' their change handlers: card type refills the input ranges, and the range choice sets wCfgCode
' and the axis labels. btnActive_Click activates a board and toggles Timer1. Each tick configures
' the channel, polls one hex and one float reading, then reads and plots a block of fDataNo
' samples scaled between the axis labels. bProcess stops a tick from overlapping another one while
' DoEvents is running.
Imports System.Math

Public Class Form1
    Const fDataNo As Integer = 100
    ''' <summary>
    ''' fBuffer receives the fDataNo samples that each tick reads and plots.
    ''' </summary>
    Dim fBuffer(fDataNo - 1), YS(1) As Single
    Dim wInitialCode, wCfgCode, wADChNo As Short
    Dim dwCount As Integer
    ''' <summary>
    ''' This is set while a tick is running, so a tick raised during DoEvents does nothing.
    ''' </summary>
    Dim bProcess As Boolean

    Dim pbGB As New PictureBox            '在"Form_Load"過程中宣告一個作圖區物件
    Dim wTotalBoards, wSelectBoard, wRetVal As Short
    Dim Yadf, Yadf2 As Single

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '創一個 PictureBox物件,用來顯示圖形的控件。PictureBox是在控制範圍大小內用drawing functions來顯示圖形,
        '如:Line、Circle ………。
        pbGB = New PictureBox           '創一個 PictureBox物件
        With pbGB
            .Left = 40                  '設定 pbGB的位置及大小
            .Top = 20
            .Width = 400
            ' The box is fDataNo pixels tall (100), which matches the 0 to 100 vertical scaling
            ' used in Timer1_Tick.
            .Height = fDataNo
        End With
        pbGB.BackColor = Color.Gold  '設定  pbGB控件的背景顏色為金色

        Controls.Add(pbGB)              '把pbGB控件加入Form1顯示出來 
        pbGB.Show()

        ' A return of 0 means success; any other value leaves btnActive disabled so sampling
        ' cannot start.
        wInitialCode = P100x.P100X_DriverInit(wTotalBoards)

        If wInitialCode <> 0 Then
            MsgBox("Can not initial Driver!!!", vbOKOnly, "PCI1002 Card Error")
            btnActive.Enabled = False
        Else
            btnActive.Enabled = True
        End If

        tbxTotal.Text = wTotalBoards
        nudActive.Minimum = 0
        nudActive.Maximum = wTotalBoards - 1
        cbxJP1.SelectedIndex = 0
        cbxCardType.SelectedIndex = 0
        cbxChannel.SelectedIndex = 0

        wADChNo = 0
        YS(0) = 5
        YS(1) = -5
        wCfgCode = cbxInput.SelectedIndex
        wADChNo = cbxChannel.SelectedIndex

    End Sub

    Private Sub cbxJP1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxJP1.SelectedIndexChanged
        Dim i As Integer

        cbxChannel.Items.Clear()

        ' JP1 index 0 gives (2-0)*16 = 32 channels (0 to 31), and index 1 gives 16 channels.
        For i = 0 To (2 - cbxJP1.SelectedIndex) * 16 - 1
            cbxChannel.Items.Add(i)
        Next i

        cbxChannel.SelectedIndex = 0
    End Sub

    Private Sub cbxCardType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxCardType.SelectedIndexChanged
        cbxInput.Items.Clear()
        If cbxCardType.SelectedIndex = 0 Then
            cbxInput.Items.Add("-10   ~ 10")
            cbxInput.Items.Add("-5    ~ 5")
            cbxInput.Items.Add("-2.5  ~ 2.5")
            cbxInput.Items.Add("-1.25 ~ 1.25")
        Else
            cbxInput.Items.Add("-10   ~ 10")
            cbxInput.Items.Add("-1    ~ 1")
            cbxInput.Items.Add("-0.1  ~ 0.1")
            cbxInput.Items.Add("-0.01 ~ 0.01")

        End If
        cbxInput.SelectedIndex = 0
    End Sub

    Private Sub cbxInput_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxInput.SelectedIndexChanged
        Dim y As Single
        ' The range index becomes the channel configuration code, and the second card type adds 16
        ' to it, so index 3 there gives 19.
        wCfgCode = cbxInput.SelectedIndex
        If cbxCardType.SelectedIndex = 0 Then
            ' For the first card type each step halves the range, so index 2 gives 10/4 = 2.5.
            y = 10 / (2 ^ (cbxInput.SelectedIndex))
        Else
            ' For the other card type each step divides by ten, so index 3 gives 10/1000 = 0.01.
            y = 10 / (10 ^ (cbxInput.SelectedIndex))
            wCfgCode += 16
        End If
        lblYup.Text = y
        lblYdown.Text = y * -1
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        P100x.P100X_DriverClose()
        Me.Close()
    End Sub

    Private Sub Form1_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        P100x.P100X_DriverClose()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim fADValueF As Single
        Dim i As Integer

        Dim grPlot As Graphics
        Dim wADH As Short
        Dim wRetVal As Short

        If (bProcess = False) Then
            bProcess = True

            ' The channel and config are reapplied on every tick, so selector changes take effect
            ' while sampling runs.
            wADChNo = cbxChannel.SelectedIndex
            wRetVal = P100x.P100X_SetChConfig(wADChNo, wCfgCode)

            wRetVal = P100x.P100X_AdPollingH(wADH)
            tbxADH.Text = Hex(wADH)

            wRetVal = P100x.P100X_AdPollingF(fADValueF)
            tbxADF.Text = Format(fADValueF, "###,###.000")


            ' The count is reset to fDataNo before each block read.
            dwCount = fDataNo

            Application.DoEvents()
            ' The first element of fBuffer is passed so the driver can fill the buffer from its
            ' start.
            wRetVal = P100x.P100X_AdMultiPollingF(fBuffer(0), dwCount)

            If (wRetVal <> 0) Then
                ' While sampling, the button reads "Stop", so this call takes its stop branch: it
                ' disables the timer and restores the button.
                btnActive_Click(sender, e)
                MsgBox("PCI-1002 AD Polling Error!!!")
                bProcess = False
                Timer1.Enabled = False
                Exit Sub
            End If

            Dim plPen As New Pen(Color.Red)

            grPlot = pbGB.CreateGraphics

            Dim ptData1 As New PointF
            Dim ptData2 As New PointF

            grPlot.Clear(pbGB.BackColor)

            ptData1.X = 0
            ' Samples map linearly from lblYdown..lblYup to pixel 100..0; with ±5, a value of 0
            ' gives 100-5*100/10 = 50, the middle.
            ptData1.Y = 100 - (fBuffer(0) - Val(lblYdown.Text)) * 100 / (Val(lblYup.Text) - Val(lblYdown.Text))

            For i = 1 To fDataNo - 1
                ' For i = 99 this gives 396, the last point inside the 400-wide box.
                ptData2.X = i * 4
                ptData2.Y = 100 - (fBuffer(i) - Val(lblYdown.Text)) * 100 / (Val(lblYup.Text) - Val(lblYdown.Text))

                grPlot.DrawLine(plPen, ptData1.X, ptData1.Y, ptData2.X, ptData2.Y)
                ' PointF is a structure, so this copies the end point to become the start of the
                ' next segment.
                ptData1 = ptData2
                Application.DoEvents()
            Next i
            plPen.Dispose()
            grPlot.Dispose()

            bProcess = False
        End If
    End Sub

    Private Sub btnActive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActive.Click
        ' The board number must lie from 0 to the count shown in tbxTotal minus 1.
        If Val(nudActive.Text) > Val(tbxTotal.Text) - 1 Or Val(nudActive.Text) < 0 Then
            MsgBox("Invalid Board Number,Please Retry!!!")
            Exit Sub
        End If

        ' A board is activated only when starting; the "Stop" state below skips activation and
        ' just halts the timer.
        If btnActive.Text = "Active" Then
            If P100x.P100X_ActiveBoard(nudActive.Text) <> 0 Then
                MsgBox("Can not Active Board")
                Exit Sub
            End If
        End If


        If btnActive.Text = "Stop" Then
            Timer1.Enabled = False
            btnExit.Enabled = True
            btnActive.Text = "Active"
            Exit Sub
        End If

        wADChNo = cbxChannel.SelectedIndex
        Timer1.Enabled = True
        btnActive.Text = "Stop"
        btnExit.Enabled = False
    End Sub
End Class
