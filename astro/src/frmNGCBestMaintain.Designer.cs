using Microsoft.VisualBasic.CompilerServices;

namespace astro
{
    [DesignerGenerated()]
    public partial class frmNGCBestMaintain : System.Windows.Forms.Form
    {

        // Form overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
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

        private bool DGVAnyChanges;

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;
        internal System.Windows.Forms.DataGridView dgvNGCBest;
        internal System.Windows.Forms.Button btnRefresh;
        internal System.Windows.Forms.Button btnEdit;
        internal System.Windows.Forms.Button btnExportList;
        internal System.Windows.Forms.Button btnImportList;
        internal System.Windows.Forms.Button btnAdd;
        internal System.Windows.Forms.Button btnSave;
        internal System.Windows.Forms.Button btnDelete;
        private readonly DataAccessLayer dal = new DataAccessLayer();
        private readonly XMLHelper xmlhlp = new XMLHelper();
        private System.Data.DataSet DataSetNGCBest = new System.Data.DataSet();
        private System.Windows.Forms.DataGridViewTextBoxColumn NbrWithNGCorIC;
        private System.Windows.Forms.DataGridViewTextBoxColumn RA;
        private System.Windows.Forms.DataGridViewTextBoxColumn Dec;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.Windows.Forms.DataGridViewCellStyle DataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(frmNGCBestMaintain));
            dgvNGCBest = new System.Windows.Forms.DataGridView();
            btnRefresh = new System.Windows.Forms.Button();
            btnEdit = new System.Windows.Forms.Button();
            btnExportList = new System.Windows.Forms.Button();
            btnImportList = new System.Windows.Forms.Button();
            btnAdd = new System.Windows.Forms.Button();
            btnSave = new System.Windows.Forms.Button();
            btnDelete = new System.Windows.Forms.Button();
            NbrWithNGCorIC = new System.Windows.Forms.DataGridViewTextBoxColumn();
            RA = new System.Windows.Forms.DataGridViewTextBoxColumn();
            Dec = new System.Windows.Forms.DataGridViewTextBoxColumn();
            ((System.ComponentModel.ISupportInitialize)dgvNGCBest).BeginInit();
            SuspendLayout();
            // 
            // dgvNGCBest
            // 
            dgvNGCBest.AllowUserToAddRows = false;
            dgvNGCBest.AllowUserToResizeRows = false;
            DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(192, 255, 255);
            dgvNGCBest.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1;
            dgvNGCBest.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            dgvNGCBest.Columns.AddRange((System.Windows.Forms.DataGridViewColumn[])new[] { NbrWithNGCorIC, RA, Dec });
            dgvNGCBest.Location = new System.Drawing.Point(1, 2);
            dgvNGCBest.Name = "dgvNGCBest";
            dgvNGCBest.ReadOnly = true;
            dgvNGCBest.Size = new System.Drawing.Size(958, 503);
            dgvNGCBest.TabIndex = 53;
            dgvNGCBest.CellValueChanged += new System.Windows.Forms.DataGridViewCellEventHandler(dgvNGCBest_CellValueChanged);
            dgvNGCBest.RowPostPaint += new System.Windows.Forms.DataGridViewRowPostPaintEventHandler(dgvNGCBest_RowPostPaint);
            // 
            // btnRefresh
            // 
            btnRefresh.Location = new System.Drawing.Point(688, 511);
            btnRefresh.Name = "btnRefresh";
            btnRefresh.Size = new System.Drawing.Size(87, 29);
            btnRefresh.TabIndex = 61;
            btnRefresh.Text = "Refresh";
            btnRefresh.UseVisualStyleBackColor = true;
            btnRefresh.Click += new System.EventHandler(btnRefresh_Click);
            // 
            // btnEdit
            // 
            btnEdit.Location = new System.Drawing.Point(227, 511);
            btnEdit.Name = "btnEdit";
            btnEdit.Size = new System.Drawing.Size(146, 29);
            btnEdit.TabIndex = 60;
            btnEdit.Text = "Edit Current Record";
            btnEdit.UseVisualStyleBackColor = true;
            btnEdit.Click += new System.EventHandler(btnEdit_Click);
            // 
            // btnExportList
            // 
            btnExportList.Location = new System.Drawing.Point(781, 511);
            btnExportList.Name = "btnExportList";
            btnExportList.Size = new System.Drawing.Size(87, 29);
            btnExportList.TabIndex = 59;
            btnExportList.Text = "Export List";
            btnExportList.UseVisualStyleBackColor = true;
            btnExportList.Click += new System.EventHandler(btnExportList_Click);
            // 
            // btnImportList
            // 
            btnImportList.Location = new System.Drawing.Point(874, 511);
            btnImportList.Name = "btnImportList";
            btnImportList.Size = new System.Drawing.Size(87, 29);
            btnImportList.TabIndex = 58;
            btnImportList.Text = "Import List";
            btnImportList.UseVisualStyleBackColor = true;
            btnImportList.Click += new System.EventHandler(btnImportList_Click);
            // 
            // btnAdd
            // 
            btnAdd.Location = new System.Drawing.Point(75, 511);
            btnAdd.Name = "btnAdd";
            btnAdd.Size = new System.Drawing.Size(146, 29);
            btnAdd.TabIndex = 57;
            btnAdd.Text = "Add New Record";
            btnAdd.UseVisualStyleBackColor = true;
            btnAdd.Click += new System.EventHandler(btnAdd_Click);
            // 
            // btnSave
            // 
            btnSave.Location = new System.Drawing.Point(548, 511);
            btnSave.Name = "btnSave";
            btnSave.Size = new System.Drawing.Size(134, 29);
            btnSave.TabIndex = 56;
            btnSave.Text = "Save All Changes";
            btnSave.UseVisualStyleBackColor = true;
            btnSave.Click += new System.EventHandler(btnSave_Click);
            // 
            // btnDelete
            // 
            btnDelete.Location = new System.Drawing.Point(379, 511);
            btnDelete.Name = "btnDelete";
            btnDelete.Size = new System.Drawing.Size(163, 29);
            btnDelete.TabIndex = 55;
            btnDelete.Text = "Delete Current Record";
            btnDelete.UseVisualStyleBackColor = true;
            btnDelete.Click += new System.EventHandler(btnDelete_Click);
            // 
            // NbrWithNGCorIC
            // 
            NbrWithNGCorIC.HeaderText = "Nbr";
            NbrWithNGCorIC.MaxInputLength = 15;
            NbrWithNGCorIC.Name = "NbrWithNGCorIC";
            NbrWithNGCorIC.ReadOnly = true;
            NbrWithNGCorIC.Width = 80;
            // 
            // RA
            // 
            RA.HeaderText = "RA";
            RA.MaxInputLength = 15;
            RA.Name = "RA";
            RA.ReadOnly = true;
            RA.Width = 75;
            // 
            // Dec
            // 
            Dec.HeaderText = "Dec";
            Dec.MaxInputLength = 15;
            Dec.Name = "Dec";
            Dec.ReadOnly = true;
            Dec.Width = 75;
            //
            // frmNGCBestMaintain
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(8.0f, 16.0f);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(962, 543);
            Controls.Add(dgvNGCBest);
            Controls.Add(btnRefresh);
            Controls.Add(btnEdit);
            Controls.Add(btnExportList);
            Controls.Add(btnImportList);
            Controls.Add(btnAdd);
            Controls.Add(btnSave);
            Controls.Add(btnDelete);
            Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
            Margin = new System.Windows.Forms.Padding(4);
            MaximizeBox = false;
            Name = "frmNGCBestMaintain";
            Text = "NGC Best";
            FormClosing += new System.Windows.Forms.FormClosingEventHandler(frmNGCBestMaintain_FormClosing);
            FormClosed += new System.Windows.Forms.FormClosedEventHandler(frmNGCBestMaintain_FormClosed);
            Load += new System.EventHandler(frmNGCBestMaintain_Load);
            ((System.ComponentModel.ISupportInitialize)dgvNGCBest).EndInit();
            ResumeLayout(false);
        }
    }
}
