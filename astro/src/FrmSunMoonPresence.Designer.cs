using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace astro
{
    [DesignerGenerated()]
    public partial class FrmSunMoonPresence : Form
    {
        // Form overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components is object)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        private IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new ComponentResourceManager(typeof(FrmSunMoonPresence));
            this.gbSun = new GroupBox();
            this.Label1 = new Label();
            this.txtSunRiseSet = new TextBox();
            this.picSun = new PictureBox();
            this.picSun.MouseMove += new MouseEventHandler(this.picSun_MouseMove);
            this.gbMoon = new GroupBox();
            this.txtMoonDayOfMonth = new TextBox();
            this.Label3 = new Label();
            this.tbMoonDay = new TrackBar();
            this.tbMoonDay.ValueChanged += new EventHandler(this.tbMoonDay_ValueChanged);
            this.txtMoonDayData = new TextBox();
            this.picMoonAltAz = new PictureBox();
            this.dtpDate = new DateTimePicker();
            this.dtpDate.ValueChanged += new EventHandler(this.dtpDate_ValueChanged);
            this.FormClosed += new FormClosedEventHandler(this.FrmSunMoonPresence_FormClosed);
            this.Load += new EventHandler(this.FrmSunMoonPresence_Load);
            this.gbSun.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)this.picSun).BeginInit();
            this.gbMoon.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)this.tbMoonDay).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.picMoonAltAz).BeginInit();
            this.SuspendLayout();
            // 
            // gbSun
            // 
            this.gbSun.Controls.Add(this.Label1);
            this.gbSun.Controls.Add(this.txtSunRiseSet);
            this.gbSun.Controls.Add(this.picSun);
            this.gbSun.Location = new Point(12, 48);
            this.gbSun.Name = "gbSun";
            this.gbSun.Size = new Size(732, 264);
            this.gbSun.TabIndex = 0;
            this.gbSun.TabStop = false;
            this.gbSun.Text = "Sun rise and set";
            // 
            // Label1
            // 
            this.Label1.AutoSize = true;
            this.Label1.Location = new Point(6, 240);
            this.Label1.Name = "Label1";
            this.Label1.Size = new Size(313, 16);
            this.Label1.TabIndex = 2;
            this.Label1.Text = "Move mouse over graph for daily rise and set times:";
            // 
            // txtSunRiseSet
            // 
            this.txtSunRiseSet.Location = new Point(325, 237);
            this.txtSunRiseSet.Name = "txtSunRiseSet";
            this.txtSunRiseSet.ReadOnly = true;
            this.txtSunRiseSet.Size = new Size(401, 22);
            this.txtSunRiseSet.TabIndex = 1;
            // 
            // picSun
            // 
            this.picSun.BackColor = Color.Black;
            this.picSun.Location = new Point(6, 21);
            this.picSun.Name = "picSun";
            this.picSun.Size = new Size(720, 212);
            this.picSun.TabIndex = 0;
            this.picSun.TabStop = false;
            // 
            // gbMoon
            // 
            this.gbMoon.Controls.Add(this.txtMoonDayOfMonth);
            this.gbMoon.Controls.Add(this.Label3);
            this.gbMoon.Controls.Add(this.tbMoonDay);
            this.gbMoon.Controls.Add(this.txtMoonDayData);
            this.gbMoon.Controls.Add(this.picMoonAltAz);
            this.gbMoon.Location = new Point(12, 331);
            this.gbMoon.Name = "gbMoon";
            this.gbMoon.Size = new Size(732, 268);
            this.gbMoon.TabIndex = 1;
            this.gbMoon.TabStop = false;
            this.gbMoon.Text = "Moon altitude";
            // 
            // txtMoonDayOfMonth
            // 
            this.txtMoonDayOfMonth.BorderStyle = BorderStyle.FixedSingle;
            this.txtMoonDayOfMonth.Location = new Point(497, 23);
            this.txtMoonDayOfMonth.Name = "txtMoonDayOfMonth";
            this.txtMoonDayOfMonth.ReadOnly = true;
            this.txtMoonDayOfMonth.Size = new Size(31, 22);
            this.txtMoonDayOfMonth.TabIndex = 7;
            // 
            // Label3
            // 
            this.Label3.AutoSize = true;
            this.Label3.Location = new Point(8, 23);
            this.Label3.Name = "Label3";
            this.Label3.Size = new Size(88, 16);
            this.Label3.TabIndex = 6;
            this.Label3.Text = "Day of month:";
            // 
            // tbMoonDay
            // 
            this.tbMoonDay.AllowDrop = true;
            this.tbMoonDay.AutoSize = false;
            this.tbMoonDay.LargeChange = 1;
            this.tbMoonDay.Location = new Point(99, 21);
            this.tbMoonDay.Maximum = 31;
            this.tbMoonDay.Minimum = 1;
            this.tbMoonDay.Name = "tbMoonDay";
            this.tbMoonDay.RightToLeft = RightToLeft.No;
            this.tbMoonDay.Size = new Size(392, 34);
            this.tbMoonDay.TabIndex = 5;
            this.tbMoonDay.Value = 1;
            // 
            // txtMoonDayData
            // 
            this.txtMoonDayData.Location = new Point(6, 239);
            this.txtMoonDayData.Name = "txtMoonDayData";
            this.txtMoonDayData.ReadOnly = true;
            this.txtMoonDayData.Size = new Size(124, 22);
            this.txtMoonDayData.TabIndex = 3;
            // 
            // picMoonAltAz
            // 
            this.picMoonAltAz.BackColor = Color.Black;
            this.picMoonAltAz.Location = new Point(6, 61);
            this.picMoonAltAz.Name = "picMoonAltAz";
            this.picMoonAltAz.Size = new Size(720, 172);
            this.picMoonAltAz.TabIndex = 1;
            this.picMoonAltAz.TabStop = false;
            // 
            // dtpDate
            // 
            this.dtpDate.Location = new Point(18, 12);
            this.dtpDate.MaxDate = new DateTime(2100, 12, 31, 0, 0, 0, 0);
            this.dtpDate.MinDate = new DateTime(1900, 1, 1, 0, 0, 0, 0);
            this.dtpDate.Name = "dtpDate";
            this.dtpDate.Size = new Size(157, 22);
            this.dtpDate.TabIndex = 3;
            // 
            // FrmSunMoonPresence
            // 
            this.AutoScaleDimensions = new SizeF(8F, 16F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(749, 604);
            this.Controls.Add(this.dtpDate);
            this.Controls.Add(this.gbMoon);
            this.Controls.Add(this.gbSun);
            this.Font = new Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point);
            this.FormBorderStyle = FormBorderStyle.FixedSingle;
            this.Icon = (Icon)resources.GetObject("$this.Icon");
            this.Margin = new Padding(4);
            this.MaximizeBox = false;
            this.Name = "FrmSunMoonPresence";
            this.Text = "Sun and Moon presence";
            this.gbSun.ResumeLayout(false);
            this.gbSun.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)this.picSun).EndInit();
            this.gbMoon.ResumeLayout(false);
            this.gbMoon.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)this.tbMoonDay).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.picMoonAltAz).EndInit();
            this.ResumeLayout(false);
        }

        internal GroupBox gbSun;
        internal GroupBox gbMoon;
        internal PictureBox picSun;
        internal PictureBox picMoonAltAz;
        internal DateTimePicker dtpDate;
        internal Label Label1;
        internal TextBox txtSunRiseSet;
        internal TextBox txtMoonDayData;
        internal TrackBar tbMoonDay;
        internal TextBox txtMoonDayOfMonth;
        internal Label Label3;
    }
}
