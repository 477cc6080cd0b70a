using Microsoft.VisualBasic.CompilerServices;

namespace astro
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class frmChartFindObjLOV : System.Windows.Forms.Form
    {

        // Form overrides dispose to clean up the component list.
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

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmChartFindObjLOV));
            dgvLOV = new System.Windows.Forms.DataGridView();
            dgvLOV.DoubleClick += new System.EventHandler(dgvLOV_DoubleClick);
            btnOK = new System.Windows.Forms.Button();
            btnOK.Click += new System.EventHandler(btnOK_Click);
            btnCancel = new System.Windows.Forms.Button();
            btnCancel.Click += new System.EventHandler(btnCancel_Click);
            ((System.ComponentModel.ISupportInitialize)dgvLOV).BeginInit();
            SuspendLayout();
            // 
            // dgvLOV
            // 
            dgvLOV.AllowUserToAddRows = false;
            dgvLOV.AllowUserToDeleteRows = false;
            dgvLOV.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            dgvLOV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            dgvLOV.Location = new System.Drawing.Point(0, -1);
            dgvLOV.Margin = new System.Windows.Forms.Padding(4);
            dgvLOV.Name = "dgvLOV";
            dgvLOV.ReadOnly = true;
            dgvLOV.Size = new System.Drawing.Size(792, 383);
            dgvLOV.TabIndex = 0;
            // 
            // btnOK
            // 
            btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            btnOK.Location = new System.Drawing.Point(578, 390);
            btnOK.Margin = new System.Windows.Forms.Padding(4);
            btnOK.Name = "btnOK";
            btnOK.Size = new System.Drawing.Size(103, 29);
            btnOK.TabIndex = 1;
            btnOK.Text = "OK";
            btnOK.UseVisualStyleBackColor = true;
            // 
            // btnCancel
            // 
            btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            btnCancel.Location = new System.Drawing.Point(689, 390);
            btnCancel.Margin = new System.Windows.Forms.Padding(4);
            btnCancel.Name = "btnCancel";
            btnCancel.Size = new System.Drawing.Size(103, 29);
            btnCancel.TabIndex = 2;
            btnCancel.Text = "Cancel";
            btnCancel.UseVisualStyleBackColor = true;
            // 
            // frmConstViewLOV
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(8f, 16f);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(793, 425);
            Controls.Add(btnCancel);
            Controls.Add(btnOK);
            Controls.Add(dgvLOV);
            Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)0));
            Icon = ((System.Drawing.Icon)resources.GetObject("$this.Icon"));
            Margin = new System.Windows.Forms.Padding(4);
            Name = "frmConstViewLOV";
            Text = "List Of Values";
            ((System.ComponentModel.ISupportInitialize)dgvLOV).EndInit();
            Load += new System.EventHandler(frmLOV_Load);
            ResumeLayout(false);
        }

        internal System.Windows.Forms.DataGridView dgvLOV;
        internal System.Windows.Forms.Button btnOK;
        internal System.Windows.Forms.Button btnCancel;
    }
}
