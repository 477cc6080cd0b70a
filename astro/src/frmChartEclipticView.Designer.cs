using System;

namespace astro
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    partial class frmChartEclipticView : System.Windows.Forms.Form
    {

        // Form overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components is not null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        // Required by the Windows Form Designer

        private System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(frmChartEclipticView));
            pbEcliptic = new System.Windows.Forms.PictureBox();
            pbEcliptic.MouseMove += new System.Windows.Forms.MouseEventHandler(pbEcliptic_MouseMove);
            chkShowBrightStarNames = new System.Windows.Forms.CheckBox();
            chkShowBrightStarNames.CheckedChanged += new System.EventHandler(chkShowObjects_CheckedChanged);
            chkShowConstBorder = new System.Windows.Forms.CheckBox();
            chkShowConstBorder.CheckedChanged += new System.EventHandler(chkShowObjects_CheckedChanged);
            chkShowPlanets = new System.Windows.Forms.CheckBox();
            chkShowPlanets.CheckedChanged += new System.EventHandler(chkShowObjects_CheckedChanged);
            chkShowSun = new System.Windows.Forms.CheckBox();
            chkShowSun.CheckedChanged += new System.EventHandler(chkShowObjects_CheckedChanged);
            chkShowMilkyWay = new System.Windows.Forms.CheckBox();
            chkShowMilkyWay.CheckedChanged += new System.EventHandler(chkShowObjects_CheckedChanged);
            chkShowConstNames = new System.Windows.Forms.CheckBox();
            chkShowConstNames.CheckedChanged += new System.EventHandler(chkShowObjects_CheckedChanged);
            Label1 = new System.Windows.Forms.Label();
            lblAltAzNow = new System.Windows.Forms.Label();
            chkShowMessier = new System.Windows.Forms.CheckBox();
            chkShowMessier.CheckedChanged += new System.EventHandler(chkShowObjects_CheckedChanged);
            chkShowBestNGC = new System.Windows.Forms.CheckBox();
            chkShowBestNGC.CheckedChanged += new System.EventHandler(chkShowObjects_CheckedChanged);
            chkShowCaldwell = new System.Windows.Forms.CheckBox();
            chkShowCaldwell.CheckedChanged += new System.EventHandler(chkShowObjects_CheckedChanged);
            btnDayMinusOne = new System.Windows.Forms.Button();
            btnDayMinusOne.Click += new System.EventHandler(btnDayMinusOne_Click);
            btnDayPlusOne = new System.Windows.Forms.Button();
            btnDayPlusOne.Click += new System.EventHandler(btnDayPlusOne_Click);
            dtpDateLocal = new System.Windows.Forms.DateTimePicker();
            dtpDateLocal.ValueChanged += new System.EventHandler(dtpDateLocal_ValueChanged);
            Label2 = new System.Windows.Forms.Label();
            ToolTip1 = new System.Windows.Forms.ToolTip(components);
            chkShowGrid = new System.Windows.Forms.CheckBox();
            chkShowGrid.CheckedChanged += new System.EventHandler(chkShowObjects_CheckedChanged);
            ((System.ComponentModel.ISupportInitialize)pbEcliptic).BeginInit();
            SuspendLayout();
            // 
            // pbEcliptic
            // 
            pbEcliptic.BackColor = System.Drawing.Color.Black;
            pbEcliptic.Dock = System.Windows.Forms.DockStyle.Fill;
            pbEcliptic.Location = new System.Drawing.Point(0, 0);
            pbEcliptic.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            pbEcliptic.Name = "pbEcliptic";
            pbEcliptic.Size = new System.Drawing.Size(1462, 515);
            pbEcliptic.TabIndex = 0;
            pbEcliptic.TabStop = false;
            // 
            // chkShowBrightStarNames
            // 
            chkShowBrightStarNames.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            chkShowBrightStarNames.AutoSize = true;
            chkShowBrightStarNames.BackColor = System.Drawing.Color.Black;
            chkShowBrightStarNames.Checked = true;
            chkShowBrightStarNames.CheckState = System.Windows.Forms.CheckState.Checked;
            chkShowBrightStarNames.ForeColor = System.Drawing.Color.White;
            chkShowBrightStarNames.Location = new System.Drawing.Point(820, 495);
            chkShowBrightStarNames.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            chkShowBrightStarNames.Name = "chkShowBrightStarNames";
            chkShowBrightStarNames.Size = new System.Drawing.Size(121, 19);
            chkShowBrightStarNames.TabIndex = 5;
            chkShowBrightStarNames.Text = "Bright Star Names";
            chkShowBrightStarNames.UseVisualStyleBackColor = false;
            // 
            // chkShowConstBorder
            // 
            chkShowConstBorder.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            chkShowConstBorder.AutoSize = true;
            chkShowConstBorder.BackColor = System.Drawing.Color.Black;
            chkShowConstBorder.ForeColor = System.Drawing.Color.White;
            chkShowConstBorder.Location = new System.Drawing.Point(1196, 495);
            chkShowConstBorder.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            chkShowConstBorder.Name = "chkShowConstBorder";
            chkShowConstBorder.Size = new System.Drawing.Size(139, 19);
            chkShowConstBorder.TabIndex = 8;
            chkShowConstBorder.Text = "Constellation Borders";
            chkShowConstBorder.UseVisualStyleBackColor = false;
            // 
            // chkShowPlanets
            // 
            chkShowPlanets.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            chkShowPlanets.AutoSize = true;
            chkShowPlanets.BackColor = System.Drawing.Color.Black;
            chkShowPlanets.Checked = true;
            chkShowPlanets.CheckState = System.Windows.Forms.CheckState.Checked;
            chkShowPlanets.ForeColor = System.Drawing.Color.White;
            chkShowPlanets.Location = new System.Drawing.Point(737, 495);
            chkShowPlanets.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            chkShowPlanets.Name = "chkShowPlanets";
            chkShowPlanets.Size = new System.Drawing.Size(64, 19);
            chkShowPlanets.TabIndex = 4;
            chkShowPlanets.Text = "Planets";
            chkShowPlanets.UseVisualStyleBackColor = false;
            // 
            // chkShowSun
            // 
            chkShowSun.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            chkShowSun.AutoSize = true;
            chkShowSun.BackColor = System.Drawing.Color.Black;
            chkShowSun.Checked = true;
            chkShowSun.CheckState = System.Windows.Forms.CheckState.Checked;
            chkShowSun.ForeColor = System.Drawing.Color.White;
            chkShowSun.Location = new System.Drawing.Point(677, 495);
            chkShowSun.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            chkShowSun.Name = "chkShowSun";
            chkShowSun.Size = new System.Drawing.Size(46, 19);
            chkShowSun.TabIndex = 3;
            chkShowSun.Text = "Sun";
            chkShowSun.UseVisualStyleBackColor = false;
            // 
            // chkShowMilkyWay
            // 
            chkShowMilkyWay.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            chkShowMilkyWay.AutoSize = true;
            chkShowMilkyWay.BackColor = System.Drawing.Color.Black;
            chkShowMilkyWay.ForeColor = System.Drawing.Color.White;
            chkShowMilkyWay.Location = new System.Drawing.Point(954, 495);
            chkShowMilkyWay.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            chkShowMilkyWay.Name = "chkShowMilkyWay";
            chkShowMilkyWay.Size = new System.Drawing.Size(81, 19);
            chkShowMilkyWay.TabIndex = 6;
            chkShowMilkyWay.Text = "Milky Way";
            chkShowMilkyWay.UseVisualStyleBackColor = false;
            // 
            // chkShowConstNames
            // 
            chkShowConstNames.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            chkShowConstNames.AutoSize = true;
            chkShowConstNames.BackColor = System.Drawing.Color.Black;
            chkShowConstNames.Checked = true;
            chkShowConstNames.CheckState = System.Windows.Forms.CheckState.Checked;
            chkShowConstNames.ForeColor = System.Drawing.Color.White;
            chkShowConstNames.Location = new System.Drawing.Point(1048, 495);
            chkShowConstNames.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            chkShowConstNames.Name = "chkShowConstNames";
            chkShowConstNames.Size = new System.Drawing.Size(136, 19);
            chkShowConstNames.TabIndex = 7;
            chkShowConstNames.Text = "Constellation Names";
            chkShowConstNames.UseVisualStyleBackColor = false;
            // 
            // Label1
            // 
            Label1.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
            Label1.AutoSize = true;
            Label1.BackColor = System.Drawing.Color.Black;
            Label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            Label1.ForeColor = System.Drawing.Color.White;
            Label1.Location = new System.Drawing.Point(10, 495);
            Label1.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            Label1.Name = "Label1";
            Label1.Size = new System.Drawing.Size(77, 16);
            Label1.TabIndex = 9;
            Label1.Text = "Alt / Az now:";
            // 
            // lblAltAzNow
            // 
            lblAltAzNow.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
            lblAltAzNow.AutoSize = true;
            lblAltAzNow.BackColor = System.Drawing.Color.Black;
            lblAltAzNow.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            lblAltAzNow.ForeColor = System.Drawing.Color.White;
            lblAltAzNow.Location = new System.Drawing.Point(103, 495);
            lblAltAzNow.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            lblAltAzNow.Name = "lblAltAzNow";
            lblAltAzNow.Size = new System.Drawing.Size(31, 16);
            lblAltAzNow.TabIndex = 10;
            lblAltAzNow.Text = "0 / 0";
            // 
            // chkShowMessier
            // 
            chkShowMessier.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            chkShowMessier.AutoSize = true;
            chkShowMessier.BackColor = System.Drawing.Color.Black;
            chkShowMessier.ForeColor = System.Drawing.Color.White;
            chkShowMessier.Location = new System.Drawing.Point(328, 495);
            chkShowMessier.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            chkShowMessier.Name = "chkShowMessier";
            chkShowMessier.Size = new System.Drawing.Size(66, 19);
            chkShowMessier.TabIndex = 0;
            chkShowMessier.Text = "Messier";
            chkShowMessier.UseVisualStyleBackColor = false;
            // 
            // chkShowBestNGC
            // 
            chkShowBestNGC.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            chkShowBestNGC.AutoSize = true;
            chkShowBestNGC.BackColor = System.Drawing.Color.Black;
            chkShowBestNGC.ForeColor = System.Drawing.Color.White;
            chkShowBestNGC.Location = new System.Drawing.Point(486, 495);
            chkShowBestNGC.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            chkShowBestNGC.Name = "chkShowBestNGC";
            chkShowBestNGC.Size = new System.Drawing.Size(76, 19);
            chkShowBestNGC.TabIndex = 2;
            chkShowBestNGC.Text = "NGC Best";
            chkShowBestNGC.UseVisualStyleBackColor = false;
            // 
            // chkShowCaldwell
            // 
            chkShowCaldwell.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            chkShowCaldwell.AutoSize = true;
            chkShowCaldwell.BackColor = System.Drawing.Color.Black;
            chkShowCaldwell.ForeColor = System.Drawing.Color.White;
            chkShowCaldwell.Location = new System.Drawing.Point(406, 495);
            chkShowCaldwell.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            chkShowCaldwell.Name = "chkShowCaldwell";
            chkShowCaldwell.Size = new System.Drawing.Size(71, 19);
            chkShowCaldwell.TabIndex = 1;
            chkShowCaldwell.Text = "Caldwell";
            chkShowCaldwell.UseVisualStyleBackColor = false;
            // 
            // btnDayMinusOne
            // 
            btnDayMinusOne.Anchor = System.Windows.Forms.AnchorStyles.Top;
            btnDayMinusOne.Location = new System.Drawing.Point(870, 2);
            btnDayMinusOne.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            btnDayMinusOne.Name = "btnDayMinusOne";
            btnDayMinusOne.Size = new System.Drawing.Size(26, 25);
            btnDayMinusOne.TabIndex = 12;
            btnDayMinusOne.Text = "-";
            ToolTip1.SetToolTip(btnDayMinusOne, "Decrement by 1 day");
            btnDayMinusOne.UseVisualStyleBackColor = true;
            // 
            // btnDayPlusOne
            // 
            btnDayPlusOne.Anchor = System.Windows.Forms.AnchorStyles.Top;
            btnDayPlusOne.Location = new System.Drawing.Point(842, 2);
            btnDayPlusOne.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            btnDayPlusOne.Name = "btnDayPlusOne";
            btnDayPlusOne.Size = new System.Drawing.Size(26, 25);
            btnDayPlusOne.TabIndex = 13;
            btnDayPlusOne.Text = "+";
            ToolTip1.SetToolTip(btnDayPlusOne, "Increment by 1 day");
            btnDayPlusOne.UseVisualStyleBackColor = true;
            // 
            // dtpDateLocal
            // 
            dtpDateLocal.Anchor = System.Windows.Forms.AnchorStyles.Top;
            dtpDateLocal.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            dtpDateLocal.Location = new System.Drawing.Point(654, 2);
            dtpDateLocal.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            dtpDateLocal.Name = "dtpDateLocal";
            dtpDateLocal.Size = new System.Drawing.Size(181, 22);
            dtpDateLocal.TabIndex = 11;
            // 
            // Label2
            // 
            Label2.Anchor = System.Windows.Forms.AnchorStyles.Top;
            Label2.AutoSize = true;
            Label2.BackColor = System.Drawing.Color.Black;
            Label2.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            Label2.ForeColor = System.Drawing.Color.White;
            Label2.Location = new System.Drawing.Point(411, 5);
            Label2.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            Label2.Name = "Label2";
            Label2.Size = new System.Drawing.Size(206, 16);
            Label2.TabIndex = 14;
            Label2.Text = "Date for Sun and planet positions:";
            // 
            // chkShowGrid
            // 
            chkShowGrid.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            chkShowGrid.AutoSize = true;
            chkShowGrid.BackColor = System.Drawing.Color.Black;
            chkShowGrid.ForeColor = System.Drawing.Color.White;
            chkShowGrid.Location = new System.Drawing.Point(1353, 495);
            chkShowGrid.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            chkShowGrid.Name = "chkShowGrid";
            chkShowGrid.Size = new System.Drawing.Size(102, 19);
            chkShowGrid.TabIndex = 15;
            chkShowGrid.Text = "RA && Dec Grid";
            chkShowGrid.UseVisualStyleBackColor = false;
            // 
            // frmChartEclipticView
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(7f, 15f);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(1462, 515);
            Controls.Add(chkShowGrid);
            Controls.Add(Label2);
            Controls.Add(btnDayMinusOne);
            Controls.Add(btnDayPlusOne);
            Controls.Add(dtpDateLocal);
            Controls.Add(chkShowCaldwell);
            Controls.Add(chkShowBestNGC);
            Controls.Add(chkShowMessier);
            Controls.Add(lblAltAzNow);
            Controls.Add(Label1);
            Controls.Add(chkShowConstNames);
            Controls.Add(chkShowMilkyWay);
            Controls.Add(chkShowSun);
            Controls.Add(chkShowPlanets);
            Controls.Add(chkShowConstBorder);
            Controls.Add(chkShowBrightStarNames);
            Controls.Add(pbEcliptic);
            Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
            Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
            Name = "frmChartEclipticView";
            StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            Text = "Ecliptic";
            Load += new System.EventHandler(frmEcliptic_Load);
            SizeChanged += new System.EventHandler(frmEcliptic_SizeChanged);
            ((System.ComponentModel.ISupportInitialize)pbEcliptic).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }
        internal System.Windows.Forms.PictureBox pbEcliptic;
        internal System.Windows.Forms.CheckBox chkShowBrightStarNames;
        internal System.Windows.Forms.CheckBox chkShowConstBorder;
        internal System.Windows.Forms.CheckBox chkShowPlanets;
        internal System.Windows.Forms.CheckBox chkShowSun;
        internal System.Windows.Forms.CheckBox chkShowMilkyWay;
        internal System.Windows.Forms.CheckBox chkShowConstNames;
        internal System.Windows.Forms.Label Label1;
        internal System.Windows.Forms.Label lblAltAzNow;
        internal System.Windows.Forms.CheckBox chkShowMessier;
        internal System.Windows.Forms.CheckBox chkShowBestNGC;
        internal System.Windows.Forms.CheckBox chkShowCaldwell;
        internal System.Windows.Forms.Button btnDayMinusOne;
        internal System.Windows.Forms.Button btnDayPlusOne;
        internal System.Windows.Forms.DateTimePicker dtpDateLocal;
        internal System.Windows.Forms.Label Label2;
        internal System.Windows.Forms.ToolTip ToolTip1;
        internal System.Windows.Forms.CheckBox chkShowGrid;
    }
}
