/*
 * Samples two analog channels of a PCI-1002 board through the P100x driver and plots them as red
 * and blue traces on a PictureBox. Form1_Load opens the driver and fills the combo boxes, whose
 * change handlers set the channel list, the range code wCfgCode and the plot's Y limits in lblYup
 * and lblYdown. btnActive_Click activates the chosen board and toggles Timer1. Each tick
 * configures the scan, takes fDataNo samples per channel into fBuffer and redraws. Exit and form
 * closing both disable the scan and close the driver.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using P100x_Ns;

namespace PCI1002_AD
{
    public partial class Form1 : Form
    {
        /// <summary>
        /// Samples per channel on each tick; it also sets the plot width at 4 pixels a sample.
        /// </summary>
        private const UInt32 fDataNo = 100;
        private const UInt16 wTotalChannels = 2;        
        PictureBox pbGB = new PictureBox();
        /// <summary>
        /// Holds both channels back to back: the first channel in entries 0 to 99, the second in
        /// 100 to 199, which is how the drawing loop reads it.
        /// </summary>
        float[] fBuffer = new float[fDataNo * wTotalChannels];
        private UInt16 wInitialCode, wCfgCode, wADChNo;
        private UInt16[] wChannel = new UInt16[wTotalChannels];
        private UInt16[] wConfig = new UInt16[wTotalChannels];
        private UInt16 dwCount;
        /// <summary>
        /// Set while a tick is running so that a tick dispatched by Application.DoEvents returns at
        /// once instead of starting a second scan.
        /// </summary>
        private Boolean bProcess;
        private UInt16 wTotalBoards;
        public Form1()
        {
            InitializeComponent();
        }        
        private void Form1_Load(object sender, System.EventArgs e)
        {
            //****Create a PictureBox Object for show the wave*******//
            pbGB = new PictureBox();
            pbGB.Left = 40;
            pbGB.Top = 20;
            pbGB.Width = 400;
            pbGB.Height = 100;
            pbGB.BackColor = System.Drawing.Color.Gold;
            this.Controls.Add(pbGB);
            pbGB.Show();
            //********A/D Driver Initial****************************//
            wInitialCode = P100x.DriverInit(out wTotalBoards);
            if (wInitialCode != 0)
            {
                MessageBox.Show("Can not initial Driver!!!", "PCI1002 Card Error");
                btnActive.Enabled = false;
            }
            else
                btnActive.Enabled = true;
            tbxTotal.Text = wTotalBoards.ToString();
            nudActive.Minimum = 0;
            nudActive.Maximum = wTotalBoards - 1;
            // Each SelectedIndex assignment raises its change handler, so these lines also fill
            // the channel lists and the input range entries and set wCfgCode and the Y limits.
            cbxJP1.SelectedIndex = 0;
            cbxCardType.SelectedIndex = 0;
            cbxChannel.SelectedIndex = 0;
            cbxChannel2.SelectedIndex = 1;  
        }
        private void Timer1_Tick(object sender, System.EventArgs e)
        {
            Int64 i;
            //************Channel Scan Process****************//
            if (bProcess == false)
                bProcess = true;
            else
                return;
            //*************Continue Scan***********************//
            wADChNo = (UInt16)cbxChannel.SelectedIndex;
            P100x.ChScanEnable();           
            wChannel[0] = (UInt16) cbxChannel.SelectedIndex;
            wChannel[1] = (UInt16)cbxChannel2.SelectedIndex;
            //**AD Input Range**//
            wConfig[0] = wCfgCode;
            wConfig[1] = wCfgCode;
            // Passes the first element of each array together with the count of 2.
            P100x.SetChannelScan(out wChannel[0], out wConfig[0], wTotalChannels);
            // The entered rate in kHz becomes a divider of 4000; for example, 20 gives 200 and 10
            // gives 400. While the box holds no number, as when it is being retyped, the tick is skipped.
            float fRate;
            if (!float.TryParse(tbxSRate.Text, out fRate))
            {
                bProcess = false;
                return;
            }
            UInt16 sampleRate = (UInt16)(4000d / fRate);
            dwCount = Convert.ToUInt16(fDataNo);
            Application.DoEvents();
            // On a non-zero return, btnActive_Click runs while the button reads "Stop", which
            // stops the timer, re-enables Exit and restores the "Active" text.
            if (P100x.AdMultiPacerF(out fBuffer[0], dwCount, sampleRate) != 0)
            {                
                btnActive_Click(sender, e);
                MessageBox.Show("PCI-1002 AD Pacer Error!!!");
                bProcess = false;
                Timer1.Enabled = false;
                return;
            }
            Pen Pend = new Pen(Color.Red);
            Pen Penb = new Pen(Color.Blue);
            Graphics Gp = pbGB.CreateGraphics();
            PointF PreC1 = new PointF(), NextC1 = new PointF(), PreC2 = new PointF(), NextC2 = new PointF();
            Gp.Clear(pbGB.BackColor);
            PreC1.X = 0;
            // Maps a reading so that the upper limit lands at Y 0 and the lower at Y 100; with
            // ±10, a reading of 0 gives 100 - 10 * 100 / 20 = 50.
            PreC1.Y = 100F - (fBuffer[0] - Convert.ToSingle(lblYdown.Text)) * 100 / (Convert.ToSingle(lblYup.Text) - Convert.ToSingle(lblYdown.Text));
            PreC2.X = 0;
            PreC2.Y = 100F- (fBuffer[fDataNo] - Convert.ToSingle(lblYdown.Text)) * 100 / (Convert.ToSingle(lblYup.Text) - Convert.ToSingle(lblYdown.Text));

            for (i=1; i<= fDataNo-1; i++)
            {
                // X steps by 4, so samples 1 to 99 span 4 to 396 across the 400-pixel-wide box.
                NextC1.X = i * 4;
                NextC1.Y =100F- (fBuffer[i] - Convert.ToSingle(lblYdown.Text)) * 100 / (Convert.ToSingle(lblYup.Text) - Convert.ToSingle(lblYdown.Text));

                NextC2.X = i * 4;
                NextC2.Y = 100F-(fBuffer[fDataNo + i] - Convert.ToSingle(lblYdown.Text)) * 100 / (Convert.ToSingle(lblYup.Text) - Convert.ToSingle(lblYdown.Text));

                Gp.DrawLine(Pend, PreC1.X, PreC1.Y, NextC1.X, NextC1.Y);
                PreC1 = NextC1;
                Gp.DrawLine(Penb, PreC2.X, PreC2.Y, NextC2.X, NextC2.Y);
                PreC2 = NextC2;
                
                // Overwritten on every pass, so after the loop the boxes show the last sample of
                // each channel.
                tbxADF.Text = fBuffer[i].ToString();
                tbxADF2.Text = fBuffer[i+ fDataNo].ToString();
            }  
            Pend.Dispose();
            Penb.Dispose();
            Gp.Dispose();
            Application.DoEvents();
            bProcess = false;
        }
        private void cbxInput_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            // The selected index becomes the range code; on the second card type, 16 is added, so
            // index 2 gives 18.
            wCfgCode = (UInt16)cbxInput.SelectedIndex;
            Double Yp;
            if (cbxCardType.SelectedIndex == 0)
                Yp = 10 / Math.Pow(2, cbxInput.SelectedIndex);
            else
            {
                Yp = 10 / Math.Pow(10, cbxInput.SelectedIndex);
                wCfgCode = (UInt16)(wCfgCode + 16);
            }
            lblYup.Text = Yp.ToString();
            lblYdown.Text = "-" + Yp.ToString();
        }
        private void cbxCardType_SelectedIndexChanged(object sender, System.EventArgs e)
        {            
            // Clearing leaves no selection, so setting index 0 below raises
            // cbxInput_SelectedIndexChanged and recomputes the range code and limits for the new
            // card type.
            cbxInput.Items.Clear();            
            if (cbxCardType.SelectedIndex == 0)
            {                
                cbxInput.Items.Add("-10 ~ 10");               
                cbxInput.Items.Add("-5 ~ 5");
                cbxInput.Items.Add("-2.5 ~ 2.5");
                cbxInput.Items.Add("-1.25 ~ 1.25");
            }
            else
            {
                cbxInput.Items.Add("-10 ~ 10");
                cbxInput.Items.Add("-1 ~ 1");
                cbxInput.Items.Add("-0.1 ~ 0.1");
                cbxInput.Items.Add("-0.01 ~ 0.01");
            }
            cbxInput.SelectedIndex = 0;
        }        
        private void cbxJP1_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            //**Channel Setting**//
            cbxChannel.Items.Clear();
            cbxChannel2.Items.Clear();
            // Index 0 lists channels 0 to 31 and index 1 lists 0 to 15, as (2 - index) * 16
            // entries.
            for (int i = 0; i <= (2 - cbxJP1.SelectedIndex) * 16 - 1; i++)
            {
                cbxChannel.Items.Add(i);
                cbxChannel2.Items.Add(i);
            }
            cbxChannel.SelectedIndex = 0;
            // The second list starts on channel 1, so the two traces come from different inputs.
            cbxChannel2.SelectedIndex = 1;
        }
        private void cbxChannel_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            wChannel[0] = (UInt16)cbxChannel.SelectedIndex;            
        }
        private void cbxChannel2_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            wChannel[1] = (UInt16)cbxChannel2.SelectedIndex;
        }
        private void btnActive_Click(object sender, System.EventArgs e)
        {
            // The board number is checked against the total shown in tbxTotal, which Form1_Load
            // filled from the driver.
            if ((Convert.ToInt16(nudActive.Value) < 0) | (Convert.ToInt16(nudActive.Value) > Convert.ToInt16(tbxTotal.Text) - 1))
            {
                MessageBox.Show("Invalid Board Number,Please Retry!!!");
                return;
            }
            if (btnActive.Text == "Active")
                if (P100x.ActiveBoard(Convert.ToUInt16(nudActive.Value)) !=0)
                {
                    MessageBox.Show("Can not Active Board");
                    return;
                }
            if (btnActive.Text == "Stop")
            {
                Timer1.Enabled = false;
                btnExit.Enabled = true;
                btnActive.Text = "Active";
            }
            else
            {
                wADChNo = (UInt16)cbxChannel.SelectedIndex;
                Timer1.Enabled = true;
                btnActive.Text = "Stop";
                // Exit stays disabled while the timer runs and is enabled again only after Stop.
                btnExit.Enabled = false;
            }
        }
        private void btnExit_Click(object sender, System.EventArgs e)
        {
            P100x.ChScanDisable();
            P100x.DriverClose();
            // Close raises FormClosed, so the scan is disabled and the driver closed a second time
            // in Form1_FormClosed.
            Close();
        }        
        private void Form1_FormClosed(object sender, FormClosedEventArgs e)
        {
            P100x.ChScanDisable();
            P100x.DriverClose();
        }
    }
}
