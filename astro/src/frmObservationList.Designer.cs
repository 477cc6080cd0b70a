using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace astro
{
    [DesignerGenerated()]
    public partial class frmObservationList : Form
    {
        // Form overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components is not null)
                    components.Dispose();
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        // Required by the Windows Form Designer
        private IContainer components;
        private ObneFen.AltAzGraph _drawAltAzGraph;
        internal DataGridView MyObjectsDataGridView;
        private System.Data.DataSet _DataSetMyObjects;
        internal virtual System.Data.DataSet DataSetMyObjects
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _DataSetMyObjects;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _DataSetMyObjects = value;
            }
        }

        internal Button btnSave;
        internal Button btnDelete;
        internal Button btnAdd;
        internal Button btnImportList;
        internal Button btnExportList;
        internal Label Label1;
        internal Button btnEdit;
        internal TextBox txtImagingNotes;
        internal TextBox txtObservationNotes;
        internal Label Label2;
        internal Label Label3;
        internal Button btnRefresh;
        internal PictureBox altAzGraph;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(frmObservationList));
            MyObjectsDataGridView = new DataGridView();
            MyObjectsDataGridView.CellValidating += new DataGridViewCellValidatingEventHandler(ccdDataGridView_CellValidating);
            MyObjectsDataGridView.DataError += new DataGridViewDataErrorEventHandler(ccdDataGridView_DataError);
            MyObjectsDataGridView.RowValidating += new DataGridViewCellCancelEventHandler(ccdDataGridView_RowValidating);
            MyObjectsDataGridView.CellEnter += new DataGridViewCellEventHandler(ccdDataGridView_CellEnter);
            MyObjectsDataGridView.CellClick += new DataGridViewCellEventHandler(CCDDataGridView_CellClick);
            MyObjectsDataGridView.RowEnter += new DataGridViewCellEventHandler(MyObjectsDataGridView_RowEnter);
            MyObjectsDataGridView.CellValueChanged += new DataGridViewCellEventHandler(MyObjectsDataGridView_CellValueChanged);
            _DataSetMyObjects = new System.Data.DataSet();
            btnSave = new System.Windows.Forms.Button();
            btnSave.Click += new EventHandler(btnSave_Click);
            btnDelete = new System.Windows.Forms.Button();
            btnDelete.Click += new EventHandler(btnDelete_Click);
            btnAdd = new System.Windows.Forms.Button();
            btnAdd.Click += new EventHandler(btnAdd_Click);
            btnImportList = new System.Windows.Forms.Button();
            btnImportList.Click += new EventHandler(btnImportList_Click);
            btnExportList = new System.Windows.Forms.Button();
            btnExportList.Click += new EventHandler(btnExportList_Click);
            Label1 = new System.Windows.Forms.Label();
            btnEdit = new System.Windows.Forms.Button();
            btnEdit.Click += new EventHandler(btnEdit_Click);
            txtImagingNotes = new System.Windows.Forms.TextBox();
            txtObservationNotes = new System.Windows.Forms.TextBox();
            Label2 = new System.Windows.Forms.Label();
            Label3 = new System.Windows.Forms.Label();
            btnRefresh = new System.Windows.Forms.Button();
            btnRefresh.Click += new EventHandler(btnRefresh_Click);
            altAzGraph = new System.Windows.Forms.PictureBox();
            (MyObjectsDataGridView as System.ComponentModel.ISupportInitialize).BeginInit();
            (_DataSetMyObjects as System.ComponentModel.ISupportInitialize).BeginInit();
            (altAzGraph as System.ComponentModel.ISupportInitialize).BeginInit();
            SuspendLayout();
            MyObjectsDataGridView.AllowUserToAddRows = false;
            MyObjectsDataGridView.AllowUserToOrderColumns = true;
            MyObjectsDataGridView.AllowUserToResizeRows = false;
            var DataGridViewCellStyle1 = new DataGridViewCellStyle();
            DataGridViewCellStyle1.BackColor = Color.FromArgb(Convert.ToInt32(Convert.ToByte(192)), Convert.ToInt32(Convert.ToByte(255)), Convert.ToInt32(Convert.ToByte(255)));
            MyObjectsDataGridView.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1;
            MyObjectsDataGridView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            MyObjectsDataGridView.Location = new Point(1, 2);
            MyObjectsDataGridView.Name = "MyObjectsDataGridView";
            MyObjectsDataGridView.ReadOnly = true;
            MyObjectsDataGridView.Size = new Size(958, 323);
            MyObjectsDataGridView.TabIndex = 1;
            _DataSetMyObjects.DataSetName = "NewDataSet";
            btnSave.Location = new Point(545, 548);
            btnSave.Name = "btnSave";
            btnSave.Size = new Size(134, 29);
            btnSave.TabIndex = 11;
            btnSave.Text = "Save All Changes";
            btnSave.UseVisualStyleBackColor = true;
            btnDelete.Location = new Point(376, 548);
            btnDelete.Name = "btnDelete";
            btnDelete.Size = new Size(163, 29);
            btnDelete.TabIndex = 10;
            btnDelete.Text = "Delete Current Record";
            btnDelete.UseVisualStyleBackColor = true;
            btnAdd.Location = new Point(72, 548);
            btnAdd.Name = "btnAdd";
            btnAdd.Size = new Size(146, 29);
            btnAdd.TabIndex = 12;
            btnAdd.Text = "Add New Record";
            btnAdd.UseVisualStyleBackColor = true;
            btnImportList.Location = new Point(871, 548);
            btnImportList.Name = "btnImportList";
            btnImportList.Size = new Size(87, 29);
            btnImportList.TabIndex = 13;
            btnImportList.Text = "Import List";
            btnImportList.UseVisualStyleBackColor = true;
            btnExportList.Location = new Point(778, 548);
            btnExportList.Name = "btnExportList";
            btnExportList.Size = new Size(87, 29);
            btnExportList.TabIndex = 14;
            btnExportList.Text = "Export List";
            btnExportList.UseVisualStyleBackColor = true;
            Label1.AutoSize = true;
            Label1.Location = new Point(99, 583);
            Label1.Name = "Label1";
            Label1.Size = new Size(728, 16);
            Label1.TabIndex = 15;
            Label1.Text = "Objects may also be added via a right mouse click on any of the star charts and directly from some reference data screens";
            btnEdit.Location = new Point(224, 548);
            btnEdit.Name = "btnEdit";
            btnEdit.Size = new Size(146, 29);
            btnEdit.TabIndex = 16;
            btnEdit.Text = "Edit Current Record";
            btnEdit.UseVisualStyleBackColor = true;
            txtImagingNotes.Location = new Point(124, 331);
            txtImagingNotes.Multiline = true;
            txtImagingNotes.Name = "txtImagingNotes";
            txtImagingNotes.ReadOnly = true;
            txtImagingNotes.ScrollBars = ScrollBars.Vertical;
            txtImagingNotes.Size = new Size(379, 97);
            txtImagingNotes.TabIndex = 17;
            txtObservationNotes.Location = new Point(124, 434);
            txtObservationNotes.Multiline = true;
            txtObservationNotes.Name = "txtObservationNotes";
            txtObservationNotes.ReadOnly = true;
            txtObservationNotes.ScrollBars = ScrollBars.Vertical;
            txtObservationNotes.Size = new Size(379, 93);
            txtObservationNotes.TabIndex = 18;
            Label2.AutoSize = true;
            Label2.Location = new Point(2, 334);
            Label2.Name = "Label2";
            Label2.Size = new Size(94, 16);
            Label2.TabIndex = 19;
            Label2.Text = "Imaging notes:";
            Label3.AutoSize = true;
            Label3.Location = new Point(2, 430);
            Label3.Name = "Label3";
            Label3.Size = new Size(119, 16);
            Label3.TabIndex = 20;
            Label3.Text = "Observation notes:";
            btnRefresh.Location = new Point(685, 548);
            btnRefresh.Name = "btnRefresh";
            btnRefresh.Size = new Size(87, 29);
            btnRefresh.TabIndex = 21;
            btnRefresh.Text = "Refresh";
            btnRefresh.UseVisualStyleBackColor = true;
            altAzGraph.Location = new Point(509, 332);
            altAzGraph.Name = "altAzGraph";
            altAzGraph.Size = new Size(449, 195);
            altAzGraph.TabIndex = 38;
            altAzGraph.TabStop = false;
            AutoScaleDimensions = new SizeF(8.0f, 16.0f);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(962, 602);
            Controls.Add(altAzGraph);
            Controls.Add(btnRefresh);
            Controls.Add(Label3);
            Controls.Add(Label2);
            Controls.Add(txtObservationNotes);
            Controls.Add(txtImagingNotes);
            Controls.Add(btnEdit);
            Controls.Add(Label1);
            Controls.Add(btnExportList);
            Controls.Add(btnImportList);
            Controls.Add(btnAdd);
            Controls.Add(btnSave);
            Controls.Add(btnDelete);
            Controls.Add(MyObjectsDataGridView);
            Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point, Convert.ToByte(0));
            FormBorderStyle = FormBorderStyle.FixedSingle;
            Icon = (Icon)resources.GetObject("$this.Icon");
            Margin = new Padding(4);
            MaximizeBox = false;
            Name = "frmObservationList";
            Text = "My Observation List";
            (MyObjectsDataGridView as System.ComponentModel.ISupportInitialize).EndInit();
            (_DataSetMyObjects as System.ComponentModel.ISupportInitialize).EndInit();
            (altAzGraph as System.ComponentModel.ISupportInitialize).EndInit();
            Load += new EventHandler(frmObservationList_Load);
            FormClosed += new FormClosedEventHandler(frmMaintainMyObjects_FormClosed);
            FormClosing += new FormClosingEventHandler(frmMaintainMyObjects_FormClosing);
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
