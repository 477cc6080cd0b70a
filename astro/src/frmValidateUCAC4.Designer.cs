#pragma warning disable
using System.Drawing;

namespace astro
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class frmValidateUCAC4 : System.Windows.Forms.Form
    {

        //Form overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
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

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            Label1 = new System.Windows.Forms.Label();
            btnExecuteTests = new System.Windows.Forms.Button();
            btnExecuteTests.Click += new System.EventHandler(btnExecuteTests_Click);
            dgvTests = new System.Windows.Forms.DataGridView();
            (dgvTests as System.ComponentModel.ISupportInitialize).BeginInit();
            SuspendLayout();
            // 
            // Label1
            // 
            Label1.AutoSize = true;
            Label1.Location = new Point(13, 9);
            Label1.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            Label1.Name = "Label1";
            Label1.Size = new Size(635, 32);
            Label1.TabIndex = 0;
            Label1.Text = "To check that the UCAC4 Catalog's data files have been installed correctly and the associated parameters\r\nconfigured correctly execute the following tests. All must show a result of 'Pass'.";
            // 
            // btnExecuteTests
            // 
            btnExecuteTests.Location = new Point(534, 270);
            btnExecuteTests.Name = "btnExecuteTests";
            btnExecuteTests.Size = new Size(108, 33);
            btnExecuteTests.TabIndex = 1;
            btnExecuteTests.Text = "Execute Tests";
            btnExecuteTests.UseVisualStyleBackColor = true;
            // 
            // dgvTests
            // 
            dgvTests.AllowUserToAddRows = false;
            dgvTests.AllowUserToDeleteRows = false;
            dgvTests.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            dgvTests.Location = new Point(17, 44);
            dgvTests.Name = "dgvTests";
            dgvTests.ReadOnly = true;
            dgvTests.Size = new Size(625, 220);
            dgvTests.TabIndex = 2;
            // 
            // frmValidateUCAC4
            // 
            AutoScaleDimensions = new SizeF(8.0f, 16.0f);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new Size(648, 311);
            Controls.Add(dgvTests);
            Controls.Add(btnExecuteTests);
            Controls.Add(Label1);
            Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point, ((byte)0));
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            Margin = new System.Windows.Forms.Padding(4);
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "frmValidateUCAC4";
            Text = "Validate UCAC4 Installtion";
            (dgvTests as System.ComponentModel.ISupportInitialize).EndInit();
            Load += new System.EventHandler(frmValidateUCAC4_Load);
            ResumeLayout(false);
            PerformLayout();
        }

        internal System.Windows.Forms.Label Label1;
        internal System.Windows.Forms.Button btnExecuteTests;

        internal System.Windows.Forms.DataGridView dgvTests;
    }
}
