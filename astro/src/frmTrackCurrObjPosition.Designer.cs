using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;


namespace astro
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated]
    public partial class frmTrackCurrObjPosition : global::System.Windows.Forms.Form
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
        internal System.Windows.Forms.TextBox txtObjectDec;
        internal System.Windows.Forms.TextBox txtObjectRA;
        internal System.Windows.Forms.Label Label2;
        internal System.Windows.Forms.Label Label3;
        internal System.Windows.Forms.Timer tmrRefreshPosition;
        internal System.Windows.Forms.Label Label4;
        internal System.Windows.Forms.Label Label5;
        internal System.Windows.Forms.TextBox txtObjectAz;
        internal System.Windows.Forms.TextBox txtObjectAlt;
        internal System.Windows.Forms.PictureBox picAltAzGraph;
        internal System.Windows.Forms.Label Label1;
        internal System.Windows.Forms.Label lblObjectName;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            var resources = new global::System.ComponentModel.ComponentResourceManager(typeof(frmTrackCurrObjPosition));
            txtObjectDec = new global::System.Windows.Forms.TextBox();
            txtObjectRA = new global::System.Windows.Forms.TextBox();
            Label2 = new global::System.Windows.Forms.Label();
            Label3 = new global::System.Windows.Forms.Label();
            picAltAzGraph = new global::System.Windows.Forms.PictureBox();
            Label4 = new global::System.Windows.Forms.Label();
            Label5 = new global::System.Windows.Forms.Label();
            txtObjectAz = new global::System.Windows.Forms.TextBox();
            txtObjectAlt = new global::System.Windows.Forms.TextBox();
            tmrRefreshPosition = new global::System.Windows.Forms.Timer(components);
            tmrRefreshPosition.Tick += new global::System.EventHandler(tmrRefreshPosition_Tick);
            Label1 = new global::System.Windows.Forms.Label();
            lblObjectName = new global::System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)picAltAzGraph).BeginInit();
            SuspendLayout();
            // 
            // txtObjectDec
            // 
            txtObjectDec.Font = new global::System.Drawing.Font("Microsoft Sans Serif", 8.25f, global::System.Drawing.FontStyle.Regular, global::System.Drawing.GraphicsUnit.Point, (byte)0);
            txtObjectDec.Location = new global::System.Drawing.Point(40, 43);
            txtObjectDec.Name = "txtObjectDec";
            txtObjectDec.ReadOnly = true;
            txtObjectDec.Size = new global::System.Drawing.Size(69, 20);
            txtObjectDec.TabIndex = 5;
            txtObjectDec.TabStop = false;
            // 
            // txtObjectRA
            // 
            txtObjectRA.Font = new global::System.Drawing.Font("Microsoft Sans Serif", 8.25f, global::System.Drawing.FontStyle.Regular, global::System.Drawing.GraphicsUnit.Point, (byte)0);
            txtObjectRA.Location = new global::System.Drawing.Point(40, 23);
            txtObjectRA.Name = "txtObjectRA";
            txtObjectRA.ReadOnly = true;
            txtObjectRA.Size = new global::System.Drawing.Size(69, 20);
            txtObjectRA.TabIndex = 3;
            txtObjectRA.TabStop = false;
            // 
            // Label2
            // 
            Label2.AutoSize = true;
            Label2.Font = new global::System.Drawing.Font("Microsoft Sans Serif", 9.75f, global::System.Drawing.FontStyle.Regular, global::System.Drawing.GraphicsUnit.Point, (byte)0);
            Label2.Location = new global::System.Drawing.Point(4, 45);
            Label2.Name = "Label2";
            Label2.Size = new global::System.Drawing.Size(35, 16);
            Label2.TabIndex = 4;
            Label2.Text = "Dec:";
            // 
            // Label3
            // 
            Label3.AutoSize = true;
            Label3.Font = new global::System.Drawing.Font("Microsoft Sans Serif", 9.75f, global::System.Drawing.FontStyle.Regular, global::System.Drawing.GraphicsUnit.Point, (byte)0);
            Label3.Location = new global::System.Drawing.Point(4, 26);
            Label3.Name = "Label3";
            Label3.Size = new global::System.Drawing.Size(29, 16);
            Label3.TabIndex = 2;
            Label3.Text = "RA:";
            // 
            // picAltAzGraph
            // 
            picAltAzGraph.BackColor = global::System.Drawing.Color.Black;
            picAltAzGraph.Location = new global::System.Drawing.Point(115, 23);
            picAltAzGraph.Name = "picAltAzGraph";
            picAltAzGraph.Size = new global::System.Drawing.Size(362, 85);
            picAltAzGraph.TabIndex = 10;
            picAltAzGraph.TabStop = false;
            // 
            // Label4
            // 
            Label4.AutoSize = true;
            Label4.Font = new global::System.Drawing.Font("Microsoft Sans Serif", 9.75f, global::System.Drawing.FontStyle.Regular, global::System.Drawing.GraphicsUnit.Point, (byte)0);
            Label4.Location = new global::System.Drawing.Point(4, 90);
            Label4.Name = "Label4";
            Label4.Size = new global::System.Drawing.Size(25, 16);
            Label4.TabIndex = 2;
            Label4.Text = "Az:";
            // 
            // Label5
            // 
            Label5.AutoSize = true;
            Label5.Font = new global::System.Drawing.Font("Microsoft Sans Serif", 9.75f, global::System.Drawing.FontStyle.Regular, global::System.Drawing.GraphicsUnit.Point, (byte)0);
            Label5.Location = new global::System.Drawing.Point(4, 67);
            Label5.Name = "Label5";
            Label5.Size = new global::System.Drawing.Size(25, 16);
            Label5.TabIndex = 0;
            Label5.Text = "Alt:";
            // 
            // txtObjectAz
            // 
            txtObjectAz.Font = new global::System.Drawing.Font("Microsoft Sans Serif", 9.75f, global::System.Drawing.FontStyle.Regular, global::System.Drawing.GraphicsUnit.Point, (byte)0);
            txtObjectAz.Location = new global::System.Drawing.Point(40, 86);
            txtObjectAz.Name = "txtObjectAz";
            txtObjectAz.ReadOnly = true;
            txtObjectAz.Size = new global::System.Drawing.Size(69, 22);
            txtObjectAz.TabIndex = 3;
            txtObjectAz.TabStop = false;
            // 
            // txtObjectAlt
            // 
            txtObjectAlt.Font = new global::System.Drawing.Font("Microsoft Sans Serif", 9.75f, global::System.Drawing.FontStyle.Regular, global::System.Drawing.GraphicsUnit.Point, (byte)0);
            txtObjectAlt.Location = new global::System.Drawing.Point(40, 64);
            txtObjectAlt.Name = "txtObjectAlt";
            txtObjectAlt.ReadOnly = true;
            txtObjectAlt.Size = new global::System.Drawing.Size(69, 22);
            txtObjectAlt.TabIndex = 1;
            txtObjectAlt.TabStop = false;
            // 
            // tmrRefreshPosition
            // 
            tmrRefreshPosition.Enabled = true;
            tmrRefreshPosition.Interval = 2000;
            // 
            // Label1
            // 
            Label1.AutoSize = true;
            Label1.Location = new global::System.Drawing.Point(112, 4);
            Label1.Name = "Label1";
            Label1.Size = new global::System.Drawing.Size(363, 16);
            Label1.TabIndex = 1;
            Label1.Text = "Altitude (0-90) && Azimuth - 24hr centered on midight local time";
            // 
            // lblObjectName
            // 
            lblObjectName.AutoSize = true;
            lblObjectName.Font = new global::System.Drawing.Font("Microsoft Sans Serif", 8.25f, global::System.Drawing.FontStyle.Regular, global::System.Drawing.GraphicsUnit.Point, (byte)0);
            lblObjectName.Location = new global::System.Drawing.Point(5, 5);
            lblObjectName.Name = "lblObjectName";
            lblObjectName.Size = new global::System.Drawing.Size(69, 13);
            lblObjectName.TabIndex = 11;
            lblObjectName.Text = "Object Name";
            // 
            // frmTrackCurrObjPosition
            // 
            AutoScaleDimensions = new global::System.Drawing.SizeF(8f, 16f);
            AutoScaleMode = global::System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new global::System.Drawing.Size(481, 113);
            Controls.Add(lblObjectName);
            Controls.Add(picAltAzGraph);
            Controls.Add(Label2);
            Controls.Add(Label1);
            Controls.Add(Label4);
            Controls.Add(Label3);
            Controls.Add(txtObjectAlt);
            Controls.Add(Label5);
            Controls.Add(txtObjectRA);
            Controls.Add(txtObjectDec);
            Controls.Add(txtObjectAz);
            Font = new global::System.Drawing.Font("Microsoft Sans Serif", 9.75f, global::System.Drawing.FontStyle.Regular, global::System.Drawing.GraphicsUnit.Point, (byte)0);
            FormBorderStyle = global::System.Windows.Forms.FormBorderStyle.FixedToolWindow;
            Icon = (global::System.Drawing.Icon)resources.GetObject("$this.Icon");
            Margin = new global::System.Windows.Forms.Padding(4);
            MaximizeBox = false;
            Name = "frmTrackCurrObjPosition";
            Text = "Track object position";
            ((System.ComponentModel.ISupportInitialize)picAltAzGraph).EndInit();
            Load += new global::System.EventHandler(frmTrackCurrObjPosition_Load);
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
