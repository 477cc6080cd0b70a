using System;
using Microsoft.VisualBasic.CompilerServices;

namespace astro
{
    [DesignerGenerated()]
    public partial class frmComets : System.Windows.Forms.Form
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmComets));
            Label1 = new System.Windows.Forms.Label();
            txtCometDataURL = new System.Windows.Forms.TextBox();
            Label2 = new System.Windows.Forms.Label();
            Label3 = new System.Windows.Forms.Label();
            txtCometDataLastDownload = new System.Windows.Forms.TextBox();
            btnDownloadCometData = new System.Windows.Forms.Button();
            btnDownloadCometData.Click += new System.EventHandler(btnDownloadCometData_Click);
            txtCometTotal = new System.Windows.Forms.TextBox();
            dgvCometData = new System.Windows.Forms.DataGridView();
            dgvCometData.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(dgvCometData_CellContentClick);
            dgvCometData.RowEnter += new System.Windows.Forms.DataGridViewCellEventHandler(dgvCometData_RowEnter);
            dgvCometData.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(dgvCometData_CellClick);
            txtCometSearch = new System.Windows.Forms.TextBox();
            Label5 = new System.Windows.Forms.Label();
            btnCometSearch = new System.Windows.Forms.Button();
            btnCometSearch.Click += new System.EventHandler(btnCometSearch_Click);
            GroupBox1 = new System.Windows.Forms.GroupBox();
            btnAddToObsList = new System.Windows.Forms.Button();
            btnAddToObsList.Click += new System.EventHandler(btnAddToObsList_Click);
            gbVisibility = new System.Windows.Forms.GroupBox();
            pbMoonAltAz = new System.Windows.Forms.PictureBox();
            pbMoonAltAz.Click += new System.EventHandler(pbMoonAltAz_Click);
            txtSunSet = new System.Windows.Forms.TextBox();
            Label11 = new System.Windows.Forms.Label();
            Label13 = new System.Windows.Forms.Label();
            txtSunRise = new System.Windows.Forms.TextBox();
            Label23 = new System.Windows.Forms.Label();
            Label10 = new System.Windows.Forms.Label();
            btnSaveChanges = new System.Windows.Forms.Button();
            btnSaveChanges.Click += new System.EventHandler(btnSaveChanges_Click);
            btnDisplayNone = new System.Windows.Forms.Button();
            btnDisplayNone.Click += new System.EventHandler(btnDisplayNone_Click);
            Label4 = new System.Windows.Forms.Label();
            btnDisplayAll = new System.Windows.Forms.Button();
            btnDisplayAll.Click += new System.EventHandler(btnDisplayAll_Click);
            GroupBox3 = new System.Windows.Forms.GroupBox();
            txtDecDbl = new System.Windows.Forms.TextBox();
            txtCometCalc = new System.Windows.Forms.TextBox();
            txtRADbl = new System.Windows.Forms.TextBox();
            btnDayPlusOne = new System.Windows.Forms.Button();
            btnDayPlusOne.Click += new System.EventHandler(btnDayPlusOne_Click);
            btnDayMinusOne = new System.Windows.Forms.Button();
            btnDayMinusOne.Click += new System.EventHandler(btnDayMinusOne_Click);
            Label9 = new System.Windows.Forms.Label();
            Label8 = new System.Windows.Forms.Label();
            dtpDateLocal = new System.Windows.Forms.DateTimePicker();
            dtpDateLocal.ValueChanged += new System.EventHandler(dtpDateLocal_ValueChanged);
            Label7 = new System.Windows.Forms.Label();
            Label6 = new System.Windows.Forms.Label();
            txtSolarElongation = new System.Windows.Forms.TextBox();
            txtDistance = new System.Windows.Forms.TextBox();
            txtDec = new System.Windows.Forms.TextBox();
            txtRA = new System.Windows.Forms.TextBox();
            GroupBox2 = new System.Windows.Forms.GroupBox();
            ((System.ComponentModel.ISupportInitialize)dgvCometData).BeginInit();
            GroupBox1.SuspendLayout();
            gbVisibility.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)pbMoonAltAz).BeginInit();
            GroupBox3.SuspendLayout();
            GroupBox2.SuspendLayout();
            SuspendLayout();
            // 
            // Label1
            // 
            Label1.AutoSize = true;
            Label1.Location = new System.Drawing.Point(5, 531);
            Label1.Name = "Label1";
            Label1.Size = new System.Drawing.Size(859, 16);
            Label1.TabIndex = 0;
            Label1.Text = "Acknowledgement: This research has made use of data and/or services provided by the International Astronomical Union's Minor Planet Center. ";
            // 
            // txtCometDataURL
            // 
            txtCometDataURL.Location = new System.Drawing.Point(6, 43);
            txtCometDataURL.Name = "txtCometDataURL";
            txtCometDataURL.ReadOnly = true;
            txtCometDataURL.Size = new System.Drawing.Size(603, 22);
            txtCometDataURL.TabIndex = 0;
            // 
            // Label2
            // 
            Label2.AutoSize = true;
            Label2.Location = new System.Drawing.Point(8, 24);
            Label2.Name = "Label2";
            Label2.Size = new System.Drawing.Size(86, 16);
            Label2.TabIndex = 0;
            Label2.Text = "Data file URL";
            // 
            // Label3
            // 
            Label3.AutoSize = true;
            Label3.Location = new System.Drawing.Point(617, 24);
            Label3.Name = "Label3";
            Label3.Size = new System.Drawing.Size(146, 16);
            Label3.TabIndex = 2;
            Label3.Text = "Last Time Downloaded";
            // 
            // txtCometDataLastDownload
            // 
            txtCometDataLastDownload.Location = new System.Drawing.Point(618, 43);
            txtCometDataLastDownload.Name = "txtCometDataLastDownload";
            txtCometDataLastDownload.ReadOnly = true;
            txtCometDataLastDownload.Size = new System.Drawing.Size(189, 22);
            txtCometDataLastDownload.TabIndex = 1;
            // 
            // btnDownloadCometData
            // 
            btnDownloadCometData.Location = new System.Drawing.Point(813, 29);
            btnDownloadCometData.Name = "btnDownloadCometData";
            btnDownloadCometData.Size = new System.Drawing.Size(124, 37);
            btnDownloadCometData.TabIndex = 2;
            btnDownloadCometData.Text = "Download Latest";
            btnDownloadCometData.UseVisualStyleBackColor = true;
            // 
            // txtCometTotal
            // 
            txtCometTotal.Location = new System.Drawing.Point(335, 21);
            txtCometTotal.Name = "txtCometTotal";
            txtCometTotal.ReadOnly = true;
            txtCometTotal.Size = new System.Drawing.Size(204, 22);
            txtCometTotal.TabIndex = 8;
            // 
            // dgvCometData
            // 
            dgvCometData.AllowUserToAddRows = false;
            dgvCometData.AllowUserToDeleteRows = false;
            dgvCometData.AllowUserToOrderColumns = true;
            dgvCometData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            dgvCometData.Location = new System.Drawing.Point(10, 50);
            dgvCometData.Name = "dgvCometData";
            dgvCometData.ReadOnly = true;
            dgvCometData.Size = new System.Drawing.Size(704, 335);
            dgvCometData.TabIndex = 1;
            // 
            // txtCometSearch
            // 
            txtCometSearch.Location = new System.Drawing.Point(10, 21);
            txtCometSearch.MaxLength = 100;
            txtCometSearch.Name = "txtCometSearch";
            txtCometSearch.Size = new System.Drawing.Size(215, 22);
            txtCometSearch.TabIndex = 6;
            // 
            // Label5
            // 
            Label5.AutoSize = true;
            Label5.Location = new System.Drawing.Point(7, 50);
            Label5.Name = "Label5";
            Label5.Size = new System.Drawing.Size(0, 16);
            Label5.TabIndex = 12;
            // 
            // btnCometSearch
            // 
            btnCometSearch.Location = new System.Drawing.Point(231, 19);
            btnCometSearch.Name = "btnCometSearch";
            btnCometSearch.Size = new System.Drawing.Size(98, 24);
            btnCometSearch.TabIndex = 7;
            btnCometSearch.Text = "&Find";
            btnCometSearch.UseVisualStyleBackColor = true;
            // 
            // GroupBox1
            // 
            GroupBox1.Controls.Add(btnAddToObsList);
            GroupBox1.Controls.Add(gbVisibility);
            GroupBox1.Controls.Add(btnSaveChanges);
            GroupBox1.Controls.Add(btnDisplayNone);
            GroupBox1.Controls.Add(Label4);
            GroupBox1.Controls.Add(btnDisplayAll);
            GroupBox1.Controls.Add(GroupBox3);
            GroupBox1.Controls.Add(Label5);
            GroupBox1.Controls.Add(txtCometTotal);
            GroupBox1.Controls.Add(btnCometSearch);
            GroupBox1.Controls.Add(dgvCometData);
            GroupBox1.Controls.Add(txtCometSearch);
            GroupBox1.Location = new System.Drawing.Point(9, 107);
            GroupBox1.Name = "GroupBox1";
            GroupBox1.Size = new System.Drawing.Size(948, 421);
            GroupBox1.TabIndex = 1;
            GroupBox1.TabStop = false;
            GroupBox1.Text = "Search and display most recently downloaded comet data file";
            // 
            // btnAddToObsList
            // 
            btnAddToObsList.Location = new System.Drawing.Point(200, 391);
            btnAddToObsList.Name = "btnAddToObsList";
            btnAddToObsList.Size = new System.Drawing.Size(151, 24);
            btnAddToObsList.TabIndex = 61;
            btnAddToObsList.Text = "Add to obs list";
            btnAddToObsList.UseVisualStyleBackColor = true;
            // 
            // gbVisibility
            // 
            gbVisibility.Controls.Add(pbMoonAltAz);
            gbVisibility.Controls.Add(txtSunSet);
            gbVisibility.Controls.Add(Label11);
            gbVisibility.Controls.Add(Label13);
            gbVisibility.Controls.Add(txtSunRise);
            gbVisibility.Controls.Add(Label23);
            gbVisibility.Controls.Add(Label10);
            gbVisibility.Location = new System.Drawing.Point(723, 237);
            gbVisibility.Name = "gbVisibility";
            gbVisibility.Size = new System.Drawing.Size(214, 176);
            gbVisibility.TabIndex = 60;
            gbVisibility.TabStop = false;
            gbVisibility.Text = "Visibility";
            // 
            // pbMoonAltAz
            // 
            pbMoonAltAz.Location = new System.Drawing.Point(5, 41);
            pbMoonAltAz.Name = "pbMoonAltAz";
            pbMoonAltAz.Size = new System.Drawing.Size(203, 79);
            pbMoonAltAz.TabIndex = 55;
            pbMoonAltAz.TabStop = false;
            // 
            // txtSunSet
            // 
            txtSunSet.Location = new System.Drawing.Point(157, 144);
            txtSunSet.Name = "txtSunSet";
            txtSunSet.ReadOnly = true;
            txtSunSet.Size = new System.Drawing.Size(42, 22);
            txtSunSet.TabIndex = 59;
            // 
            // Label11
            // 
            Label11.AutoSize = true;
            Label11.Location = new System.Drawing.Point(123, 147);
            Label11.Name = "Label11";
            Label11.Size = new System.Drawing.Size(30, 16);
            Label11.TabIndex = 58;
            Label11.Text = "Set:";
            // 
            // Label13
            // 
            Label13.BackColor = System.Drawing.SystemColors.Control;
            Label13.ForeColor = System.Drawing.SystemColors.ControlText;
            Label13.Location = new System.Drawing.Point(24, 19);
            Label13.Name = "Label13";
            Label13.Size = new System.Drawing.Size(172, 21);
            Label13.TabIndex = 54;
            Label13.Tag = "";
            Label13.Text = "24Hrs Alt / Az Local Time";
            // 
            // txtSunRise
            // 
            txtSunRise.Location = new System.Drawing.Point(72, 144);
            txtSunRise.Name = "txtSunRise";
            txtSunRise.ReadOnly = true;
            txtSunRise.Size = new System.Drawing.Size(42, 22);
            txtSunRise.TabIndex = 25;
            // 
            // Label23
            // 
            Label23.BackColor = System.Drawing.SystemColors.Control;
            Label23.ForeColor = System.Drawing.SystemColors.ControlText;
            Label23.Location = new System.Drawing.Point(16, 122);
            Label23.Name = "Label23";
            Label23.Size = new System.Drawing.Size(184, 22);
            Label23.TabIndex = 56;
            Label23.Text = "Centred on midnight";
            Label23.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // Label10
            // 
            Label10.AutoSize = true;
            Label10.Location = new System.Drawing.Point(8, 147);
            Label10.Name = "Label10";
            Label10.Size = new System.Drawing.Size(64, 16);
            Label10.TabIndex = 57;
            Label10.Text = "Sun Rise:";
            // 
            // btnSaveChanges
            // 
            btnSaveChanges.Enabled = false;
            btnSaveChanges.Location = new System.Drawing.Point(11, 391);
            btnSaveChanges.Name = "btnSaveChanges";
            btnSaveChanges.Size = new System.Drawing.Size(183, 24);
            btnSaveChanges.TabIndex = 2;
            btnSaveChanges.Text = "Save Data Grid Changes";
            btnSaveChanges.UseVisualStyleBackColor = true;
            // 
            // btnDisplayNone
            // 
            btnDisplayNone.Location = new System.Drawing.Point(824, 19);
            btnDisplayNone.Name = "btnDisplayNone";
            btnDisplayNone.Size = new System.Drawing.Size(111, 24);
            btnDisplayNone.TabIndex = 0;
            btnDisplayNone.Text = "Not Displayed";
            btnDisplayNone.UseVisualStyleBackColor = true;
            // 
            // Label4
            // 
            Label4.AutoSize = true;
            Label4.Location = new System.Drawing.Point(557, 22);
            Label4.Name = "Label4";
            Label4.Size = new System.Drawing.Size(162, 16);
            Label4.TabIndex = 27;
            Label4.Text = "Set all records in file to be:";
            // 
            // btnDisplayAll
            // 
            btnDisplayAll.Location = new System.Drawing.Point(722, 19);
            btnDisplayAll.Name = "btnDisplayAll";
            btnDisplayAll.Size = new System.Drawing.Size(96, 24);
            btnDisplayAll.TabIndex = 9;
            btnDisplayAll.Text = "Displayed";
            btnDisplayAll.UseVisualStyleBackColor = true;
            // 
            // GroupBox3
            // 
            GroupBox3.Controls.Add(txtDecDbl);
            GroupBox3.Controls.Add(txtCometCalc);
            GroupBox3.Controls.Add(txtRADbl);
            GroupBox3.Controls.Add(btnDayPlusOne);
            GroupBox3.Controls.Add(btnDayMinusOne);
            GroupBox3.Controls.Add(Label9);
            GroupBox3.Controls.Add(Label8);
            GroupBox3.Controls.Add(dtpDateLocal);
            GroupBox3.Controls.Add(Label7);
            GroupBox3.Controls.Add(Label6);
            GroupBox3.Controls.Add(txtSolarElongation);
            GroupBox3.Controls.Add(txtDistance);
            GroupBox3.Controls.Add(txtDec);
            GroupBox3.Controls.Add(txtRA);
            GroupBox3.Location = new System.Drawing.Point(720, 50);
            GroupBox3.Name = "GroupBox3";
            GroupBox3.Size = new System.Drawing.Size(217, 183);
            GroupBox3.TabIndex = 25;
            GroupBox3.TabStop = false;
            GroupBox3.Text = "Position at midnight UTC";
            // 
            // txtDecDbl
            // 
            txtDecDbl.Location = new System.Drawing.Point(55, 99);
            txtDecDbl.Name = "txtDecDbl";
            txtDecDbl.ReadOnly = true;
            txtDecDbl.Size = new System.Drawing.Size(43, 22);
            txtDecDbl.TabIndex = 63;
            txtDecDbl.Visible = false;

            // 
            // txtCometCalc
            // 
            txtCometCalc.Location = new System.Drawing.Point(11, 48);
            txtCometCalc.Name = "txtCometCalc";
            txtCometCalc.ReadOnly = true;
            txtCometCalc.Size = new System.Drawing.Size(193, 22);
            txtCometCalc.TabIndex = 7;
            // 
            // txtRADbl
            // 
            txtRADbl.Location = new System.Drawing.Point(55, 75);
            txtRADbl.Name = "txtRADbl";
            txtRADbl.ReadOnly = true;
            txtRADbl.Size = new System.Drawing.Size(43, 22);
            txtRADbl.TabIndex = 62;
            txtRADbl.Visible = false;
            // 
            // btnDayPlusOne
            // 
            btnDayPlusOne.Location = new System.Drawing.Point(181, 21);
            btnDayPlusOne.Name = "btnDayPlusOne";
            btnDayPlusOne.Size = new System.Drawing.Size(23, 24);
            btnDayPlusOne.TabIndex = 24;
            btnDayPlusOne.Text = "+";
            btnDayPlusOne.UseVisualStyleBackColor = true;
            // 
            // btnDayMinusOne
            // 
            btnDayMinusOne.Location = new System.Drawing.Point(158, 21);
            btnDayMinusOne.Name = "btnDayMinusOne";
            btnDayMinusOne.Size = new System.Drawing.Size(23, 24);
            btnDayMinusOne.TabIndex = 23;
            btnDayMinusOne.Text = "-";
            btnDayMinusOne.UseVisualStyleBackColor = true;
            // 
            // Label9
            // 
            Label9.AutoSize = true;
            Label9.Location = new System.Drawing.Point(8, 152);
            Label9.Name = "Label9";
            Label9.Size = new System.Drawing.Size(80, 16);
            Label9.TabIndex = 19;
            Label9.Text = "Solar Elong:";
            // 
            // Label8
            // 
            Label8.AutoSize = true;
            Label8.Location = new System.Drawing.Point(8, 127);
            Label8.Name = "Label8";
            Label8.Size = new System.Drawing.Size(63, 16);
            Label8.TabIndex = 18;
            Label8.Text = "Dist (AU):";
            // 
            // dtpDateLocal
            // 
            dtpDateLocal.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            dtpDateLocal.Location = new System.Drawing.Point(10, 21);
            dtpDateLocal.Name = "dtpDateLocal";
            dtpDateLocal.Size = new System.Drawing.Size(146, 22);
            dtpDateLocal.TabIndex = 6;
            // 
            // Label7
            // 
            Label7.AutoSize = true;
            Label7.Location = new System.Drawing.Point(8, 102);
            Label7.Name = "Label7";
            Label7.Size = new System.Drawing.Size(35, 16);
            Label7.TabIndex = 17;
            Label7.Text = "Dec:";
            // 
            // Label6
            // 
            Label6.AutoSize = true;
            Label6.Location = new System.Drawing.Point(8, 78);
            Label6.Name = "Label6";
            Label6.Size = new System.Drawing.Size(29, 16);
            Label6.TabIndex = 16;
            Label6.Text = "RA:";
            // 
            // txtSolarElongation
            // 
            txtSolarElongation.Location = new System.Drawing.Point(104, 149);
            txtSolarElongation.Name = "txtSolarElongation";
            txtSolarElongation.ReadOnly = true;
            txtSolarElongation.Size = new System.Drawing.Size(100, 22);
            txtSolarElongation.TabIndex = 11;
            // 
            // txtDistance
            // 
            txtDistance.Location = new System.Drawing.Point(104, 124);
            txtDistance.Name = "txtDistance";
            txtDistance.ReadOnly = true;
            txtDistance.Size = new System.Drawing.Size(100, 22);
            txtDistance.TabIndex = 10;
            // 
            // txtDec
            // 
            txtDec.Location = new System.Drawing.Point(104, 99);
            txtDec.Name = "txtDec";
            txtDec.ReadOnly = true;
            txtDec.Size = new System.Drawing.Size(100, 22);
            txtDec.TabIndex = 9;
            // 
            // txtRA
            // 
            txtRA.Location = new System.Drawing.Point(104, 74);
            txtRA.Name = "txtRA";
            txtRA.ReadOnly = true;
            txtRA.Size = new System.Drawing.Size(100, 22);
            txtRA.TabIndex = 8;
            // 
            // GroupBox2
            // 
            GroupBox2.Controls.Add(txtCometDataURL);
            GroupBox2.Controls.Add(Label2);
            GroupBox2.Controls.Add(txtCometDataLastDownload);
            GroupBox2.Controls.Add(btnDownloadCometData);
            GroupBox2.Controls.Add(Label3);
            GroupBox2.Location = new System.Drawing.Point(9, 12);
            GroupBox2.Name = "GroupBox2";
            GroupBox2.Size = new System.Drawing.Size(948, 82);
            GroupBox2.TabIndex = 0;
            GroupBox2.TabStop = false;
            GroupBox2.Text = "Download latest IAU MPC comet data file";
            // 
            // frmComets
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(8f, 16f);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(969, 552);
            Controls.Add(GroupBox2);
            Controls.Add(GroupBox1);
            Controls.Add(Label1);
            Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
            Margin = new System.Windows.Forms.Padding(4);
            MaximizeBox = false;
            Name = "frmComets";
            Text = "Comets";
            ((System.ComponentModel.ISupportInitialize)dgvCometData).EndInit();
            GroupBox1.ResumeLayout(false);
            GroupBox1.PerformLayout();
            gbVisibility.ResumeLayout(false);
            gbVisibility.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)pbMoonAltAz).EndInit();
            GroupBox3.ResumeLayout(false);
            GroupBox3.PerformLayout();
            GroupBox2.ResumeLayout(false);
            GroupBox2.PerformLayout();
            Load += new System.EventHandler(frmComets_Load);
            FormClosed += new System.Windows.Forms.FormClosedEventHandler(frmComets_FormClosed);
            ResumeLayout(false);
            PerformLayout();
        }
        internal System.Windows.Forms.Label Label1;
        internal System.Windows.Forms.TextBox txtCometDataURL;
        internal System.Windows.Forms.Label Label2;
        internal System.Windows.Forms.Label Label3;
        internal System.Windows.Forms.TextBox txtCometDataLastDownload;
        internal System.Windows.Forms.Button btnDownloadCometData;
        internal System.Windows.Forms.TextBox txtCometTotal;
        internal System.Windows.Forms.DataGridView dgvCometData;
        internal System.Windows.Forms.TextBox txtCometSearch;
        internal System.Windows.Forms.Label Label5;
        internal System.Windows.Forms.Button btnCometSearch;
        internal System.Windows.Forms.GroupBox GroupBox1;
        internal System.Windows.Forms.GroupBox GroupBox2;
        internal System.Windows.Forms.TextBox txtSolarElongation;
        internal System.Windows.Forms.TextBox txtDistance;
        internal System.Windows.Forms.TextBox txtDec;
        internal System.Windows.Forms.TextBox txtRA;
        internal System.Windows.Forms.Label Label9;
        internal System.Windows.Forms.Label Label8;
        internal System.Windows.Forms.Label Label7;
        internal System.Windows.Forms.Label Label6;
        internal System.Windows.Forms.TextBox txtCometCalc;
        internal System.Windows.Forms.Button btnDayMinusOne;
        internal System.Windows.Forms.Button btnDayPlusOne;
        internal System.Windows.Forms.DateTimePicker dtpDateLocal;
        internal System.Windows.Forms.GroupBox GroupBox3;
        internal System.Windows.Forms.Button btnSaveChanges;
        internal System.Windows.Forms.Button btnDisplayNone;
        internal System.Windows.Forms.Label Label4;
        internal System.Windows.Forms.Button btnDisplayAll;
        internal System.Windows.Forms.Label Label23;
        internal System.Windows.Forms.Label Label13;
        internal System.Windows.Forms.PictureBox pbMoonAltAz;
        internal System.Windows.Forms.TextBox txtSunSet;
        internal System.Windows.Forms.TextBox txtSunRise;
        internal System.Windows.Forms.Label Label11;
        internal System.Windows.Forms.Label Label10;
        internal System.Windows.Forms.GroupBox gbVisibility;
        internal System.Windows.Forms.Button btnAddToObsList;
        internal System.Windows.Forms.TextBox txtDecDbl;
        internal System.Windows.Forms.TextBox txtRADbl;
    }
}
