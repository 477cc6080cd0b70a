using System;

namespace astro
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    partial class frmChartUCAC4StarsView : System.Windows.Forms.Form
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
            pbChart = new System.Windows.Forms.PictureBox();
            pnlCentre = new System.Windows.Forms.Panel();
            lblRA = new System.Windows.Forms.Label();
            nudRA = new System.Windows.Forms.NumericUpDown();
            lblDec = new System.Windows.Forms.Label();
            nudDec = new System.Windows.Forms.NumericUpDown();
            btnShow = new System.Windows.Forms.Button();
            btnShow.Click += new System.EventHandler(btnShow_Click);
            lblInfo = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)pbChart).BeginInit();
            pnlCentre.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)nudRA).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudDec).BeginInit();
            SuspendLayout();
            // 
            // pbChart
            // 
            pbChart.BackColor = System.Drawing.Color.Black;
            pbChart.Dock = System.Windows.Forms.DockStyle.Fill;
            pbChart.Location = new System.Drawing.Point(0, 34);
            pbChart.Name = "pbChart";
            pbChart.Size = new System.Drawing.Size(700, 700);
            pbChart.TabIndex = 0;
            pbChart.TabStop = false;
            // 
            // pnlCentre
            // 
            pnlCentre.BackColor = System.Drawing.Color.Black;
            pnlCentre.Controls.Add(lblRA);
            pnlCentre.Controls.Add(nudRA);
            pnlCentre.Controls.Add(lblDec);
            pnlCentre.Controls.Add(nudDec);
            pnlCentre.Controls.Add(btnShow);
            pnlCentre.Controls.Add(lblInfo);
            pnlCentre.Dock = System.Windows.Forms.DockStyle.Top;
            pnlCentre.Location = new System.Drawing.Point(0, 0);
            pnlCentre.Name = "pnlCentre";
            pnlCentre.Size = new System.Drawing.Size(700, 34);
            pnlCentre.TabIndex = 1;
            // 
            // lblRA
            // 
            lblRA.AutoSize = true;
            lblRA.ForeColor = System.Drawing.Color.White;
            lblRA.Location = new System.Drawing.Point(8, 9);
            lblRA.Name = "lblRA";
            lblRA.Size = new System.Drawing.Size(45, 15);
            lblRA.TabIndex = 0;
            lblRA.Text = "RA (h):";
            // 
            // nudRA
            // 
            nudRA.DecimalPlaces = 4;
            nudRA.Increment = new decimal(new int[] { 1, 0, 0, 131072 });
            nudRA.Location = new System.Drawing.Point(58, 6);
            nudRA.Maximum = new decimal(new int[] { 24, 0, 0, 0 });
            nudRA.Name = "nudRA";
            nudRA.Size = new System.Drawing.Size(80, 22);
            nudRA.TabIndex = 1;
            // 
            // lblDec
            // 
            lblDec.AutoSize = true;
            lblDec.ForeColor = System.Drawing.Color.White;
            lblDec.Location = new System.Drawing.Point(150, 9);
            lblDec.Name = "lblDec";
            lblDec.Size = new System.Drawing.Size(50, 15);
            lblDec.TabIndex = 2;
            lblDec.Text = "Dec (°):";
            // 
            // nudDec
            // 
            nudDec.DecimalPlaces = 4;
            nudDec.Increment = new decimal(new int[] { 1, 0, 0, 65536 });
            nudDec.Location = new System.Drawing.Point(205, 6);
            nudDec.Maximum = new decimal(new int[] { 90, 0, 0, 0 });
            nudDec.Minimum = new decimal(new int[] { 90, 0, 0, -2147483648 });
            nudDec.Name = "nudDec";
            nudDec.Size = new System.Drawing.Size(80, 22);
            nudDec.TabIndex = 3;
            // 
            // btnShow
            // 
            btnShow.BackColor = System.Drawing.SystemColors.Control;
            btnShow.Location = new System.Drawing.Point(297, 5);
            btnShow.Name = "btnShow";
            btnShow.Size = new System.Drawing.Size(60, 24);
            btnShow.TabIndex = 4;
            btnShow.Text = "Show";
            btnShow.UseVisualStyleBackColor = false;
            // 
            // lblInfo
            // 
            lblInfo.AutoSize = true;
            lblInfo.ForeColor = System.Drawing.Color.White;
            lblInfo.Location = new System.Drawing.Point(370, 9);
            lblInfo.Name = "lblInfo";
            lblInfo.Size = new System.Drawing.Size(0, 15);
            lblInfo.TabIndex = 5;
            // 
            // frmChartUCAC4StarsView
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(7f, 15f);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            BackColor = System.Drawing.Color.Black;
            ClientSize = new System.Drawing.Size(700, 734);
            Controls.Add(pbChart);
            Controls.Add(pnlCentre);
            Name = "frmChartUCAC4StarsView";
            StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            Text = "UCAC4 Stars";
            Load += new System.EventHandler(frmChartUCAC4StarsView_Load);
            SizeChanged += new System.EventHandler(frmChartUCAC4StarsView_SizeChanged);
            ((System.ComponentModel.ISupportInitialize)pbChart).EndInit();
            pnlCentre.ResumeLayout(false);
            pnlCentre.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)nudRA).EndInit();
            ((System.ComponentModel.ISupportInitialize)nudDec).EndInit();
            ResumeLayout(false);
        }
        internal System.Windows.Forms.PictureBox pbChart;
        internal System.Windows.Forms.Panel pnlCentre;
        internal System.Windows.Forms.Label lblRA;
        internal System.Windows.Forms.NumericUpDown nudRA;
        internal System.Windows.Forms.Label lblDec;
        internal System.Windows.Forms.NumericUpDown nudDec;
        internal System.Windows.Forms.Button btnShow;
        internal System.Windows.Forms.Label lblInfo;
    }
}
