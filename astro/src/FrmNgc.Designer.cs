using System.ComponentModel;
using System.Resources;

namespace astro
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class frmNgc : System.Windows.Forms.Form
    {

        // Form overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            if (disposing && components is object)
            {
                components.Dispose();
            }

            base.Dispose(disposing);
        }

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(frmNgc));
            _CmdNewSearch = new System.Windows.Forms.Button();
            _FrameTime = new System.Windows.Forms.GroupBox();
            _f_sun_set = new System.Windows.Forms.TextBox();
            _f_sun_rise = new System.Windows.Forms.TextBox();
            _Objects = new System.Windows.Forms.GroupBox();
            _CmdAddToObsList = new System.Windows.Forms.Button();
            _GrdNGC = new System.Windows.Forms.DataGridView();
            _f_picture = new System.Windows.Forms.PictureBox();
            _Frame1 = new System.Windows.Forms.GroupBox();
            _b_type_lov = new System.Windows.Forms.Button();
            _txtFindType = new System.Windows.Forms.TextBox();
            _Label5 = new System.Windows.Forms.Label();
            _cbNGCorIC = new System.Windows.Forms.ComboBox();
            _rbBestNGC = new System.Windows.Forms.RadioButton();
            _rbAllNGC = new System.Windows.Forms.RadioButton();
            _b_const_lov = new System.Windows.Forms.Button();
            _b_find = new System.Windows.Forms.Button();
            _txtFindConstCode = new System.Windows.Forms.TextBox();
            _txtFindNGCICNbr = new System.Windows.Forms.TextBox();
            _Label3 = new System.Windows.Forms.Label();
            _Label1 = new System.Windows.Forms.Label();
            _ToolTip1 = new System.Windows.Forms.ToolTip(components);
            _altAzGraph = new System.Windows.Forms.PictureBox();
            _Frame2 = new System.Windows.Forms.GroupBox();
            _btnDayMinusOne = new System.Windows.Forms.Button();
            _btnDayPlusOne = new System.Windows.Forms.Button();
            _dtpDateLocal = new System.Windows.Forms.DateTimePicker();
            _FrameTime.SuspendLayout();
            _Objects.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)_GrdNGC).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_f_picture).BeginInit();
            _Frame1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)_altAzGraph).BeginInit();
            _Frame2.SuspendLayout();
            SuspendLayout();
            // 
            // _CmdNewSearch
            // 
            _CmdNewSearch.BackColor = System.Drawing.SystemColors.Control;
            _CmdNewSearch.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            _CmdNewSearch.ForeColor = System.Drawing.SystemColors.ControlText;
            _CmdNewSearch.Location = new System.Drawing.Point(914, 23);
            _CmdNewSearch.Name = "_CmdNewSearch";
            _CmdNewSearch.Size = new System.Drawing.Size(71, 30);
            _CmdNewSearch.TabIndex = 2;
            _CmdNewSearch.TabStop = false;
            _CmdNewSearch.Text = "&Reset";
            _ToolTip1.SetToolTip(_CmdNewSearch, "Clear all fields for a new query");
            _CmdNewSearch.UseVisualStyleBackColor = false;
            _CmdNewSearch.Click += new System.EventHandler(this.CmdNewSearch_Click);
            // 
            // _FrameTime
            // 
            _FrameTime.BackColor = System.Drawing.SystemColors.Control;
            _FrameTime.Controls.Add(_f_sun_set);
            _FrameTime.Controls.Add(_f_sun_rise);
            _FrameTime.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            _FrameTime.ForeColor = System.Drawing.SystemColors.ControlText;
            _FrameTime.Location = new System.Drawing.Point(788, 5);
            _FrameTime.Name = "_FrameTime";
            _FrameTime.Size = new System.Drawing.Size(120, 55);
            _FrameTime.TabIndex = 26;
            _FrameTime.TabStop = false;
            _FrameTime.Text = "Sun Set && Rise";
            // 
            // _f_sun_set
            // 
            _f_sun_set.Location = new System.Drawing.Point(63, 22);
            _f_sun_set.Name = "_f_sun_set";
            _f_sun_set.ReadOnly = true;
            _f_sun_set.Size = new System.Drawing.Size(50, 22);
            _f_sun_set.TabIndex = 1;
            _f_sun_set.TabStop = false;
            // 
            // _f_sun_rise
            // 
            _f_sun_rise.Location = new System.Drawing.Point(11, 22);
            _f_sun_rise.Name = "_f_sun_rise";
            _f_sun_rise.ReadOnly = true;
            _f_sun_rise.Size = new System.Drawing.Size(44, 22);
            _f_sun_rise.TabIndex = 0;
            _f_sun_rise.TabStop = false;
            // 
            // _Objects
            // 
            _Objects.BackColor = System.Drawing.SystemColors.Control;
            _Objects.Controls.Add(_CmdAddToObsList);
            _Objects.Controls.Add(_GrdNGC);
            _Objects.Controls.Add(_f_picture);
            _Objects.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            _Objects.ForeColor = System.Drawing.SystemColors.ControlText;
            _Objects.Location = new System.Drawing.Point(5, 62);
            _Objects.Name = "_Objects";
            _Objects.Size = new System.Drawing.Size(980, 310);
            _Objects.TabIndex = 15;
            _Objects.TabStop = false;
            _Objects.Text = "Objects";
            // 
            // _CmdAddToObsList
            // 
            _CmdAddToObsList.Location = new System.Drawing.Point(824, 191);
            _CmdAddToObsList.Name = "_CmdAddToObsList";
            _CmdAddToObsList.Size = new System.Drawing.Size(146, 23);
            _CmdAddToObsList.TabIndex = 1;
            _CmdAddToObsList.Text = "Add to obs list";
            _CmdAddToObsList.UseVisualStyleBackColor = true;
            _CmdAddToObsList.Click += new System.EventHandler(this.CmdAddToObsList_Click);
            // 
            // _GrdNGC
            // 
            _GrdNGC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            _GrdNGC.Location = new System.Drawing.Point(11, 22);
            _GrdNGC.Name = "_GrdNGC";
            _GrdNGC.Size = new System.Drawing.Size(806, 271);
            _GrdNGC.TabIndex = 0;
            _GrdNGC.CellPainting += _GrdNGC_CellPainting;
            _GrdNGC.ColumnHeaderMouseClick += _GrdNGC_ColumnHeaderMouseClick;
            _GrdNGC.RowEnter += new System.Windows.Forms.DataGridViewCellEventHandler(GrdNGC_RowEnter);
            // 
            // _f_picture
            // 
            _f_picture.BackColor = System.Drawing.SystemColors.Control;
            _f_picture.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            _f_picture.ErrorImage = (System.Drawing.Image)resources.GetObject("_f_picture.ErrorImage");
            _f_picture.Image = (System.Drawing.Image)resources.GetObject("_f_picture.Image");
            _f_picture.Location = new System.Drawing.Point(823, 22);
            _f_picture.Name = "_f_picture";
            _f_picture.Size = new System.Drawing.Size(147, 163);
            _f_picture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            _f_picture.TabIndex = 6;
            _f_picture.TabStop = false;
            // 
            // _Frame1
            // 
            _Frame1.BackColor = System.Drawing.SystemColors.Control;
            _Frame1.Controls.Add(_b_type_lov);
            _Frame1.Controls.Add(_txtFindType);
            _Frame1.Controls.Add(_Label5);
            _Frame1.Controls.Add(_cbNGCorIC);
            _Frame1.Controls.Add(_rbBestNGC);
            _Frame1.Controls.Add(_rbAllNGC);
            _Frame1.Controls.Add(_b_const_lov);
            _Frame1.Controls.Add(_b_find);
            _Frame1.Controls.Add(_txtFindConstCode);
            _Frame1.Controls.Add(_txtFindNGCICNbr);
            _Frame1.Controls.Add(_Label3);
            _Frame1.Controls.Add(_Label1);
            _Frame1.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            _Frame1.ForeColor = System.Drawing.SystemColors.ControlText;
            _Frame1.Location = new System.Drawing.Point(7, 3);
            _Frame1.Name = "_Frame1";
            _Frame1.Size = new System.Drawing.Size(537, 55);
            _Frame1.TabIndex = 1;
            _Frame1.TabStop = false;
            _Frame1.Text = "Search Criteria";
            // 
            // _b_type_lov
            // 
            _b_type_lov.BackColor = System.Drawing.SystemColors.Control;
            _b_type_lov.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            _b_type_lov.ForeColor = System.Drawing.SystemColors.ControlText;
            _b_type_lov.Image = (System.Drawing.Image)resources.GetObject("_b_type_lov.Image");
            _b_type_lov.Location = new System.Drawing.Point(180, 19);
            _b_type_lov.Name = "_b_type_lov";
            _b_type_lov.Size = new System.Drawing.Size(22, 22);
            _b_type_lov.TabIndex = 7;
            _b_type_lov.TabStop = false;
            _ToolTip1.SetToolTip(_b_type_lov, "Show pick list of all object types");
            _b_type_lov.UseVisualStyleBackColor = false;
            _b_type_lov.Click += new System.EventHandler(this.b_type_lov_Click);
            // 
            // _txtFindType
            // 
            _txtFindType.BackColor = System.Drawing.SystemColors.Window;
            _txtFindType.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper;
            _txtFindType.ForeColor = System.Drawing.SystemColors.WindowText;
            _txtFindType.Location = new System.Drawing.Point(137, 19);
            _txtFindType.MaxLength = 3;
            _txtFindType.Name = "_txtFindType";
            _txtFindType.Size = new System.Drawing.Size(40, 22);
            _txtFindType.TabIndex = 6;
            _ToolTip1.SetToolTip(_txtFindType, "Enter an Object type for query");
            // 
            // _Label5
            // 
            _Label5.BackColor = System.Drawing.SystemColors.Control;
            _Label5.ForeColor = System.Drawing.SystemColors.ControlText;
            _Label5.Location = new System.Drawing.Point(92, 21);
            _Label5.Name = "_Label5";
            _Label5.Size = new System.Drawing.Size(44, 19);
            _Label5.TabIndex = 5;
            _Label5.Text = "Type:";
            // 
            // _cbNGCorIC
            // 
            _cbNGCorIC.FormattingEnabled = true;
            _cbNGCorIC.Items.AddRange(new object[] { "NGC", "IC", "Both" });
            _cbNGCorIC.Location = new System.Drawing.Point(387, 18);
            _cbNGCorIC.Name = "_cbNGCorIC";
            _cbNGCorIC.Size = new System.Drawing.Size(62, 24);
            _cbNGCorIC.TabIndex = 1;
            _cbNGCorIC.Text = "Both";
            _cbNGCorIC.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.cbNGCorIC_KeyPress);
            // 
            // _rbBestNGC
            // 
            _rbBestNGC.AutoSize = true;
            _rbBestNGC.Location = new System.Drawing.Point(334, 29);
            _rbBestNGC.Name = "_rbBestNGC";
            _rbBestNGC.Size = new System.Drawing.Size(52, 20);
            _rbBestNGC.TabIndex = 0;
            _rbBestNGC.Text = "Best";
            _rbBestNGC.UseVisualStyleBackColor = true;
            // 
            // _rbAllNGC
            // 
            _rbAllNGC.AutoSize = true;
            _rbAllNGC.Checked = true;
            _rbAllNGC.Location = new System.Drawing.Point(335, 10);
            _rbAllNGC.Name = "_rbAllNGC";
            _rbAllNGC.Size = new System.Drawing.Size(40, 20);
            _rbAllNGC.TabIndex = 11;
            _rbAllNGC.TabStop = true;
            _rbAllNGC.Text = "All";
            _rbAllNGC.UseVisualStyleBackColor = true;
            // 
            // _b_const_lov
            // 
            _b_const_lov.BackColor = System.Drawing.SystemColors.Control;
            _b_const_lov.ForeColor = System.Drawing.SystemColors.ControlText;
            _b_const_lov.Image = (System.Drawing.Image)resources.GetObject("_b_const_lov.Image");
            _b_const_lov.Location = new System.Drawing.Point(300, 19);
            _b_const_lov.Name = "_b_const_lov";
            _b_const_lov.Size = new System.Drawing.Size(22, 22);
            _b_const_lov.TabIndex = 10;
            _b_const_lov.TabStop = false;
            _ToolTip1.SetToolTip(_b_const_lov, "Show pick list of all Constellation Codes");
            _b_const_lov.UseVisualStyleBackColor = false;
            _b_const_lov.Click += new System.EventHandler(this.b_const_lov_Click);
            // 
            // _b_find
            // 
            _b_find.BackColor = System.Drawing.SystemColors.Control;
            _b_find.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            _b_find.ForeColor = System.Drawing.SystemColors.ControlText;
            _b_find.Location = new System.Drawing.Point(457, 16);
            _b_find.Name = "_b_find";
            _b_find.Size = new System.Drawing.Size(71, 30);
            _b_find.TabIndex = 2;
            _b_find.TabStop = false;
            _b_find.Text = "&Find";
            _ToolTip1.SetToolTip(_b_find, "Execute query");
            _b_find.UseVisualStyleBackColor = false;
            _b_find.Click += new System.EventHandler(this.b_find_Click);
            // 
            // _txtFindConstCode
            // 
            _txtFindConstCode.BackColor = System.Drawing.SystemColors.Window;
            _txtFindConstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper;
            _txtFindConstCode.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            _txtFindConstCode.ForeColor = System.Drawing.SystemColors.WindowText;
            _txtFindConstCode.Location = new System.Drawing.Point(257, 19);
            _txtFindConstCode.MaxLength = 3;
            _txtFindConstCode.Name = "_txtFindConstCode";
            _txtFindConstCode.Size = new System.Drawing.Size(40, 22);
            _txtFindConstCode.TabIndex = 9;
            _ToolTip1.SetToolTip(_txtFindConstCode, "Enter Constellation code for query");
            _txtFindConstCode.Enter += new System.EventHandler(this.txtConstCode_Enter);
            _txtFindConstCode.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtConstCode_KeyPress);
            _txtFindConstCode.Validating += new System.ComponentModel.CancelEventHandler(this.txtConstCode_Validating);
            // 
            // _txtFindNGCICNbr
            // 
            _txtFindNGCICNbr.BackColor = System.Drawing.SystemColors.Window;
            _txtFindNGCICNbr.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            _txtFindNGCICNbr.ForeColor = System.Drawing.SystemColors.WindowText;
            _txtFindNGCICNbr.Location = new System.Drawing.Point(40, 20);
            _txtFindNGCICNbr.MaxLength = 4;
            _txtFindNGCICNbr.Name = "_txtFindNGCICNbr";
            _txtFindNGCICNbr.Size = new System.Drawing.Size(42, 22);
            _txtFindNGCICNbr.TabIndex = 4;
            _ToolTip1.SetToolTip(_txtFindNGCICNbr, "Enter NGC/IN No. for query");
            _txtFindNGCICNbr.Enter += new System.EventHandler(this.txtNGCICNbr_Enter);
            _txtFindNGCICNbr.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtNGCICNbr_KeyPress);
            _txtFindNGCICNbr.Validating += new System.ComponentModel.CancelEventHandler(this.txtNGCICNbr_Validating);
            // 
            // _Label3
            // 
            _Label3.BackColor = System.Drawing.SystemColors.Control;
            _Label3.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            _Label3.ForeColor = System.Drawing.SystemColors.ControlText;
            _Label3.Location = new System.Drawing.Point(9, 23);
            _Label3.Name = "_Label3";
            _Label3.Size = new System.Drawing.Size(36, 18);
            _Label3.TabIndex = 2;
            _Label3.Text = "Nbr:";
            // 
            // _Label1
            // 
            _Label1.BackColor = System.Drawing.SystemColors.Control;
            _Label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            _Label1.ForeColor = System.Drawing.SystemColors.ControlText;
            _Label1.Location = new System.Drawing.Point(214, 22);
            _Label1.Name = "_Label1";
            _Label1.Size = new System.Drawing.Size(47, 21);
            _Label1.TabIndex = 8;
            _Label1.Text = "Const:";
            // 
            // _altAzGraph
            // 
            _altAzGraph.Location = new System.Drawing.Point(5, 378);
            _altAzGraph.Name = "_altAzGraph";
            _altAzGraph.Size = new System.Drawing.Size(980, 206);
            _altAzGraph.TabIndex = 38;
            _altAzGraph.TabStop = false;
            // 
            // _Frame2
            // 
            _Frame2.BackColor = System.Drawing.SystemColors.Control;
            _Frame2.Controls.Add(_btnDayMinusOne);
            _Frame2.Controls.Add(_btnDayPlusOne);
            _Frame2.Controls.Add(_dtpDateLocal);
            _Frame2.ForeColor = System.Drawing.SystemColors.ControlText;
            _Frame2.Location = new System.Drawing.Point(550, 5);
            _Frame2.Name = "_Frame2";
            _Frame2.Size = new System.Drawing.Size(232, 55);
            _Frame2.TabIndex = 39;
            _Frame2.TabStop = false;
            _Frame2.Text = "Date";
            // 
            // _btnDayMinusOne
            // 
            _btnDayMinusOne.Location = new System.Drawing.Point(175, 22);
            _btnDayMinusOne.Name = "_btnDayMinusOne";
            _btnDayMinusOne.Size = new System.Drawing.Size(23, 23);
            _btnDayMinusOne.TabIndex = 1;
            _btnDayMinusOne.Text = "-";
            _btnDayMinusOne.UseVisualStyleBackColor = true;
            _btnDayMinusOne.Click += new System.EventHandler(this.btnDayMinusOne_Click);
            // 
            // _btnDayPlusOne
            // 
            _btnDayPlusOne.Location = new System.Drawing.Point(199, 22);
            _btnDayPlusOne.Name = "_btnDayPlusOne";
            _btnDayPlusOne.Size = new System.Drawing.Size(23, 23);
            _btnDayPlusOne.TabIndex = 2;
            _btnDayPlusOne.Text = "+";
            _btnDayPlusOne.UseVisualStyleBackColor = true;
            _btnDayPlusOne.Click += new System.EventHandler(this.btnDayPlusOne_Click);
            // 
            // _dtpDateLocal
            // 
            _dtpDateLocal.Location = new System.Drawing.Point(10, 22);
            _dtpDateLocal.Name = "_dtpDateLocal";
            _dtpDateLocal.Size = new System.Drawing.Size(160, 22);
            _dtpDateLocal.TabIndex = 0;
            _dtpDateLocal.ValueChanged += new System.EventHandler(this.dtpDateLocal_ValueChanged);
            // 
            // frmNgc
            // 
            AutoScaleBaseSize = new System.Drawing.Size(6, 15);
            BackColor = System.Drawing.SystemColors.Control;
            ClientSize = new System.Drawing.Size(987, 591);
            Controls.Add(_Frame2);
            Controls.Add(_altAzGraph);
            Controls.Add(_CmdNewSearch);
            Controls.Add(_FrameTime);
            Controls.Add(_Objects);
            Controls.Add(_Frame1);
            Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            ForeColor = System.Drawing.Color.FromArgb(192, 192, 192);
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
            MaximizeBox = false;
            Name = "frmNgc";
            StartPosition = System.Windows.Forms.FormStartPosition.Manual;
            Text = "NGC/IC";
            Load += new System.EventHandler(this.frmNgc_Load_1);
            _FrameTime.ResumeLayout(false);
            _FrameTime.PerformLayout();
            _Objects.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)_GrdNGC).EndInit();
            ((System.ComponentModel.ISupportInitialize)_f_picture).EndInit();
            _Frame1.ResumeLayout(false);
            _Frame1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)_altAzGraph).EndInit();
            _Frame2.ResumeLayout(false);
            ResumeLayout(false);
        }

        private System.Windows.Forms.Button _CmdNewSearch;
        private System.Windows.Forms.GroupBox _FrameTime;
        private System.Windows.Forms.GroupBox _Objects;
        private System.Windows.Forms.PictureBox _f_picture;
        private System.Windows.Forms.GroupBox _Frame1;
        private System.Windows.Forms.Button _b_const_lov;
        private System.Windows.Forms.Button _b_find;
        private System.Windows.Forms.TextBox _txtFindConstCode;
        private System.Windows.Forms.TextBox _txtFindNGCICNbr;
        private System.Windows.Forms.Label _Label3;
        private System.Windows.Forms.Label _Label1;
        private System.Windows.Forms.TextBox _f_sun_set;
        private System.Windows.Forms.TextBox _f_sun_rise;
        private System.Windows.Forms.DataGridView _GrdNGC;
        private System.Windows.Forms.PictureBox _altAzGraph;
        private System.Windows.Forms.RadioButton _rbBestNGC;
        private System.Windows.Forms.RadioButton _rbAllNGC;
        private System.Windows.Forms.ComboBox _cbNGCorIC;
        private System.Windows.Forms.GroupBox _Frame2;
        private System.Windows.Forms.Button _btnDayMinusOne;
        private System.Windows.Forms.Button _btnDayPlusOne;
        private System.Windows.Forms.DateTimePicker _dtpDateLocal;
        private System.Windows.Forms.Button _CmdAddToObsList;
        private System.Windows.Forms.Button _b_type_lov;
        private System.Windows.Forms.TextBox _txtFindType;
        private System.Windows.Forms.Label _Label5;
        private System.Windows.Forms.ToolTip _ToolTip1;

        internal virtual System.Windows.Forms.Button CmdNewSearch
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _CmdNewSearch;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_CmdNewSearch is object)
                {
                    _CmdNewSearch.Click -= CmdNewSearch_Click;
                }

                _CmdNewSearch = value;
                if (_CmdNewSearch is object)
                {
                    _CmdNewSearch.Click += CmdNewSearch_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.GroupBox FrameTime
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _FrameTime;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _FrameTime = value;
            }
        }

        internal virtual System.Windows.Forms.GroupBox Objects
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _Objects;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Objects = value;
            }
        }

        internal virtual System.Windows.Forms.PictureBox f_picture
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _f_picture;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _f_picture = value;
            }
        }

        internal virtual System.Windows.Forms.GroupBox Frame1
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _Frame1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Frame1 = value;
            }
        }

        internal virtual System.Windows.Forms.Button b_const_lov
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _b_const_lov;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_b_const_lov is object)
                {
                    _b_const_lov.Click -= b_const_lov_Click;
                }

                _b_const_lov = value;
                if (_b_const_lov is object)
                {
                    _b_const_lov.Click += b_const_lov_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.Button b_find
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _b_find;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_b_find is object)
                {
                    _b_find.Click -= b_find_Click;
                }

                _b_find = value;
                if (_b_find is object)
                {
                    _b_find.Click += b_find_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.TextBox txtFindConstCode
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _txtFindConstCode;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_txtFindConstCode is object)
                {
                    _txtFindConstCode.Enter -= txtConstCode_Enter;
                    _txtFindConstCode.KeyPress -= txtConstCode_KeyPress;
                    _txtFindConstCode.Validating -= txtConstCode_Validating;
                }

                _txtFindConstCode = value;
                if (_txtFindConstCode is object)
                {
                    _txtFindConstCode.Enter += txtConstCode_Enter;
                    _txtFindConstCode.KeyPress += txtConstCode_KeyPress;
                    _txtFindConstCode.Validating += txtConstCode_Validating;
                }
            }
        }

        internal virtual System.Windows.Forms.TextBox txtFindNGCICNbr
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _txtFindNGCICNbr;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_txtFindNGCICNbr is object)
                {
                    _txtFindNGCICNbr.Enter -= txtNGCICNbr_Enter;
                    _txtFindNGCICNbr.KeyPress -= txtNGCICNbr_KeyPress;
                    _txtFindNGCICNbr.Validating -= txtNGCICNbr_Validating;
                }

                _txtFindNGCICNbr = value;
                if (_txtFindNGCICNbr is object)
                {
                    _txtFindNGCICNbr.Enter += txtNGCICNbr_Enter;
                    _txtFindNGCICNbr.KeyPress += txtNGCICNbr_KeyPress;
                    _txtFindNGCICNbr.Validating += txtNGCICNbr_Validating;
                }
            }
        }

        internal virtual System.Windows.Forms.Label Label3
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _Label3;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Label3 = value;
            }
        }

        internal virtual System.Windows.Forms.Label Label1
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _Label1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Label1 = value;
            }
        }

        internal virtual System.Windows.Forms.TextBox f_sun_set
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _f_sun_set;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _f_sun_set = value;
            }
        }

        internal virtual System.Windows.Forms.TextBox f_sun_rise
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _f_sun_rise;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _f_sun_rise = value;
            }
        }

        internal virtual System.Windows.Forms.DataGridView GrdNGC
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _GrdNGC;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_GrdNGC is object)
                {
                    _GrdNGC.RowEnter -= GrdNGC_RowEnter;
                }

                _GrdNGC = value;
                if (_GrdNGC is object)
                {
                    _GrdNGC.RowEnter += GrdNGC_RowEnter;
                }
            }
        }

        internal virtual System.Windows.Forms.PictureBox altAzGraph
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _altAzGraph;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _altAzGraph = value;
            }
        }

        internal virtual System.Windows.Forms.RadioButton rbBestNGC
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _rbBestNGC;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _rbBestNGC = value;
            }
        }

        internal virtual System.Windows.Forms.RadioButton rbAllNGC
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _rbAllNGC;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _rbAllNGC = value;
            }
        }

        internal virtual System.Windows.Forms.ComboBox cbNGCorIC
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _cbNGCorIC;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_cbNGCorIC is object)
                {
                    _cbNGCorIC.KeyPress -= cbNGCorIC_KeyPress;
                }

                _cbNGCorIC = value;
                if (_cbNGCorIC is object)
                {
                    _cbNGCorIC.KeyPress += cbNGCorIC_KeyPress;
                }
            }
        }

        internal virtual System.Windows.Forms.GroupBox Frame2
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _Frame2;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Frame2 = value;
            }
        }

        internal virtual System.Windows.Forms.Button btnDayMinusOne
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnDayMinusOne;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnDayMinusOne is object)
                {
                    _btnDayMinusOne.Click -= btnDayMinusOne_Click;
                }

                _btnDayMinusOne = value;
                if (_btnDayMinusOne is object)
                {
                    _btnDayMinusOne.Click += btnDayMinusOne_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.Button btnDayPlusOne
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnDayPlusOne;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnDayPlusOne is object)
                {
                    _btnDayPlusOne.Click -= btnDayPlusOne_Click;
                }

                _btnDayPlusOne = value;
                if (_btnDayPlusOne is object)
                {
                    _btnDayPlusOne.Click += btnDayPlusOne_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.DateTimePicker dtpDateLocal
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _dtpDateLocal;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_dtpDateLocal is object)
                {
                    _dtpDateLocal.ValueChanged -= dtpDateLocal_ValueChanged;
                }

                _dtpDateLocal = value;
                if (_dtpDateLocal is object)
                {
                    _dtpDateLocal.ValueChanged += dtpDateLocal_ValueChanged;
                }
            }
        }

        internal virtual System.Windows.Forms.Button CmdAddToObsList
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _CmdAddToObsList;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_CmdAddToObsList is object)
                {
                    _CmdAddToObsList.Click -= CmdAddToObsList_Click;
                }

                _CmdAddToObsList = value;
                if (_CmdAddToObsList is object)
                {
                    _CmdAddToObsList.Click += CmdAddToObsList_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.Button b_type_lov
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _b_type_lov;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_b_type_lov is object)
                {
                    _b_type_lov.Click -= b_type_lov_Click;
                }

                _b_type_lov = value;
                if (_b_type_lov is object)
                {
                    _b_type_lov.Click += b_type_lov_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.TextBox txtFindType
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _txtFindType;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _txtFindType = value;
            }
        }

        internal virtual System.Windows.Forms.Label Label5
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _Label5;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Label5 = value;
            }
        }

        internal virtual System.Windows.Forms.ToolTip ToolTip1
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _ToolTip1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolTip1 = value;
            }
        }
    }
}
