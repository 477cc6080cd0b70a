using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;


namespace astro
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated]
    public partial class FrmSlewInProgress : global::System.Windows.Forms.Form
    {
        // Form overrides dispose to clean up the component list.
        [global::System.Diagnostics.DebuggerNonUserCode()]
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

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;
        internal System.Windows.Forms.ProgressBar PbSlewProgress;
        internal System.Windows.Forms.Label Label2;
        internal System.Windows.Forms.Label Label3;
        internal System.Windows.Forms.Button BtnAbortSlew;
        internal System.Windows.Forms.TextBox txtTargetRA;
        internal System.Windows.Forms.TextBox txtTargetDec;
        internal System.Windows.Forms.TextBox txtCurrentRA;
        internal System.Windows.Forms.TextBox txtCurrentDec;
        internal System.Windows.Forms.Timer TmrScopePosition;
        internal System.Windows.Forms.Label Label1;
        internal System.Windows.Forms.Label Label6;
        internal System.Windows.Forms.Label Label4;
        internal System.Windows.Forms.TextBox txtDistDegs;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            PbSlewProgress = new  System.Windows.Forms.ProgressBar();
            Label2 = new  System.Windows.Forms.Label();
            Label3 = new  System.Windows.Forms.Label();
            BtnAbortSlew = new  System.Windows.Forms.Button();
            BtnAbortSlew.Click += new global::System.EventHandler(BtnAbortSlew_Click);
            txtTargetRA = new  System.Windows.Forms.TextBox();
            txtTargetDec = new  System.Windows.Forms.TextBox();
            txtCurrentRA = new  System.Windows.Forms.TextBox();
            txtCurrentDec = new  System.Windows.Forms.TextBox();
            TmrScopePosition = new  System.Windows.Forms.Timer(components);
            TmrScopePosition.Tick += new global::System.EventHandler(TmrScopePosition_Tick);
            Label1 = new  System.Windows.Forms.Label();
            Label6 = new  System.Windows.Forms.Label();
            Label4 = new  System.Windows.Forms.Label();
            txtDistDegs = new  System.Windows.Forms.TextBox();
            SuspendLayout();
            // 
            // PbSlewProgress
            // 
            PbSlewProgress.Anchor = ((System.Windows.Forms.AnchorStyles)(AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right));
            PbSlewProgress.Location = new Point(0, 165);
            PbSlewProgress.Name = "PbSlewProgress";
            PbSlewProgress.Size = new Size(216, 25);
            PbSlewProgress.Step = 1;
            PbSlewProgress.Style = ProgressBarStyle.Marquee;
            PbSlewProgress.TabIndex = 0;
            // 
            // Label2
            // 
            Label2.AutoSize = true;
            Label2.Location = new Point(3, 26);
            Label2.Name = "Label2";
            Label2.Size = new Size(50, 16);
            Label2.TabIndex = 2;
            Label2.Text = "Target:";
            // 
            // Label3
            // 
            Label3.AutoSize = true;
            Label3.Location = new Point(3, 51);
            Label3.Name = "Label3";
            Label3.Size = new Size(52, 16);
            Label3.TabIndex = 3;
            Label3.Text = "Current:";
            // 
            // BtnAbortSlew
            // 
            BtnAbortSlew.Anchor = ((System.Windows.Forms.AnchorStyles)(AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right));
            BtnAbortSlew.Location = new Point(2, 118);
            BtnAbortSlew.Name = "BtnAbortSlew";
            BtnAbortSlew.Size = new Size(214, 44);
            BtnAbortSlew.TabIndex = 6;
            BtnAbortSlew.Text = "Cancel Slew";
            BtnAbortSlew.UseVisualStyleBackColor = true;
            // 
            // txtTargetRA
            // 
            txtTargetRA.Location = new Point(57, 25);
            txtTargetRA.Name = "txtTargetRA";
            txtTargetRA.ReadOnly = true;
            txtTargetRA.Size = new Size(73, 22);
            txtTargetRA.TabIndex = 7;
            // 
            // txtTargetDec
            // 
            txtTargetDec.Location = new Point(136, 24);
            txtTargetDec.Name = "txtTargetDec";
            txtTargetDec.ReadOnly = true;
            txtTargetDec.Size = new Size(73, 22);
            txtTargetDec.TabIndex = 8;
            // 
            // txtCurrentRA
            // 
            txtCurrentRA.Location = new Point(57, 49);
            txtCurrentRA.Name = "txtCurrentRA";
            txtCurrentRA.ReadOnly = true;
            txtCurrentRA.Size = new Size(73, 22);
            txtCurrentRA.TabIndex = 9;
            // 
            // txtCurrentDec
            // 
            txtCurrentDec.Location = new Point(136, 49);
            txtCurrentDec.Name = "txtCurrentDec";
            txtCurrentDec.ReadOnly = true;
            txtCurrentDec.Size = new Size(73, 22);
            txtCurrentDec.TabIndex = 10;
            // 
            // TmrScopePosition
            // 
            TmrScopePosition.Interval = 500;
            // 
            // Label1
            // 
            Label1.AutoSize = true;
            Label1.Location = new Point(55, 5);
            Label1.Name = "Label1";
            Label1.Size = new Size(26, 16);
            Label1.TabIndex = 12;
            Label1.Text = "RA";
            // 
            // Label6
            // 
            Label6.AutoSize = true;
            Label6.Location = new Point(133, 5);
            Label6.Name = "Label6";
            Label6.Size = new Size(32, 16);
            Label6.TabIndex = 13;
            Label6.Text = "Dec";
            // 
            // Label4
            // 
            Label4.AutoSize = true;
            Label4.Location = new Point(3, 86);
            Label4.Name = "Label4";
            Label4.Size = new Size(125, 16);
            Label4.TabIndex = 14;
            Label4.Text = "Distance (degrees):";
            // 
            // txtDistDegs
            // 
            txtDistDegs.Location = new Point(136, 83);
            txtDistDegs.Name = "txtDistDegs";
            txtDistDegs.ReadOnly = true;
            txtDistDegs.Size = new Size(73, 22);
            txtDistDegs.TabIndex = 15;
            // 
            // FrmSlewInProgress
            // 
            AutoScaleDimensions = new SizeF(8f, 16f);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new Size(217, 189);
            ControlBox = false;
            Controls.Add(txtDistDegs);
            Controls.Add(Label4);
            Controls.Add(Label6);
            Controls.Add(Label1);
            Controls.Add(txtCurrentDec);
            Controls.Add(txtCurrentRA);
            Controls.Add(txtTargetDec);
            Controls.Add(txtTargetRA);
            Controls.Add(BtnAbortSlew);
            Controls.Add(Label3);
            Controls.Add(Label2);
            Controls.Add(PbSlewProgress);
            Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
            FormBorderStyle = FormBorderStyle.FixedToolWindow;
            Margin = new Padding(4);
            Name = "FrmSlewInProgress";
            StartPosition = FormStartPosition.CenterParent;
            Text = "Scope slewing...";
            Load += new System.EventHandler(FrmSlewInProgress_Load);
            Shown += FrmSlewInProgress_Shown;
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
