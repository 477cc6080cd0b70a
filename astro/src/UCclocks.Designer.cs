using System.Diagnostics;
using System;
using System.Windows.Forms;
using System.Drawing;

using Microsoft.VisualBasic.CompilerServices;

namespace astro
{
    [DesignerGenerated()]
    public partial class UCclocks : UserControl
    {

        // UCclocks overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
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


        //Required by the Windows Form Designer
        

        private System.ComponentModel.IContainer components;
        internal Label label1;
        internal Label label2;
        internal Label label3;
        internal Timer tmrClocks;
        internal TextBox txtClocksLT;
        internal TextBox txtClocksLUTC;
        internal TextBox txtClocksLST;
 

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            label1 = new Label();
            label2 = new Label();
            label3 = new Label();
            tmrClocks = new Timer(components);
            tmrClocks.Tick += new EventHandler(tmrClocks_Tick);
            txtClocksLT = new TextBox();
            txtClocksLUTC = new TextBox();
            txtClocksLST = new TextBox();
            SuspendLayout();
            // 
            // label1
            // 
            label1.BackColor = Color.FromArgb(0, 0, 0);
            label1.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point, ((byte)(204)));
            label1.ForeColor = Color.White;
            label1.Location = new Point(2, 3);
            label1.Margin = new Padding(4, 0, 4, 0);
            label1.Name = "label1";
            label1.Size = new Size(50, 19);
            label1.TabIndex = 85;
            label1.Text = "Local:";
            label1.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // label2
            // 
            label2.BackColor = Color.FromArgb(0, 0, 0);
            label2.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point, ((byte)(204)));
            label2.ForeColor = Color.White;
            label2.Location = new Point(3, 28);
            label2.Margin = new Padding(4, 0, 4, 0);
            label2.Name = "label2";
            label2.Size = new Size(46, 19);
            label2.TabIndex = 87;
            label2.Text = "UTC:";
            label2.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // label3
            // 
            label3.BackColor = Color.FromArgb(0, 0, 0);
            label3.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point, ((byte)(204)));
            label3.ForeColor = Color.White;
            label3.Location = new Point(2, 55);
            label3.Margin = new Padding(4, 0, 4, 0);
            label3.Name = "label3";
            label3.Size = new Size(47, 19);
            label3.TabIndex = 89;
            label3.Text = "LST:";
            label3.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // tmrClocks
            // 
            tmrClocks.Interval = 1000;
            // 
            // txtClocksLT
            // 
            txtClocksLT.BackColor = Color.Black;
            txtClocksLT.BorderStyle = BorderStyle.FixedSingle;
            txtClocksLT.Font = new Font("Courier New", 9.0f, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            txtClocksLT.ForeColor = Color.White;
            txtClocksLT.Location = new Point(49, 3);
            txtClocksLT.Name = "txtClocksLT";
            txtClocksLT.ReadOnly = true;
            txtClocksLT.Size = new Size(82, 21);
            txtClocksLT.TabIndex = 90;
            // 
            // txtClocksLUTC
            // 
            txtClocksLUTC.BackColor = Color.Black;
            txtClocksLUTC.BorderStyle = BorderStyle.FixedSingle;
            txtClocksLUTC.Font = new Font("Courier New", 9.0f, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            txtClocksLUTC.ForeColor = Color.White;
            txtClocksLUTC.Location = new Point(49, 29);
            txtClocksLUTC.Name = "txtClocksLUTC";
            txtClocksLUTC.ReadOnly = true;
            txtClocksLUTC.Size = new Size(82, 21);
            txtClocksLUTC.TabIndex = 91;
            // 
            // txtClocksLST
            // 
            txtClocksLST.BackColor = Color.Black;
            txtClocksLST.BorderStyle = BorderStyle.FixedSingle;
            txtClocksLST.Font = new Font("Courier New", 9.0f, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            txtClocksLST.ForeColor = Color.White;
            txtClocksLST.Location = new Point(49, 54);
            txtClocksLST.Name = "txtClocksLST";
            txtClocksLST.ReadOnly = true;
            txtClocksLST.Size = new Size(82, 21);
            txtClocksLST.TabIndex = 92;
            // 
            // UCclocks
            // 
            AutoScaleDimensions = new SizeF(7f, 14f);
            AutoScaleMode = AutoScaleMode.Font;
            BackColor = Color.Black;
            BorderStyle = BorderStyle.FixedSingle;
            Controls.Add(txtClocksLST);
            Controls.Add(txtClocksLUTC);
            Controls.Add(txtClocksLT);
            Controls.Add(label1);
            Controls.Add(label2);
            Controls.Add(label3);
            Font = new Font("Courier New", 8.25f, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            ForeColor = Color.White;
            Margin = new Padding(4, 3, 4, 3);
            Name = "UCclocks";
            Size = new Size(142, 78);
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
