/*
 * Drives Form1 end to end through its controls. Start writes the given text to a temporary file,
 * publishes that path and a board count in the P100X_INPUT and P100X_BOARDS environment variables,
 * starts a timer that records and closes message boxes, and shows a new Form1. Tests find controls
 * by name with Get, while Until pumps the message loop so the form's timers and handlers keep
 * running. xUnit builds a new instance for each test and calls Dispose afterwards.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Xunit;

namespace PCI1002_AD.Tests
{
    // Drives the real Form1 with the card's stand-in (stubs/libP100x.so on LD_LIBRARY_PATH).
    public class Form1Tests : IDisposable
    {
        Form1 form;
        /// <summary>
        /// Texts of the message boxes the timer has closed, in closing order, so tests can assert
        /// on them.
        /// </summary>
        readonly List<string> messages = new List<string>();
        /// <summary>
        /// A Windows Forms timer ticks on the UI thread, so it still fires while a modal message
        /// box runs its own loop or Until calls DoEvents.
        /// </summary>
        readonly System.Windows.Forms.Timer closer = new System.Windows.Forms.Timer { Interval = 50 };

        void Start(string input, string boards = "1")
        {
            string path = Path.GetTempFileName();
            File.WriteAllText(path, input);
            Environment.SetEnvironmentVariable("P100X_INPUT", path);
            Environment.SetEnvironmentVariable("P100X_BOARDS", boards);
            // Closes each message box and keeps its text.
            closer.Tick += (s, e) =>
            {
                // ToList copies the matches first because Close removes a form from OpenForms
                // during enumeration; the text comes from the private msgbox_text field by
                // reflection.
                foreach (Form box in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name == "MessageBoxForm").ToList())
                {
                    messages.Add((string)box.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(box));
                    box.Close();
                }
            };
            closer.Start();
            form = new Form1();
            form.Show();
            Until(() => form.Visible);
        }

        T Get<T>(string name) where T : Control
        {
            // Searches nested containers too; indexing [0] throws if no control has the name.
            return (T)form.Controls.Find(name, true)[0];
        }

        /// <summary>
        /// Checks done once more after the loop so a condition met on the last pump counts; a
        /// timeout returns false rather than throwing, so callers wrap it in Assert.True or use it
        /// as a pumped delay.
        /// </summary>
        static bool Until(Func<bool> done)
        {
            var watch = Stopwatch.StartNew();
            while (!done() && watch.Elapsed.TotalSeconds < 10)
            {
                Application.DoEvents();
                Thread.Sleep(10);
            }
            return done();
        }

        void Run()
        {
            Get<Button>("btnActive").PerformClick();
            // A non-empty tbxADF means the scan has produced its first reading.
            Assert.True(Until(() => Get<TextBox>("tbxADF").Text != ""));
        }

        public void Dispose()
        {
            closer.Dispose();
            form.Dispose();
        }

        [Fact]
        public void StartReportsTheBoards()
        {
            Start("");
            Assert.Equal("1", Get<TextBox>("tbxTotal").Text);
            Assert.True(Get<Button>("btnActive").Enabled);
            Assert.Empty(messages);
        }

        [Fact]
        public void StartWithoutBoardsDisablesActive()
        {
            Start("", "0");
            // With a board count of 0 this is the only message, and Active is left disabled.
            Assert.Equal(new[] { "Can not initial Driver!!!" }, messages);
            Assert.False(Get<Button>("btnActive").Enabled);
        }

        [Fact]
        public void JP1SettingFillsBothChannelLists()
        {
            Start("");
            var jp1 = Get<ComboBox>("cbxJP1");
            var first = Get<ComboBox>("cbxChannel");
            var second = Get<ComboBox>("cbxChannel2");
            Assert.Equal(32, first.Items.Count);
            // Index 1 narrows both lists from 32 to 16 and selects channels 0 and 1.
            jp1.SelectedIndex = 1;
            Assert.Equal(16, first.Items.Count);
            Assert.Equal(16, second.Items.Count);
            Assert.Equal(0, first.SelectedIndex);
            Assert.Equal(1, second.SelectedIndex);
        }

        [Fact]
        public void HighGainCardUsesItsRanges()
        {
            Start("0.5");
            Get<ComboBox>("cbxCardType").SelectedIndex = 1;
            Get<ComboBox>("cbxInput").SelectedIndex = 1;
            // Card type 1 with input range 1 labels the axis ±1.
            Assert.Equal("1", Get<Label>("lblYup").Text);
            Assert.Equal("-1", Get<Label>("lblYdown").Text);
            Run();
            Assert.Equal("0.5", Get<TextBox>("tbxADF").Text);
        }

        [Fact]
        public void ChosenChannelsAreScanned()
        {
            Start("2.5\n-1 4 1000\n");
            Run();
            Get<ComboBox>("cbxChannel").SelectedIndex = 2;
            // The second box now reads channel 0's 2.5, while channel 2 reads 0.
            Get<ComboBox>("cbxChannel2").SelectedIndex = 0;
            Assert.True(Until(() => Get<TextBox>("tbxADF").Text == "0" && Get<TextBox>("tbxADF2").Text == "2.5"));
        }

        [Fact]
        public void SamplingRateSetsThePacer()
        {
            Start("0\n-1 4 1000\n");
            var rate = Get<TextBox>("tbxSRate");
            Run();
            // The scan goes on while the rate is retyped.
            rate.Text = "";
            var watch = Stopwatch.StartNew();
            Until(() => watch.ElapsedMilliseconds > 300);
            // Taking -1 4 1000 as offset, amplitude and hertz, the expected value is -1 +
            // 4·sin(2π·1000·0.0099) = -1 + 4·sin(19.8π) ≈ -3.35.
            rate.Text = "10";
            // The last of 100 samples at 10 kHz is taken 9.9 ms after the first.
            Assert.True(Until(() => Math.Abs(-1 + 4 * Math.Sin(2 * Math.PI * 9.9) - float.Parse(Get<TextBox>("tbxADF2").Text)) < 0.01));
        }

        [Fact]
        public void ActiveAndStopToggleTheScan()
        {
            Start("");
            var active = Get<Button>("btnActive");
            var exit = Get<Button>("btnExit");
            // Active takes the board number from tbxTotal; 0 is rejected and the caption stays
            // Active.
            Get<TextBox>("tbxTotal").Text = "0";
            active.PerformClick();
            Assert.True(Until(() => messages.Count > 0));
            Assert.Equal("Invalid Board Number,Please Retry!!!", messages[0]);
            Assert.Equal("Active", active.Text);
            Get<TextBox>("tbxTotal").Text = "1";
            Run();
            Assert.Equal("Stop", active.Text);
            // Exit stays disabled while a scan runs; clicking Stop enables it again.
            Assert.False(exit.Enabled);
            active.PerformClick();
            Assert.Equal("Active", active.Text);
            Assert.True(exit.Enabled);
        }

        [Fact]
        public void TickDrawsBothChannels()
        {
            Start("2.5\n-1 4 1000\n");
            Run();
            Assert.Equal("2.5", Get<TextBox>("tbxADF").Text);
            Application.DoEvents();
            // The pause lets a timer tick draw before capture; CopyFromScreen reads real screen
            // pixels, so the picture box must be on screen and uncovered.
            Thread.Sleep(100);
            var box = form.Controls.OfType<PictureBox>().First();
            var shot = new Bitmap(box.Width, box.Height);
            using (var g = Graphics.FromImage(shot))
                g.CopyFromScreen(box.PointToScreen(Point.Empty), Point.Empty, shot.Size);
            var red = new List<int>();
            var blue = new List<int>();
            // Over 396 columns, a red count of 350 to 800 means about one or two red rows per
            // column.
            for (int x = 0; x < 396; x++)
                for (int y = 0; y < shot.Height; y++)
                {
                    int argb = shot.GetPixel(x, y).ToArgb();
                    if (argb == Color.Red.ToArgb()) red.Add(y);
                    if (argb == Color.Blue.ToArgb()) blue.Add(y);
                }
            // 2.5 V on ±10 V sits at Y 37.5 (but where the blue sine crosses it); the sine from -5 to
            // 3 V spans Y 75 to 35.
            Assert.InRange(red.Count, 350, 800);
            // The expected rows fit Y = 50 − 5·V, so 2.5 V gives 37.5, drawn in row 37 or 38.
            Assert.All(red, y => Assert.InRange(y, 37, 38));
            // By the same mapping, the 3 V peak lands at row 35 and the -5 V trough at row 75.
            Assert.InRange(blue.Min(), 34, 36);
            Assert.InRange(blue.Max(), 74, 76);
        }

        [Fact]
        public void PacerErrorStopsTheScan()
        {
            Start("");
            Run();
            Get<TextBox>("tbxSRate").Text = "5000";
            Assert.True(Until(() => messages.Count > 0));
            // After this message the scan has stopped and Exit is enabled again.
            Assert.Equal("PCI-1002 AD Pacer Error!!!", messages[0]);
            Assert.Equal("Active", Get<Button>("btnActive").Text);
            Assert.True(Get<Button>("btnExit").Enabled);
        }

        [Fact]
        public void ExitClosesTheWindow()
        {
            Start("");
            Get<Button>("btnExit").PerformClick();
            // Clicking Exit closes the form, and closing a form shown with Show disposes it.
            Assert.True(form.IsDisposed);
        }
    }
}
