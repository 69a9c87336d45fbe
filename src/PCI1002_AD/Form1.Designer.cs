namespace PCI1002_AD
{
    partial class Form1
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.lblYdown = new System.Windows.Forms.Label();
            this.Timer1 = new System.Windows.Forms.Timer(this.components);
            this.lblYup = new System.Windows.Forms.Label();
            this.lblNum = new System.Windows.Forms.Label();
            this.GroupBox1 = new System.Windows.Forms.GroupBox();
            this.Label1 = new System.Windows.Forms.Label();
            this.tbxADF2 = new System.Windows.Forms.TextBox();
            this.Label4 = new System.Windows.Forms.Label();
            this.cbxChannel2 = new System.Windows.Forms.ComboBox();
            this.btnExit = new System.Windows.Forms.Button();
            this.btnActive = new System.Windows.Forms.Button();
            this.GroupBox2 = new System.Windows.Forms.GroupBox();
            this.lblJP1s = new System.Windows.Forms.Label();
            this.lblCardType = new System.Windows.Forms.Label();
            this.lblActive = new System.Windows.Forms.Label();
            this.lblTotal = new System.Windows.Forms.Label();
            this.cbxJP1 = new System.Windows.Forms.ComboBox();
            this.cbxCardType = new System.Windows.Forms.ComboBox();
            this.nudActive = new System.Windows.Forms.NumericUpDown();
            this.tbxTotal = new System.Windows.Forms.TextBox();
            this.cbxInput = new System.Windows.Forms.ComboBox();
            this.lblInputRange = new System.Windows.Forms.Label();
            this.GroupBox3 = new System.Windows.Forms.GroupBox();
            this.lblADF = new System.Windows.Forms.Label();
            this.tbxADF = new System.Windows.Forms.TextBox();
            this.Label8 = new System.Windows.Forms.Label();
            this.cbxChannel = new System.Windows.Forms.ComboBox();
            this.groupBox4 = new System.Windows.Forms.GroupBox();
            this.tbxSRate = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.GroupBox1.SuspendLayout();
            this.GroupBox2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.nudActive)).BeginInit();
            this.GroupBox3.SuspendLayout();
            this.groupBox4.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblYdown
            // 
            this.lblYdown.AutoSize = true;
            this.lblYdown.Location = new System.Drawing.Point(13, 115);
            this.lblYdown.Name = "lblYdown";
            this.lblYdown.Size = new System.Drawing.Size(15, 12);
            this.lblYdown.TabIndex = 8;
            this.lblYdown.Text = "-0";
            // 
            // Timer1
            // 
            this.Timer1.Interval = 200;
            this.Timer1.Tick += new System.EventHandler(this.Timer1_Tick);
            // 
            // lblYup
            // 
            this.lblYup.AutoSize = true;
            this.lblYup.Location = new System.Drawing.Point(13, 15);
            this.lblYup.Name = "lblYup";
            this.lblYup.Size = new System.Drawing.Size(11, 12);
            this.lblYup.TabIndex = 6;
            this.lblYup.Text = "0";
            // 
            // lblNum
            // 
            this.lblNum.AutoSize = true;
            this.lblNum.Location = new System.Drawing.Point(449, 120);
            this.lblNum.Name = "lblNum";
            this.lblNum.Size = new System.Drawing.Size(28, 12);
            this.lblNum.TabIndex = 14;
            this.lblNum.Text = "Num";
            // 
            // GroupBox1
            // 
            this.GroupBox1.BackColor = System.Drawing.Color.Blue;
            this.GroupBox1.Controls.Add(this.Label1);
            this.GroupBox1.Controls.Add(this.tbxADF2);
            this.GroupBox1.Controls.Add(this.Label4);
            this.GroupBox1.Controls.Add(this.cbxChannel2);
            this.GroupBox1.Location = new System.Drawing.Point(220, 210);
            this.GroupBox1.Name = "GroupBox1";
            this.GroupBox1.Size = new System.Drawing.Size(134, 68);
            this.GroupBox1.TabIndex = 13;
            this.GroupBox1.TabStop = false;
            this.GroupBox1.Text = "Second Channel";
            // 
            // Label1
            // 
            this.Label1.AutoSize = true;
            this.Label1.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.Label1.Location = new System.Drawing.Point(9, 41);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(47, 12);
            this.Label1.TabIndex = 14;
            this.Label1.Text = "AD Float";
            // 
            // tbxADF2
            // 
            this.tbxADF2.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(128)))));
            this.tbxADF2.Location = new System.Drawing.Point(59, 36);
            this.tbxADF2.Name = "tbxADF2";
            this.tbxADF2.Size = new System.Drawing.Size(54, 22);
            this.tbxADF2.TabIndex = 13;
            // 
            // Label4
            // 
            this.Label4.AutoSize = true;
            this.Label4.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.Label4.Location = new System.Drawing.Point(9, 18);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(44, 12);
            this.Label4.TabIndex = 9;
            this.Label4.Text = "Channel";
            // 
            // cbxChannel2
            // 
            this.cbxChannel2.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(255)))), ((int)(((byte)(128)))));
            this.cbxChannel2.FormattingEnabled = true;
            this.cbxChannel2.Items.AddRange(new object[] {
            "0",
            "1",
            "2",
            "3",
            "4",
            "5",
            "6",
            "7",
            "8",
            "9",
            "10",
            "11",
            "12",
            "13",
            "14",
            "15",
            "16",
            "17",
            "18",
            "19",
            "20",
            "21",
            "22",
            "23",
            "24",
            "25",
            "26",
            "27",
            "28",
            "29",
            "30",
            "31"});
            this.cbxChannel2.Location = new System.Drawing.Point(59, 15);
            this.cbxChannel2.Name = "cbxChannel2";
            this.cbxChannel2.Size = new System.Drawing.Size(54, 20);
            this.cbxChannel2.TabIndex = 4;
            this.cbxChannel2.SelectedIndexChanged += new System.EventHandler(this.cbxChannel2_SelectedIndexChanged);
            // 
            // btnExit
            // 
            this.btnExit.BackColor = System.Drawing.Color.Gray;
            this.btnExit.Font = new System.Drawing.Font("PMingLiU", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(136)));
            this.btnExit.Location = new System.Drawing.Point(358, 245);
            this.btnExit.Name = "btnExit";
            this.btnExit.Size = new System.Drawing.Size(126, 32);
            this.btnExit.TabIndex = 12;
            this.btnExit.Text = "Exit";
            this.btnExit.UseVisualStyleBackColor = false;
            this.btnExit.Click += new System.EventHandler(this.btnExit_Click);
            // 
            // btnActive
            // 
            this.btnActive.BackColor = System.Drawing.Color.Gray;
            this.btnActive.Font = new System.Drawing.Font("PMingLiU", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(136)));
            this.btnActive.Location = new System.Drawing.Point(358, 185);
            this.btnActive.Name = "btnActive";
            this.btnActive.Size = new System.Drawing.Size(126, 59);
            this.btnActive.TabIndex = 11;
            this.btnActive.Text = "Active";
            this.btnActive.UseVisualStyleBackColor = false;
            this.btnActive.Click += new System.EventHandler(this.btnActive_Click);
            // 
            // GroupBox2
            // 
            this.GroupBox2.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(128)))), ((int)(((byte)(255)))));
            this.GroupBox2.Controls.Add(this.lblJP1s);
            this.GroupBox2.Controls.Add(this.lblCardType);
            this.GroupBox2.Controls.Add(this.lblActive);
            this.GroupBox2.Controls.Add(this.lblTotal);
            this.GroupBox2.Controls.Add(this.cbxJP1);
            this.GroupBox2.Controls.Add(this.cbxCardType);
            this.GroupBox2.Controls.Add(this.nudActive);
            this.GroupBox2.Controls.Add(this.tbxTotal);
            this.GroupBox2.Controls.Add(this.cbxInput);
            this.GroupBox2.Controls.Add(this.lblInputRange);
            this.GroupBox2.Location = new System.Drawing.Point(2, 135);
            this.GroupBox2.Name = "GroupBox2";
            this.GroupBox2.Size = new System.Drawing.Size(212, 142);
            this.GroupBox2.TabIndex = 9;
            this.GroupBox2.TabStop = false;
            this.GroupBox2.Text = "Setting";
            // 
            // lblJP1s
            // 
            this.lblJP1s.AutoSize = true;
            this.lblJP1s.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.lblJP1s.Location = new System.Drawing.Point(10, 92);
            this.lblJP1s.Name = "lblJP1s";
            this.lblJP1s.Size = new System.Drawing.Size(59, 12);
            this.lblJP1s.TabIndex = 7;
            this.lblJP1s.Text = "JP 1 Setting";
            // 
            // lblCardType
            // 
            this.lblCardType.AutoSize = true;
            this.lblCardType.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.lblCardType.Location = new System.Drawing.Point(10, 71);
            this.lblCardType.Name = "lblCardType";
            this.lblCardType.Size = new System.Drawing.Size(52, 12);
            this.lblCardType.TabIndex = 6;
            this.lblCardType.Text = "CardType";
            // 
            // lblActive
            // 
            this.lblActive.AutoSize = true;
            this.lblActive.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.lblActive.Location = new System.Drawing.Point(10, 51);
            this.lblActive.Name = "lblActive";
            this.lblActive.Size = new System.Drawing.Size(71, 12);
            this.lblActive.TabIndex = 5;
            this.lblActive.Text = "Active Boards";
            // 
            // lblTotal
            // 
            this.lblTotal.AutoSize = true;
            this.lblTotal.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.lblTotal.Location = new System.Drawing.Point(10, 24);
            this.lblTotal.Name = "lblTotal";
            this.lblTotal.Size = new System.Drawing.Size(65, 12);
            this.lblTotal.TabIndex = 4;
            this.lblTotal.Text = "Total Boards";
            // 
            // cbxJP1
            // 
            this.cbxJP1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(255)))), ((int)(((byte)(128)))));
            this.cbxJP1.FormattingEnabled = true;
            this.cbxJP1.Items.AddRange(new object[] {
            "0:Single-End",
            "1:Differential"});
            this.cbxJP1.Location = new System.Drawing.Point(93, 89);
            this.cbxJP1.Name = "cbxJP1";
            this.cbxJP1.Size = new System.Drawing.Size(103, 20);
            this.cbxJP1.TabIndex = 3;
            this.cbxJP1.SelectedIndexChanged += new System.EventHandler(this.cbxJP1_SelectedIndexChanged);
            // 
            // cbxCardType
            // 
            this.cbxCardType.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(255)))), ((int)(((byte)(128)))));
            this.cbxCardType.FormattingEnabled = true;
            this.cbxCardType.Items.AddRange(new object[] {
            "0:PCI-1002L",
            "1:PCI-1002H"});
            this.cbxCardType.Location = new System.Drawing.Point(93, 68);
            this.cbxCardType.Name = "cbxCardType";
            this.cbxCardType.Size = new System.Drawing.Size(103, 20);
            this.cbxCardType.TabIndex = 2;
            this.cbxCardType.SelectedIndexChanged += new System.EventHandler(this.cbxCardType_SelectedIndexChanged);
            // 
            // nudActive
            // 
            this.nudActive.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(255)))), ((int)(((byte)(128)))));
            this.nudActive.Location = new System.Drawing.Point(93, 45);
            this.nudActive.Name = "nudActive";
            this.nudActive.Size = new System.Drawing.Size(103, 22);
            this.nudActive.TabIndex = 1;
            // 
            // tbxTotal
            // 
            this.tbxTotal.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(128)))));
            this.tbxTotal.Location = new System.Drawing.Point(93, 21);
            this.tbxTotal.Name = "tbxTotal";
            this.tbxTotal.Size = new System.Drawing.Size(83, 22);
            this.tbxTotal.TabIndex = 0;
            // 
            // cbxInput
            // 
            this.cbxInput.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(255)))), ((int)(((byte)(128)))));
            this.cbxInput.FormattingEnabled = true;
            this.cbxInput.Items.AddRange(new object[] {
            "±10.00",
            "±  5.00",
            "±  2.50",
            "±  1.25"});
            this.cbxInput.Location = new System.Drawing.Point(93, 110);
            this.cbxInput.Name = "cbxInput";
            this.cbxInput.Size = new System.Drawing.Size(103, 20);
            this.cbxInput.TabIndex = 3;
            this.cbxInput.SelectedIndexChanged += new System.EventHandler(this.cbxInput_SelectedIndexChanged);
            // 
            // lblInputRange
            // 
            this.lblInputRange.AutoSize = true;
            this.lblInputRange.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.lblInputRange.Location = new System.Drawing.Point(10, 113);
            this.lblInputRange.Name = "lblInputRange";
            this.lblInputRange.Size = new System.Drawing.Size(63, 12);
            this.lblInputRange.TabIndex = 8;
            this.lblInputRange.Text = "Input Range";
            // 
            // GroupBox3
            // 
            this.GroupBox3.BackColor = System.Drawing.Color.Red;
            this.GroupBox3.Controls.Add(this.lblADF);
            this.GroupBox3.Controls.Add(this.tbxADF);
            this.GroupBox3.Controls.Add(this.Label8);
            this.GroupBox3.Controls.Add(this.cbxChannel);
            this.GroupBox3.Location = new System.Drawing.Point(220, 135);
            this.GroupBox3.Name = "GroupBox3";
            this.GroupBox3.Size = new System.Drawing.Size(134, 69);
            this.GroupBox3.TabIndex = 10;
            this.GroupBox3.TabStop = false;
            this.GroupBox3.Text = "First Channel";
            // 
            // lblADF
            // 
            this.lblADF.AutoSize = true;
            this.lblADF.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.lblADF.Location = new System.Drawing.Point(11, 44);
            this.lblADF.Name = "lblADF";
            this.lblADF.Size = new System.Drawing.Size(47, 12);
            this.lblADF.TabIndex = 10;
            this.lblADF.Text = "AD Float";
            // 
            // tbxADF
            // 
            this.tbxADF.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(128)))));
            this.tbxADF.Location = new System.Drawing.Point(59, 38);
            this.tbxADF.Name = "tbxADF";
            this.tbxADF.Size = new System.Drawing.Size(54, 22);
            this.tbxADF.TabIndex = 5;
            // 
            // Label8
            // 
            this.Label8.AutoSize = true;
            this.Label8.ForeColor = System.Drawing.SystemColors.ControlLightLight;
            this.Label8.Location = new System.Drawing.Point(10, 21);
            this.Label8.Name = "Label8";
            this.Label8.Size = new System.Drawing.Size(44, 12);
            this.Label8.TabIndex = 9;
            this.Label8.Text = "Channel";
            // 
            // cbxChannel
            // 
            this.cbxChannel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(255)))), ((int)(((byte)(128)))));
            this.cbxChannel.FormattingEnabled = true;
            this.cbxChannel.Items.AddRange(new object[] {
            "0",
            "1",
            "2",
            "3",
            "4",
            "5",
            "6",
            "7",
            "8",
            "9",
            "10",
            "11",
            "12",
            "13",
            "14",
            "15",
            "16",
            "17",
            "18",
            "19",
            "20",
            "21",
            "22",
            "23",
            "24",
            "25",
            "26",
            "27",
            "28",
            "29",
            "30",
            "31"});
            this.cbxChannel.Location = new System.Drawing.Point(59, 16);
            this.cbxChannel.Name = "cbxChannel";
            this.cbxChannel.Size = new System.Drawing.Size(54, 20);
            this.cbxChannel.TabIndex = 4;
            this.cbxChannel.SelectedIndexChanged += new System.EventHandler(this.cbxChannel_SelectedIndexChanged);
            // 
            // groupBox4
            // 
            this.groupBox4.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(128)))), ((int)(((byte)(0)))));
            this.groupBox4.Controls.Add(this.label2);
            this.groupBox4.Controls.Add(this.tbxSRate);
            this.groupBox4.Location = new System.Drawing.Point(359, 135);
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Size = new System.Drawing.Size(124, 45);
            this.groupBox4.TabIndex = 15;
            this.groupBox4.TabStop = false;
            this.groupBox4.Text = "Sampling Rate";
            // 
            // tbxSRate
            // 
            this.tbxSRate.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(255)))), ((int)(((byte)(128)))));
            this.tbxSRate.Location = new System.Drawing.Point(6, 16);
            this.tbxSRate.Name = "tbxSRate";
            this.tbxSRate.Size = new System.Drawing.Size(60, 22);
            this.tbxSRate.TabIndex = 0;
            this.tbxSRate.Text = "20";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(73, 18);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(34, 12);
            this.label2.TabIndex = 1;
            this.label2.Text = "(KHz)";
            // 
            // Form1
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(484, 280);
            this.Controls.Add(this.groupBox4);
            this.Controls.Add(this.lblNum);
            this.Controls.Add(this.GroupBox1);
            this.Controls.Add(this.btnExit);
            this.Controls.Add(this.btnActive);
            this.Controls.Add(this.GroupBox2);
            this.Controls.Add(this.GroupBox3);
            this.Controls.Add(this.lblYdown);
            this.Controls.Add(this.lblYup);
            this.Name = "Form1";
            this.Text = "ADPolling for Channel Scan(Low Speed)";
            this.Load += new System.EventHandler(this.Form1_Load);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.Form1_FormClosed);
            this.GroupBox1.ResumeLayout(false);
            this.GroupBox1.PerformLayout();
            this.GroupBox2.ResumeLayout(false);
            this.GroupBox2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.nudActive)).EndInit();
            this.GroupBox3.ResumeLayout(false);
            this.GroupBox3.PerformLayout();
            this.groupBox4.ResumeLayout(false);
            this.groupBox4.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        internal System.Windows.Forms.Label lblYdown;
        internal System.Windows.Forms.Timer Timer1;
        internal System.Windows.Forms.Label lblYup;
        internal System.Windows.Forms.Label lblNum;
        internal System.Windows.Forms.GroupBox GroupBox1;
        internal System.Windows.Forms.Label Label1;
        internal System.Windows.Forms.TextBox tbxADF2;
        internal System.Windows.Forms.Label Label4;
        internal System.Windows.Forms.ComboBox cbxChannel2;
        internal System.Windows.Forms.Button btnExit;
        internal System.Windows.Forms.Button btnActive;
        internal System.Windows.Forms.GroupBox GroupBox2;
        internal System.Windows.Forms.Label lblJP1s;
        internal System.Windows.Forms.Label lblCardType;
        internal System.Windows.Forms.Label lblActive;
        internal System.Windows.Forms.Label lblTotal;
        internal System.Windows.Forms.ComboBox cbxJP1;
        internal System.Windows.Forms.ComboBox cbxCardType;
        internal System.Windows.Forms.NumericUpDown nudActive;
        internal System.Windows.Forms.TextBox tbxTotal;
        internal System.Windows.Forms.ComboBox cbxInput;
        internal System.Windows.Forms.Label lblInputRange;
        internal System.Windows.Forms.GroupBox GroupBox3;
        internal System.Windows.Forms.Label lblADF;
        internal System.Windows.Forms.TextBox tbxADF;
        internal System.Windows.Forms.Label Label8;
        internal System.Windows.Forms.ComboBox cbxChannel;
        private System.Windows.Forms.GroupBox groupBox4;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.TextBox tbxSRate;
    }
}
