using Microsoft.VisualBasic;
using System;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;

namespace astro;

public partial class FrmChartAltAzView : Form
{
    [DebuggerStepThrough()]
    private void InitializeComponent()
    {
        components = new System.ComponentModel.Container();
        System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FrmChartAltAzView));
        _picAltAzChart = new PictureBox();
        _toolTip1 = new ToolTip(components);
        _chkSyncTimeToNow = new CheckBox();
        _txtItemDescription = new TextBox();
        _btnResetDateTime = new Button();
        _btnDayMinusOne = new Button();
        _btnDayPlusOne = new Button();
        _btnMinusMinutes = new Button();
        _btnAddMinutes = new Button();
        _frame2 = new GroupBox();
        _dtpTimeLocal = new DateTimePicker();
        _dtpDateLocal = new DateTimePicker();
        _tmrNow = new Timer(components);
        _toolStrip = new ToolStrip();
        _cmdStarsMagDecrement = new ToolStripButton();
        _txtDisplayStarsToMag = new ToolStripTextBox();
        _cmdStarsMagIncrement = new ToolStripButton();
        _ToolStripSeparator3 = new ToolStripSeparator();
        _cmdStarNamesMagDecrement = new ToolStripButton();
        _txtDisplayStarNamesToMag = new ToolStripTextBox();
        _cmdStarNamesMagIncrement = new ToolStripButton();
        _ToolStripSeparator1 = new ToolStripSeparator();
        _toolStripLabel1 = new ToolStripLabel();
        _nESWview = new ToolStripComboBox();
        _lookLeft = new ToolStripButton();
        _lookRight = new ToolStripButton();
        _ToolStripSeparator2 = new ToolStripSeparator();
        _ToolStripLabel2 = new ToolStripLabel();
        _cbFOV = new ToolStripComboBox();
        _ToolStripSeparator4 = new ToolStripSeparator();
        _btnFindObject = new ToolStripButton();
        _ToolStripDropDownButton3 = new ToolStripDropDownButton();
        _ResetViewToolStripMenuItem = new ToolStripMenuItem();
        _menuDisplayObjects = new ToolStripDropDownButton();
        _menuDisplayStars = new ToolStripMenuItem();
        _menuDisplayStarNames = new ToolStripMenuItem();
        _menuDisplayG2VStars = new ToolStripMenuItem();
        _menuDisplaySkyScanAlignStars = new ToolStripMenuItem();
        _ToolStripSeparator5 = new ToolStripSeparator();
        _menuDisplayConstNames = new ToolStripMenuItem();
        _menuDisplayConstBorder = new ToolStripMenuItem();
        _menuDisplayConstShape = new ToolStripMenuItem();
        _ToolStripSeparator6 = new ToolStripSeparator();
        _menuDisplayAltAzGrid = new ToolStripMenuItem();
        _menuDisplayRADecGrid = new ToolStripMenuItem();
        _menuDisplayCelestialEquator = new ToolStripMenuItem();
        _menuDisplayEcliptic = new ToolStripMenuItem();
        _menuDisplayCelestialPoles = new ToolStripMenuItem();
        _ToolStripSeparator8 = new ToolStripSeparator();
        _menuDisplayMessier = new ToolStripMenuItem();
        _menuDisplayCaldwell = new ToolStripMenuItem();
        _menuDisplayNGC = new ToolStripMenuItem();
        _menuDisplayNGCBest = new ToolStripMenuItem();
        _menuDisplayMyObjects = new ToolStripMenuItem();
        _menuDisplayQuasars = new ToolStripMenuItem();
        _chkDisplaySizeMagDSO = new ToolStripMenuItem();
        _ToolStripSeparator10 = new ToolStripSeparator();
        _menuDisplaySun = new ToolStripMenuItem();
        _menuDisplayMoon = new ToolStripMenuItem();
        _menuDisplayPlanets = new ToolStripMenuItem();
        _ToolStripSeparator12 = new ToolStripSeparator();
        _chkDisplayObjectImage = new ToolStripMenuItem();
        _chkDisplayASCOMScopeStatus = new ToolStripMenuItem();
        _ToolStripSeparator13 = new ToolStripSeparator();
        _chkDisplayBlackOnWhite = new ToolStripMenuItem();
        _ToolStripDropDownButton2 = new ToolStripDropDownButton();
        _NGCFilterToolStripMenuItem = new ToolStripMenuItem();
        _NGCBestToolStripMenuItem = new ToolStripMenuItem();
        _UCAC4ToolStripMenuItem = new ToolStripMenuItem();
        _txtAltAz = new TextBox();
        _txtRADec = new TextBox();
        _toolStripBtns = new ToolStrip();
        _showStars = new ToolStripButton();
        _showStarNames = new ToolStripButton();
        _showConstBorder = new ToolStripButton();
        _showConstShape = new ToolStripButton();
        _showAltAzGrid = new ToolStripButton();
        _showRADecGrid = new ToolStripButton();
        _btnShowEcliptic = new ToolStripButton();
        _toolStripSeparator7 = new ToolStripSeparator();
        _btnShowMessier = new ToolStripButton();
        _btnShowCaldwell = new ToolStripButton();
        _btnShowNGC = new ToolStripButton();
        _btnShowNGCBest = new ToolStripButton();
        _btnShowMyObjects = new ToolStripButton();
        _btnShowDeepSkyOnly = new ToolStripButton();
        _toolStripSeparator9 = new ToolStripSeparator();
        _btnShowSun = new ToolStripButton();
        _showPlanets = new ToolStripButton();
        _btnShowMoon = new ToolStripButton();
        _ToolStripSeparator15 = new ToolStripSeparator();
        _btnBlackOnWhite = new ToolStripButton();
        _toolStripSeparatorScopeControls = new ToolStripSeparator();
        _btnConnectScope = new ToolStripButton();
        _btnSlewScope = new ToolStripButton();
        btnGotoSelectedObject = new ToolStripButton();
        btnSlewToRAdec = new ToolStripButton();
        _btnSyncScope = new ToolStripButton();
        _statusStrip = new StatusStrip();
        _lblScopePosition = new ToolStripStatusLabel();
        _lblLastObjectSelected = new ToolStripStatusLabel();
        _lblLastObjectSlewedTo = new ToolStripStatusLabel();
        lblZoomFactor = new ToolStripStatusLabel();
        _tmrShowScopePosition = new Timer(components);
        _gbDSOImage = new GroupBox();
        LblNoImageAvailable = new Label();
        LblImgMagSize = new Label();
        _picObjectImage = new PictureBox();
        _GroupBox1 = new GroupBox();
        _RightClickMenu = new ContextMenuStrip(components);
        _RightClickMenuCurrObjectDetails = new ToolStripMenuItem();
        _RightClickMenuTrackCurrObjectPos = new ToolStripMenuItem();
        _RightClickAddCurrObjectTargetList = new ToolStripMenuItem();
        _ToolStripSeparator14 = new ToolStripSeparator();
        _RightClickMenuSlewToCurrObject = new ToolStripMenuItem();
        _RightClickMenuSyncToCurrObject = new ToolStripMenuItem();
        _ToolStripSeparatorSlew = new ToolStripSeparator();
        _RightClickMenuShowUCAC4Stars = new ToolStripMenuItem();
        _ToolStripSeparator11 = new ToolStripSeparator();
        _RightClickMenuResetView = new ToolStripMenuItem();
        _RightClickMenuToStartupViewReset = new ToolStripMenuItem();
        _RightClickMenuDisplayObjects = new ToolStripMenuItem();
        _txtDebug = new TextBox();
        _txtDebug2 = new TextBox();
        _UCclocks = new UCclocks();
        _UCASCOMSummary = new UCASCOMscopeSummary();
        ((System.ComponentModel.ISupportInitialize)_picAltAzChart).BeginInit();
        _frame2.SuspendLayout();
        _toolStrip.SuspendLayout();
        _toolStripBtns.SuspendLayout();
        _statusStrip.SuspendLayout();
        _gbDSOImage.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)_picObjectImage).BeginInit();
        _GroupBox1.SuspendLayout();
        _RightClickMenu.SuspendLayout();
        SuspendLayout();
        // 
        // picAltAzChart
        // 
        _picAltAzChart.Anchor = (AnchorStyles)(AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right);
        _picAltAzChart.BackColor = Color.Black;
        _picAltAzChart.Location = new Point(8, 112);
        _picAltAzChart.Name = "_picAltAzChart";
        _picAltAzChart.Size = new Size(1065, 458);
        _picAltAzChart.TabIndex = 0;
        _picAltAzChart.TabStop = false;
        _picAltAzChart.Click += new EventHandler(picAltAzChart_Click);
        _picAltAzChart.Paint += new PaintEventHandler(picAltAzChart_Paint);
        _picAltAzChart.MouseClick += new MouseEventHandler(picAltAzChart_MouseClick);
        _picAltAzChart.MouseDown += new MouseEventHandler(img_MouseDown);
        _picAltAzChart.MouseMove += new MouseEventHandler(img_MouseMove);
        _picAltAzChart.MouseUp += new MouseEventHandler(picAltAzChart_MouseUp);
        _picAltAzChart.MouseWheel += new MouseEventHandler(img_MouseWheel);
        _picAltAzChart.Resize += new EventHandler(frmChartAltAzView_Resize);
        // 
        // chkSyncTimeToNow
        // 
        _chkSyncTimeToNow.BackColor = SystemColors.Control;
        _chkSyncTimeToNow.Font = new Font("Microsoft Sans Serif", 9.0f);
        _chkSyncTimeToNow.ForeColor = SystemColors.ControlText;
        _chkSyncTimeToNow.Location = new Point(421, 9);
        _chkSyncTimeToNow.Margin = new Padding(0);
        _chkSyncTimeToNow.Name = "_chkSyncTimeToNow";
        _chkSyncTimeToNow.Size = new Size(73, 34);
        _chkSyncTimeToNow.TabIndex = 0;
        _chkSyncTimeToNow.Text = "Sync to\r\nsystem";
        _toolTip1.SetToolTip(_chkSyncTimeToNow, "Sync date and time with your system clock");
        _chkSyncTimeToNow.UseVisualStyleBackColor = false;
        _chkSyncTimeToNow.CheckedChanged += new EventHandler(checkAnimateNow_CheckedChanged);
        // 
        // txtItemDescription
        // 
        _txtItemDescription.Anchor = (AnchorStyles)(AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right);
        _txtItemDescription.BackColor = SystemColors.Control;
        _txtItemDescription.BorderStyle = BorderStyle.FixedSingle;
        _txtItemDescription.Font = new Font("Microsoft Sans Serif", 9.75f);
        _txtItemDescription.ForeColor = SystemColors.WindowText;
        _txtItemDescription.Location = new Point(211, 18);
        _txtItemDescription.Name = "_txtItemDescription";
        _txtItemDescription.ReadOnly = true;
        _txtItemDescription.Size = new Size(361, 22);
        _txtItemDescription.TabIndex = 7;
        _txtItemDescription.TabStop = false;
        _toolTip1.SetToolTip(_txtItemDescription, "???");
        // 
        // btnResetDateTime
        // 
        _btnResetDateTime.BackColor = SystemColors.Control;
        _btnResetDateTime.FlatStyle = FlatStyle.Flat;
        _btnResetDateTime.ForeColor = SystemColors.ControlText;
        _btnResetDateTime.Image = (Image)resources.GetObject("_btnResetDateTime.Image");
        _btnResetDateTime.Location = new Point(385, 14);
        _btnResetDateTime.Name = "_btnResetDateTime";
        _btnResetDateTime.Size = new Size(26, 26);
        _btnResetDateTime.TabIndex = 6;
        _btnResetDateTime.TabStop = false;
        _toolTip1.SetToolTip(_btnResetDateTime, "Set date and time to now");
        _btnResetDateTime.UseVisualStyleBackColor = false;
        _btnResetDateTime.Click += new EventHandler(btnResetDateTime_Click);
        // 
        // btnDayMinusOne
        // 
        _btnDayMinusOne.Location = new Point(209, 15);
        _btnDayMinusOne.Name = "_btnDayMinusOne";
        _btnDayMinusOne.Size = new Size(23, 26);
        _btnDayMinusOne.TabIndex = 8;
        _btnDayMinusOne.Text = "-";
        _toolTip1.SetToolTip(_btnDayMinusOne, "Decrement by 1 day");
        _btnDayMinusOne.UseVisualStyleBackColor = true;
        _btnDayMinusOne.Click += new EventHandler(btnDayMinusOne_Click);
        // 
        // btnDayPlusOne
        // 
        _btnDayPlusOne.Location = new Point(186, 15);
        _btnDayPlusOne.Name = "_btnDayPlusOne";
        _btnDayPlusOne.Size = new Size(23, 26);
        _btnDayPlusOne.TabIndex = 9;
        _btnDayPlusOne.Text = "+";
        _toolTip1.SetToolTip(_btnDayPlusOne, "Increment by 1 day");
        _btnDayPlusOne.UseVisualStyleBackColor = true;
        _btnDayPlusOne.Click += new EventHandler(btnDayPlusOne_Click);
        // 
        // btnMinusMinutes
        // 
        _btnMinusMinutes.Location = new Point(353, 14);
        _btnMinusMinutes.Name = "_btnMinusMinutes";
        _btnMinusMinutes.Size = new Size(23, 26);
        _btnMinusMinutes.TabIndex = 11;
        _btnMinusMinutes.Text = "-";
        _toolTip1.SetToolTip(_btnMinusMinutes, "Decrement by 5 minutes");
        _btnMinusMinutes.UseVisualStyleBackColor = true;
        _btnMinusMinutes.Click += new EventHandler(btnMinusMinutes_Click);
        // 
        // btnAddMinutes
        // 
        _btnAddMinutes.Location = new Point(329, 14);
        _btnAddMinutes.Name = "_btnAddMinutes";
        _btnAddMinutes.Size = new Size(23, 26);
        _btnAddMinutes.TabIndex = TEXT_OFF;
        _btnAddMinutes.Text = "+";
        _toolTip1.SetToolTip(_btnAddMinutes, "Increment by 5 minutes");
        _btnAddMinutes.UseVisualStyleBackColor = true;
        _btnAddMinutes.Click += new EventHandler(btnAddMinutes_Click);
        // 
        // frame2
        // 
        _frame2.BackColor = SystemColors.Control;
        _frame2.Controls.Add(_btnMinusMinutes);
        _frame2.Controls.Add(_btnAddMinutes);
        _frame2.Controls.Add(_btnDayMinusOne);
        _frame2.Controls.Add(_btnDayPlusOne);
        _frame2.Controls.Add(_dtpTimeLocal);
        _frame2.Controls.Add(_dtpDateLocal);
        _frame2.Controls.Add(_btnResetDateTime);
        _frame2.Controls.Add(_chkSyncTimeToNow);
        _frame2.Font = new Font("Microsoft Sans Serif", 9.0f);
        _frame2.ForeColor = SystemColors.ControlText;
        _frame2.Location = new Point(0, 61);
        _frame2.Name = "_frame2";
        _frame2.Size = new Size(489, 45);
        _frame2.TabIndex = 87;
        _frame2.TabStop = false;
        _frame2.Text = "Chart local date && time";
        // 
        // dtpTimeLocal
        // 
        _dtpTimeLocal.CustomFormat = "HH:mm:ss";
        _dtpTimeLocal.Font = new Font("Microsoft Sans Serif", 12.0f);
        _dtpTimeLocal.Format = DateTimePickerFormat.Time;
        _dtpTimeLocal.Location = new Point(237, 14);
        _dtpTimeLocal.Name = "_dtpTimeLocal";
        _dtpTimeLocal.ShowUpDown = true;
        _dtpTimeLocal.Size = new Size(86, 26);
        _dtpTimeLocal.TabIndex = 10;
        _dtpTimeLocal.ValueChanged += new EventHandler(dtpTimeLocal_ValueChanged);
        // 
        // dtpDateLocal
        // 
        _dtpDateLocal.Font = new Font("Microsoft Sans Serif", 12.0f);
        _dtpDateLocal.Location = new Point(8, 17);
        _dtpDateLocal.Name = "_dtpDateLocal";
        _dtpDateLocal.Size = new Size(172, 26);
        _dtpDateLocal.TabIndex = 7;
        _dtpDateLocal.ValueChanged += new EventHandler(dtpDateLocal_ValueChanged);
        // 
        // tmrNow
        // 
        _tmrNow.Interval = 15000;
        _tmrNow.Tick += new EventHandler(tmrNow_Tick);
        // 
        // toolStrip
        // 
        _toolStrip.AutoSize = false;
        _toolStrip.Font = new Font("Segoe UI", 9.0f);
        _toolStrip.GripStyle = ToolStripGripStyle.Hidden;
        _toolStrip.Items.AddRange(new ToolStripItem[] { _cmdStarsMagDecrement, _txtDisplayStarsToMag, _cmdStarsMagIncrement, _ToolStripSeparator3, _cmdStarNamesMagDecrement, _txtDisplayStarNamesToMag, _cmdStarNamesMagIncrement, _ToolStripSeparator1, _toolStripLabel1, _nESWview, _lookLeft, _lookRight, _ToolStripSeparator2, _ToolStripLabel2, _cbFOV, _ToolStripSeparator4, _btnFindObject, _ToolStripDropDownButton3, _menuDisplayObjects, _ToolStripDropDownButton2 });
        _toolStrip.Location = new Point(0, 0);
        _toolStrip.Name = "_toolStrip";
        _toolStrip.RenderMode = ToolStripRenderMode.System;
        _toolStrip.Size = new Size(1078, 29);
        _toolStrip.TabIndex = 93;
        // 
        // cmdStarsMagDecrement
        // 
        _cmdStarsMagDecrement.DisplayStyle = ToolStripItemDisplayStyle.Text;
        _cmdStarsMagDecrement.Font = new Font("Segoe UI", 9.75f, FontStyle.Bold);
        _cmdStarsMagDecrement.Image = (Image)resources.GetObject("_cmdStarsMagDecrement.Image");
        _cmdStarsMagDecrement.ImageTransparentColor = Color.Magenta;
        _cmdStarsMagDecrement.Name = "_cmdStarsMagDecrement";
        _cmdStarsMagDecrement.Size = new Size(23, 26);
        _cmdStarsMagDecrement.Text = "-";
        _cmdStarsMagDecrement.ToolTipText = "Display stars to mag decrement";
        _cmdStarsMagDecrement.Click += new EventHandler(cmdStarsMagDecrement_Click);
        // 
        // txtDisplayStarsToMag
        // 
        _txtDisplayStarsToMag.AutoToolTip = true;
        _txtDisplayStarsToMag.BorderStyle = BorderStyle.FixedSingle;
        _txtDisplayStarsToMag.Name = "_txtDisplayStarsToMag";
        _txtDisplayStarsToMag.ReadOnly = true;
        _txtDisplayStarsToMag.Size = new Size(25, 29);
        _txtDisplayStarsToMag.Text = "6";
        _txtDisplayStarsToMag.TextBoxTextAlign = HorizontalAlignment.Center;
        _txtDisplayStarsToMag.ToolTipText = "Display stars to mag";
        // 
        // cmdStarsMagIncrement
        // 
        _cmdStarsMagIncrement.DisplayStyle = ToolStripItemDisplayStyle.Text;
        _cmdStarsMagIncrement.Font = new Font("Segoe UI", 9.75f, FontStyle.Bold);
        _cmdStarsMagIncrement.Image = (Image)resources.GetObject("_cmdStarsMagIncrement.Image");
        _cmdStarsMagIncrement.ImageTransparentColor = Color.Magenta;
        _cmdStarsMagIncrement.Name = "_cmdStarsMagIncrement";
        _cmdStarsMagIncrement.Size = new Size(23, 26);
        _cmdStarsMagIncrement.Text = "+";
        _cmdStarsMagIncrement.ToolTipText = "Display stars to mag increment";
        _cmdStarsMagIncrement.Click += new EventHandler(cmdStarsMagIncrement_Click);
        // 
        // ToolStripSeparator3
        // 
        _ToolStripSeparator3.Name = "_ToolStripSeparator3";
        _ToolStripSeparator3.Size = new Size(6, 29);
        // 
        // cmdStarNamesMagDecrement
        // 
        _cmdStarNamesMagDecrement.DisplayStyle = ToolStripItemDisplayStyle.Text;
        _cmdStarNamesMagDecrement.Font = new Font("Segoe UI", 9.75f, FontStyle.Bold);
        _cmdStarNamesMagDecrement.Image = (Image)resources.GetObject("_cmdStarNamesMagDecrement.Image");
        _cmdStarNamesMagDecrement.ImageTransparentColor = Color.Magenta;
        _cmdStarNamesMagDecrement.Name = "_cmdStarNamesMagDecrement";
        _cmdStarNamesMagDecrement.Size = new Size(23, 26);
        _cmdStarNamesMagDecrement.Text = "-";
        _cmdStarNamesMagDecrement.ToolTipText = "Display star names to mag decrement";
        _cmdStarNamesMagDecrement.Click += new EventHandler(cmdStarNamesMagDecrement_Click);
        // 
        // txtDisplayStarNamesToMag
        // 
        _txtDisplayStarNamesToMag.BorderStyle = BorderStyle.FixedSingle;
        _txtDisplayStarNamesToMag.Name = "_txtDisplayStarNamesToMag";
        _txtDisplayStarNamesToMag.ReadOnly = true;
        _txtDisplayStarNamesToMag.Size = new Size(25, 29);
        _txtDisplayStarNamesToMag.Text = "3";
        _txtDisplayStarNamesToMag.TextBoxTextAlign = HorizontalAlignment.Center;
        _txtDisplayStarNamesToMag.ToolTipText = "Display star names to mag";
        // 
        // cmdStarNamesMagIncrement
        // 
        _cmdStarNamesMagIncrement.DisplayStyle = ToolStripItemDisplayStyle.Text;
        _cmdStarNamesMagIncrement.Font = new Font("Segoe UI", 9.75f, FontStyle.Bold);
        _cmdStarNamesMagIncrement.Image = (Image)resources.GetObject("_cmdStarNamesMagIncrement.Image");
        _cmdStarNamesMagIncrement.ImageTransparentColor = Color.Magenta;
        _cmdStarNamesMagIncrement.Name = "_cmdStarNamesMagIncrement";
        _cmdStarNamesMagIncrement.Size = new Size(23, 26);
        _cmdStarNamesMagIncrement.Text = "+";
        _cmdStarNamesMagIncrement.ToolTipText = "Display star names to mag increment";
        _cmdStarNamesMagIncrement.Click += new EventHandler(cmdStarNamesMagIncrement_Click);
        // 
        // ToolStripSeparator1
        // 
        _ToolStripSeparator1.Name = "_ToolStripSeparator1";
        _ToolStripSeparator1.Size = new Size(6, 29);
        // 
        // ToolStripLabel1
        // 
        _toolStripLabel1.DisplayStyle = ToolStripItemDisplayStyle.Text;
        _toolStripLabel1.Name = "_toolStripLabel1";
        _toolStripLabel1.Padding = new Padding(2, 0, 0, 0);
        _toolStripLabel1.Size = new Size(55, 26);
        _toolStripLabel1.Text = "Looking:";
        // 
        // nESWview
        // 
        _nESWview.AutoSize = false;
        _nESWview.DropDownWidth = 20;
        _nESWview.Font = new Font("Segoe UI", 12.0f);
        _nESWview.Items.AddRange(new object[] { "North", "East", "South", "West" });
        _nESWview.Name = "_nESWview";
        _nESWview.Size = new Size(70, 29);
        _nESWview.Text = "South";
        _nESWview.ToolTipText = "View Direction";
        _nESWview.SelectedIndexChanged += new EventHandler(nESWview_SelectedIndexChanged);
        _nESWview.KeyPress += new KeyPressEventHandler(nESWview_KeyPress);
        _nESWview.Click += new EventHandler(nESWview_Click);
        // 
        // lookLeft
        // 
        _lookLeft.DisplayStyle = ToolStripItemDisplayStyle.Image;
        _lookLeft.Image = (Image)resources.GetObject("_lookLeft.Image");
        _lookLeft.ImageScaling = ToolStripItemImageScaling.None;
        _lookLeft.ImageTransparentColor = Color.Magenta;
        _lookLeft.Name = "_lookLeft";
        _lookLeft.Size = new Size(23, 26);
        _lookLeft.Text = "ToolStripButton1";
        _lookLeft.ToolTipText = "Look Left";
        _lookLeft.Click += new EventHandler(lookLeft_Click);
        // 
        // lookRight
        // 
        _lookRight.DisplayStyle = ToolStripItemDisplayStyle.Image;
        _lookRight.Image = (Image)resources.GetObject("_lookRight.Image");
        _lookRight.ImageScaling = ToolStripItemImageScaling.None;
        _lookRight.ImageTransparentColor = Color.Magenta;
        _lookRight.Name = "_lookRight";
        _lookRight.Size = new Size(23, 26);
        _lookRight.Text = "ToolStripButton2";
        _lookRight.ToolTipText = "Look Right";
        _lookRight.Click += new EventHandler(lookRight_Click);
        // 
        // ToolStripSeparator2
        // 
        _ToolStripSeparator2.Name = "_ToolStripSeparator2";
        _ToolStripSeparator2.Size = new Size(6, 29);
        // 
        // ToolStripLabel2
        // 
        _ToolStripLabel2.Name = "_ToolStripLabel2";
        _ToolStripLabel2.Size = new Size(79, 26);
        _ToolStripLabel2.Text = "Field Of View:";
        // 
        // cbFOV
        // 
        _cbFOV.AutoSize = false;
        _cbFOV.DropDownWidth = 70;
        _cbFOV.Font = new Font("Segoe UI", 12.0f);
        _cbFOV.Items.AddRange(new object[] { "40", "80", "120", "180", "240" });
        _cbFOV.Name = "_cbFOV";
        _cbFOV.Size = new Size(70, 29);
        _cbFOV.Text = "240";
        _cbFOV.ToolTipText = "Field of view in degrees";
        _cbFOV.SelectedIndexChanged += new EventHandler(cbFOV_SelectedIndexChanged);
        _cbFOV.KeyPress += new KeyPressEventHandler(cbFOV_KeyPress);
        _cbFOV.Click += new EventHandler(cbFOV_Click);
        // 
        // ToolStripSeparator4
        // 
        _ToolStripSeparator4.Name = "_ToolStripSeparator4";
        _ToolStripSeparator4.Size = new Size(6, 29);
        // 
        // btnFindObject
        // 
        _btnFindObject.DisplayStyle = ToolStripItemDisplayStyle.Text;
        _btnFindObject.Image = (Image)resources.GetObject("_btnFindObject.Image");
        _btnFindObject.ImageTransparentColor = Color.Magenta;
        _btnFindObject.Name = "_btnFindObject";
        _btnFindObject.Padding = new Padding(2, 0, 2, 0);
        _btnFindObject.Size = new Size(76, 26);
        _btnFindObject.Text = "Find Object";
        _btnFindObject.Click += new EventHandler(btnFindObject_Click_1);
        // 
        // ToolStripDropDownButton3
        // 
        _ToolStripDropDownButton3.DisplayStyle = ToolStripItemDisplayStyle.Text;
        _ToolStripDropDownButton3.DropDownItems.AddRange(new ToolStripItem[] { _ResetViewToolStripMenuItem });
        _ToolStripDropDownButton3.Image = (Image)resources.GetObject("_ToolStripDropDownButton3.Image");
        _ToolStripDropDownButton3.ImageTransparentColor = Color.Magenta;
        _ToolStripDropDownButton3.Name = "_ToolStripDropDownButton3";
        _ToolStripDropDownButton3.Size = new Size(76, 26);
        _ToolStripDropDownButton3.Text = "Reset View";
        // 
        // ResetViewToolStripMenuItem
        // 
        _ResetViewToolStripMenuItem.Name = "_ResetViewToolStripMenuItem";
        _ResetViewToolStripMenuItem.Size = new Size(154, 22);
        _ResetViewToolStripMenuItem.Text = "To startup view";
        _ResetViewToolStripMenuItem.Click += new EventHandler(ResetViewToolStripMenuItem_Click);
        // 
        // menuDisplayObjects
        // 
        _menuDisplayObjects.DisplayStyle = ToolStripItemDisplayStyle.Text;
        _menuDisplayObjects.DropDownItems.AddRange(new ToolStripItem[] { _menuDisplayStars, _menuDisplayStarNames, _menuDisplayG2VStars, _menuDisplaySkyScanAlignStars, _ToolStripSeparator5, _menuDisplayConstNames, _menuDisplayConstBorder, _menuDisplayConstShape, _ToolStripSeparator6, _menuDisplayAltAzGrid, _menuDisplayRADecGrid, _menuDisplayCelestialEquator, _menuDisplayEcliptic, _menuDisplayCelestialPoles, _ToolStripSeparator8, _menuDisplayMessier, _menuDisplayCaldwell, _menuDisplayNGC, _menuDisplayNGCBest, _menuDisplayMyObjects, _menuDisplayQuasars, _chkDisplaySizeMagDSO, _ToolStripSeparator10, _menuDisplaySun, _menuDisplayMoon, _menuDisplayPlanets, _ToolStripSeparator12, _chkDisplayObjectImage, _chkDisplayASCOMScopeStatus, _ToolStripSeparator13, _chkDisplayBlackOnWhite });
        _menuDisplayObjects.Image = (Image)resources.GetObject("_menuDisplayObjects.Image");
        _menuDisplayObjects.ImageTransparentColor = Color.Magenta;
        _menuDisplayObjects.Name = "_menuDisplayObjects";
        _menuDisplayObjects.Size = new Size(58, 26);
        _menuDisplayObjects.Text = "Display";
        _menuDisplayObjects.Click += new EventHandler(menuDisplayObjects_Click);
        // 
        // menuDisplayStars
        // 
        _menuDisplayStars.Checked = true;
        _menuDisplayStars.CheckOnClick = true;
        _menuDisplayStars.CheckState = CheckState.Checked;
        _menuDisplayStars.Name = "_menuDisplayStars";
        _menuDisplayStars.Size = new Size(248, 22);
        _menuDisplayStars.Text = "Stars";
        _menuDisplayStars.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // menuDisplayStarNames
        // 
        _menuDisplayStarNames.Checked = true;
        _menuDisplayStarNames.CheckOnClick = true;
        _menuDisplayStarNames.CheckState = CheckState.Checked;
        _menuDisplayStarNames.Name = "_menuDisplayStarNames";
        _menuDisplayStarNames.Size = new Size(248, 22);
        _menuDisplayStarNames.Text = "Star Names";
        _menuDisplayStarNames.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // menuDisplayG2VStars
        // 
        _menuDisplayG2VStars.CheckOnClick = true;
        _menuDisplayG2VStars.Name = "_menuDisplayG2VStars";
        _menuDisplayG2VStars.Size = new Size(248, 22);
        _menuDisplayG2VStars.Text = "G2V Stars";
        _menuDisplayG2VStars.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // menuDisplaySkyScanAlignStars
        // 
        _menuDisplaySkyScanAlignStars.CheckOnClick = true;
        _menuDisplaySkyScanAlignStars.Name = "_menuDisplaySkyScanAlignStars";
        _menuDisplaySkyScanAlignStars.Size = new Size(248, 22);
        _menuDisplaySkyScanAlignStars.Text = "SkyScan Align Stars";
        _menuDisplaySkyScanAlignStars.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // ToolStripSeparator5
        // 
        _ToolStripSeparator5.Name = "_ToolStripSeparator5";
        _ToolStripSeparator5.Size = new Size(245, 6);
        // 
        // menuDisplayConstNames
        // 
        _menuDisplayConstNames.Checked = true;
        _menuDisplayConstNames.CheckOnClick = true;
        _menuDisplayConstNames.CheckState = CheckState.Checked;
        _menuDisplayConstNames.Name = "_menuDisplayConstNames";
        _menuDisplayConstNames.Size = new Size(248, 22);
        _menuDisplayConstNames.Text = "Constellation Names";
        _menuDisplayConstNames.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // menuDisplayConstBorder
        // 
        _menuDisplayConstBorder.CheckOnClick = true;
        _menuDisplayConstBorder.Name = "_menuDisplayConstBorder";
        _menuDisplayConstBorder.Size = new Size(248, 22);
        _menuDisplayConstBorder.Text = "Constellation Border";
        _menuDisplayConstBorder.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // menuDisplayConstShape
        // 
        _menuDisplayConstShape.Checked = true;
        _menuDisplayConstShape.CheckOnClick = true;
        _menuDisplayConstShape.CheckState = CheckState.Checked;
        _menuDisplayConstShape.Name = "_menuDisplayConstShape";
        _menuDisplayConstShape.Size = new Size(248, 22);
        _menuDisplayConstShape.Text = "Constellation Shape";
        _menuDisplayConstShape.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // ToolStripSeparator6
        // 
        _ToolStripSeparator6.Name = "_ToolStripSeparator6";
        _ToolStripSeparator6.Size = new Size(245, 6);
        // 
        // menuDisplayAltAzGrid
        // 
        _menuDisplayAltAzGrid.Checked = true;
        _menuDisplayAltAzGrid.CheckOnClick = true;
        _menuDisplayAltAzGrid.CheckState = CheckState.Checked;
        _menuDisplayAltAzGrid.Name = "_menuDisplayAltAzGrid";
        _menuDisplayAltAzGrid.Size = new Size(248, 22);
        _menuDisplayAltAzGrid.Text = "Altitude && Azimuth Grid";
        _menuDisplayAltAzGrid.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // menuDisplayRADecGrid
        // 
        _menuDisplayRADecGrid.CheckOnClick = true;
        _menuDisplayRADecGrid.Name = "_menuDisplayRADecGrid";
        _menuDisplayRADecGrid.Size = new Size(248, 22);
        _menuDisplayRADecGrid.Text = "RA and Dec Grid";
        _menuDisplayRADecGrid.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // menuDisplayCelestialEquator
        // 
        _menuDisplayCelestialEquator.CheckOnClick = true;
        _menuDisplayCelestialEquator.Name = "_menuDisplayCelestialEquator";
        _menuDisplayCelestialEquator.Size = new Size(248, 22);
        _menuDisplayCelestialEquator.Text = "Celestial Equator (0 Dec)";
        _menuDisplayCelestialEquator.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // menuDisplayEcliptic
        // 
        _menuDisplayEcliptic.CheckOnClick = true;
        _menuDisplayEcliptic.Name = "_menuDisplayEcliptic";
        _menuDisplayEcliptic.Size = new Size(248, 22);
        _menuDisplayEcliptic.Text = "Ecliptic";
        _menuDisplayEcliptic.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // menuDisplayCelestialPoles
        // 
        _menuDisplayCelestialPoles.CheckOnClick = true;
        _menuDisplayCelestialPoles.Name = "_menuDisplayCelestialPoles";
        _menuDisplayCelestialPoles.Size = new Size(248, 22);
        _menuDisplayCelestialPoles.Text = "Celestial Poles";
        _menuDisplayCelestialPoles.Click += new EventHandler(_menuDisplayCelestialPoles_Click);
        // 
        // ToolStripSeparator8
        // 
        _ToolStripSeparator8.Name = "_ToolStripSeparator8";
        _ToolStripSeparator8.Size = new Size(245, 6);
        // 
        // menuDisplayMessier
        // 
        _menuDisplayMessier.Checked = true;
        _menuDisplayMessier.CheckOnClick = true;
        _menuDisplayMessier.CheckState = CheckState.Checked;
        _menuDisplayMessier.Name = "_menuDisplayMessier";
        _menuDisplayMessier.Size = new Size(248, 22);
        _menuDisplayMessier.Text = "Messier";
        _menuDisplayMessier.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // menuDisplayCaldwell
        // 
        _menuDisplayCaldwell.CheckOnClick = true;
        _menuDisplayCaldwell.Name = "_menuDisplayCaldwell";
        _menuDisplayCaldwell.Size = new Size(248, 22);
        _menuDisplayCaldwell.Text = "Caldwell";
        _menuDisplayCaldwell.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // menuDisplayNGC
        // 
        _menuDisplayNGC.CheckOnClick = true;
        _menuDisplayNGC.Name = "_menuDisplayNGC";
        _menuDisplayNGC.Size = new Size(248, 22);
        _menuDisplayNGC.Text = "NGC/IC";
        _menuDisplayNGC.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // menuDisplayNGCBest
        // 
        _menuDisplayNGCBest.CheckOnClick = true;
        _menuDisplayNGCBest.Name = "_menuDisplayNGCBest";
        _menuDisplayNGCBest.Size = new Size(248, 22);
        _menuDisplayNGCBest.Text = "NGC Best";
        _menuDisplayNGCBest.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // menuDisplayMyObjects
        // 
        _menuDisplayMyObjects.CheckOnClick = true;
        _menuDisplayMyObjects.Name = "_menuDisplayMyObjects";
        _menuDisplayMyObjects.Size = new Size(248, 22);
        _menuDisplayMyObjects.Text = "Observation list objects";
        _menuDisplayMyObjects.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // menuDisplayQuasars
        // 
        _menuDisplayQuasars.CheckOnClick = true;
        _menuDisplayQuasars.Name = "_menuDisplayQuasars";
        _menuDisplayQuasars.Size = new Size(248, 22);
        _menuDisplayQuasars.Text = "Quasars";
        _menuDisplayQuasars.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // chkDisplaySizeMagDSO
        // 
        _chkDisplaySizeMagDSO.CheckOnClick = true;
        _chkDisplaySizeMagDSO.Name = "_chkDisplaySizeMagDSO";
        _chkDisplaySizeMagDSO.Size = new Size(248, 22);
        _chkDisplaySizeMagDSO.Text = "Show size and mag next to DSO's";
        _chkDisplaySizeMagDSO.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // ToolStripSeparator10
        // 
        _ToolStripSeparator10.Name = "_ToolStripSeparator10";
        _ToolStripSeparator10.Size = new Size(245, 6);
        // 
        // menuDisplaySun
        // 
        _menuDisplaySun.CheckOnClick = true;
        _menuDisplaySun.Name = "_menuDisplaySun";
        _menuDisplaySun.Size = new Size(248, 22);
        _menuDisplaySun.Text = "Sun";
        _menuDisplaySun.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // menuDisplayMoon
        // 
        _menuDisplayMoon.Checked = true;
        _menuDisplayMoon.CheckOnClick = true;
        _menuDisplayMoon.Name = "_menuDisplayMoon";
        _menuDisplayMoon.Size = new Size(248, 22);
        _menuDisplayMoon.Text = "Moon";
        _menuDisplayMoon.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // menuDisplayPlanets
        // 
        _menuDisplayPlanets.Checked = true;
        _menuDisplayPlanets.CheckOnClick = true;
        _menuDisplayPlanets.Name = "_menuDisplayPlanets";
        _menuDisplayPlanets.Size = new Size(248, 22);
        _menuDisplayPlanets.Text = "Planets";
        _menuDisplayPlanets.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // ToolStripSeparator12
        // 
        _ToolStripSeparator12.Name = "_ToolStripSeparator12";
        _ToolStripSeparator12.Size = new Size(245, 6);
        // 
        // chkDisplayObjectImage
        // 
        _chkDisplayObjectImage.Checked = true;
        _chkDisplayObjectImage.CheckOnClick = true;
        _chkDisplayObjectImage.CheckState = CheckState.Checked;
        _chkDisplayObjectImage.Name = "_chkDisplayObjectImage";
        _chkDisplayObjectImage.Size = new Size(248, 22);
        _chkDisplayObjectImage.Text = "DSO image window";
        _chkDisplayObjectImage.Click += new EventHandler(menuDisplayStars_Click);
        // 
        // chkDisplayASCOMScopeStatus
        // 
        _chkDisplayASCOMScopeStatus.CheckOnClick = true;
        _chkDisplayASCOMScopeStatus.DisplayStyle = ToolStripItemDisplayStyle.Text;
        _chkDisplayASCOMScopeStatus.Name = "_chkDisplayASCOMScopeStatus";
        _chkDisplayASCOMScopeStatus.Size = new Size(248, 22);
        _chkDisplayASCOMScopeStatus.Text = "ASCOM scope status window";
        _chkDisplayASCOMScopeStatus.CheckStateChanged += new EventHandler(chkDisplayASCOMScopeStatus_CheckStateChanged);
        _chkDisplayASCOMScopeStatus.Click += new EventHandler(chkDisplayASCOMScopeStatus_Click);
        // 
        // ToolStripSeparator13
        // 
        _ToolStripSeparator13.Name = "_ToolStripSeparator13";
        _ToolStripSeparator13.Size = new Size(245, 6);
        // 
        // chkDisplayBlackOnWhite
        // 
        _chkDisplayBlackOnWhite.CheckOnClick = true;
        _chkDisplayBlackOnWhite.Name = "_chkDisplayBlackOnWhite";
        _chkDisplayBlackOnWhite.Size = new Size(248, 22);
        _chkDisplayBlackOnWhite.Text = "Black on white";
        _chkDisplayBlackOnWhite.CheckStateChanged += new EventHandler(chkDisplayBlackOnWhite_CheckStateChanged);
        // 
        // ToolStripDropDownButton2
        // 
        _ToolStripDropDownButton2.DisplayStyle = ToolStripItemDisplayStyle.Text;
        _ToolStripDropDownButton2.DropDownItems.AddRange(new ToolStripItem[] { _NGCFilterToolStripMenuItem, _NGCBestToolStripMenuItem, _UCAC4ToolStripMenuItem });
        _ToolStripDropDownButton2.Image = (Image)resources.GetObject("_ToolStripDropDownButton2.Image");
        _ToolStripDropDownButton2.ImageTransparentColor = Color.Magenta;
        _ToolStripDropDownButton2.Name = "_ToolStripDropDownButton2";
        _ToolStripDropDownButton2.Size = new Size(92, 26);
        _ToolStripDropDownButton2.Text = "Display Filters";
        // 
        // NGCFilterToolStripMenuItem
        // 
        _NGCFilterToolStripMenuItem.Name = "_NGCFilterToolStripMenuItem";
        _NGCFilterToolStripMenuItem.Size = new Size(139, 22);
        _NGCFilterToolStripMenuItem.Text = "NGC/IC";
        _NGCFilterToolStripMenuItem.Click += new EventHandler(NGCFilterToolStripMenuItem_Click);
        // 
        // NGCBestToolStripMenuItem
        // 
        _NGCBestToolStripMenuItem.Name = "_NGCBestToolStripMenuItem";
        _NGCBestToolStripMenuItem.Size = new Size(139, 22);
        _NGCBestToolStripMenuItem.Text = "NGC Best";
        _NGCBestToolStripMenuItem.Click += new EventHandler(NGCBestToolStripMenuItem_Click);
        // 
        // UCAC4ToolStripMenuItem
        // 
        _UCAC4ToolStripMenuItem.Name = "_UCAC4ToolStripMenuItem";
        _UCAC4ToolStripMenuItem.Size = new Size(139, 22);
        _UCAC4ToolStripMenuItem.Text = "UCAC4 stars";
        _UCAC4ToolStripMenuItem.Click += new EventHandler(UCAC4ToolStripMenuItem_Click);
        // 
        // txtAltAz
        // 
        _txtAltAz.BackColor = SystemColors.Control;
        _txtAltAz.BorderStyle = BorderStyle.FixedSingle;
        _txtAltAz.Font = new Font("Microsoft Sans Serif", 12.0f);
        _txtAltAz.ForeColor = SystemColors.WindowText;
        _txtAltAz.Location = new Point(6, 15);
        _txtAltAz.Name = "_txtAltAz";
        _txtAltAz.ReadOnly = true;
        _txtAltAz.Size = new Size(80, 26);
        _txtAltAz.TabIndex = 8;
        _txtAltAz.TabStop = false;
        // 
        // txtRADec
        // 
        _txtRADec.BackColor = SystemColors.Control;
        _txtRADec.BorderStyle = BorderStyle.FixedSingle;
        _txtRADec.Font = new Font("Microsoft Sans Serif", 12.0f);
        _txtRADec.ForeColor = SystemColors.WindowText;
        _txtRADec.Location = new Point(92, 15);
        _txtRADec.Name = "_txtRADec";
        _txtRADec.ReadOnly = true;
        _txtRADec.Size = new Size(109, 26);
        _txtRADec.TabIndex = 6;
        _txtRADec.TabStop = false;
        // 
        // toolStripBtns
        // 
        _toolStripBtns.GripStyle = ToolStripGripStyle.Hidden;
        _toolStripBtns.Items.AddRange(new ToolStripItem[] { _showStars, _showStarNames, _showConstBorder, _showConstShape, _showAltAzGrid, _showRADecGrid, _btnShowEcliptic, _toolStripSeparator7, _btnShowMessier, _btnShowCaldwell, _btnShowNGC, _btnShowNGCBest, _btnShowMyObjects, _btnShowDeepSkyOnly, _toolStripSeparator9, _btnShowSun, _showPlanets, _btnShowMoon, _ToolStripSeparator15, _btnBlackOnWhite, _toolStripSeparatorScopeControls, _btnConnectScope, _btnSlewScope, btnGotoSelectedObject, btnSlewToRAdec, _btnSyncScope });
        _toolStripBtns.Location = new Point(0, 29);
        _toolStripBtns.Name = "_toolStripBtns";
        _toolStripBtns.Padding = new Padding(0, 0, 2, 0);
        _toolStripBtns.Size = new Size(1078, 35);
        _toolStripBtns.TabIndex = 95;
        // 
        // showStars
        // 
        _showStars.Checked = true;
        _showStars.CheckOnClick = true;
        _showStars.CheckState = CheckState.Checked;
        _showStars.DisplayStyle = ToolStripItemDisplayStyle.Image;
        _showStars.Image = (Image)resources.GetObject("_showStars.Image");
        _showStars.ImageScaling = ToolStripItemImageScaling.None;
        _showStars.ImageTransparentColor = Color.Magenta;
        _showStars.Name = "_showStars";
        _showStars.Padding = new Padding(2, 0, 2, 0);
        _showStars.Size = new Size(32, 32);
        _showStars.ToolTipText = "Show Stars";
        _showStars.Click += new EventHandler(showRADec_Click);
        // 
        // showStarNames
        // 
        _showStarNames.Checked = true;
        _showStarNames.CheckOnClick = true;
        _showStarNames.CheckState = CheckState.Checked;
        _showStarNames.DisplayStyle = ToolStripItemDisplayStyle.Image;
        _showStarNames.Image = (Image)resources.GetObject("_showStarNames.Image");
        _showStarNames.ImageScaling = ToolStripItemImageScaling.None;
        _showStarNames.ImageTransparentColor = Color.Magenta;
        _showStarNames.Name = "_showStarNames";
        _showStarNames.Padding = new Padding(2, 0, 2, 0);
        _showStarNames.Size = new Size(32, 32);
        _showStarNames.ToolTipText = "Show Star Names";
        _showStarNames.Click += new EventHandler(showRADec_Click);
        // 
        // showConstBorder
        // 
        _showConstBorder.CheckOnClick = true;
        _showConstBorder.DisplayStyle = ToolStripItemDisplayStyle.Image;
        _showConstBorder.Image = (Image)resources.GetObject("_showConstBorder.Image");
        _showConstBorder.ImageScaling = ToolStripItemImageScaling.None;
        _showConstBorder.ImageTransparentColor = Color.Magenta;
        _showConstBorder.Name = "_showConstBorder";
        _showConstBorder.Padding = new Padding(2, 0, 2, 0);
        _showConstBorder.Size = new Size(32, 32);
        _showConstBorder.Text = "ToolStripButton1";
        _showConstBorder.ToolTipText = "Show constellation border";
        _showConstBorder.Click += new EventHandler(showRADec_Click);
        // 
        // showConstShape
        // 
        _showConstShape.Checked = true;
        _showConstShape.CheckOnClick = true;
        _showConstShape.CheckState = CheckState.Checked;
        _showConstShape.DisplayStyle = ToolStripItemDisplayStyle.Image;
        _showConstShape.Image = (Image)resources.GetObject("_showConstShape.Image");
        _showConstShape.ImageScaling = ToolStripItemImageScaling.None;
        _showConstShape.ImageTransparentColor = Color.Magenta;
        _showConstShape.Name = "_showConstShape";
        _showConstShape.Padding = new Padding(2, 0, 2, 0);
        _showConstShape.Size = new Size(32, 32);
        _showConstShape.Text = "ToolStripButton1";
        _showConstShape.ToolTipText = "Show constellation shape";
        _showConstShape.Click += new EventHandler(showRADec_Click);
        // 
        // showAltAzGrid
        // 
        _showAltAzGrid.Checked = true;
        _showAltAzGrid.CheckOnClick = true;
        _showAltAzGrid.CheckState = CheckState.Checked;
        _showAltAzGrid.DisplayStyle = ToolStripItemDisplayStyle.Image;
        _showAltAzGrid.Image = (Image)resources.GetObject("_showAltAzGrid.Image");
        _showAltAzGrid.ImageScaling = ToolStripItemImageScaling.None;
        _showAltAzGrid.ImageTransparentColor = Color.Magenta;
        _showAltAzGrid.Name = "_showAltAzGrid";
        _showAltAzGrid.Padding = new Padding(2, 0, 2, 0);
        _showAltAzGrid.Size = new Size(32, 32);
        _showAltAzGrid.Tag = "";
        _showAltAzGrid.ToolTipText = "Show Alt/Az grid";
        _showAltAzGrid.Click += new EventHandler(showRADec_Click);
        // 
        // showRADecGrid
        // 
        _showRADecGrid.CheckOnClick = true;
        _showRADecGrid.DisplayStyle = ToolStripItemDisplayStyle.Image;
        _showRADecGrid.Image = (Image)resources.GetObject("_showRADecGrid.Image");
        _showRADecGrid.ImageScaling = ToolStripItemImageScaling.None;
        _showRADecGrid.ImageTransparentColor = Color.Magenta;
        _showRADecGrid.Name = "_showRADecGrid";
        _showRADecGrid.Padding = new Padding(2, 0, 2, 0);
        _showRADecGrid.Size = new Size(32, 32);
        _showRADecGrid.ToolTipText = "Show RA / Dec Grid";
        _showRADecGrid.Click += new EventHandler(showRADec_Click);
        // 
        // btnShowEcliptic
        // 
        _btnShowEcliptic.AutoSize = false;
        _btnShowEcliptic.CheckOnClick = true;
        _btnShowEcliptic.DisplayStyle = ToolStripItemDisplayStyle.Image;
        _btnShowEcliptic.Image = (Image)resources.GetObject("_btnShowEcliptic.Image");
        _btnShowEcliptic.ImageScaling = ToolStripItemImageScaling.None;
        _btnShowEcliptic.ImageTransparentColor = Color.Magenta;
        _btnShowEcliptic.Name = "_btnShowEcliptic";
        _btnShowEcliptic.Size = new Size(32, 32);
        _btnShowEcliptic.ToolTipText = "Show Ecliptic";
        _btnShowEcliptic.Click += new EventHandler(showRADec_Click);
        // 
        // ToolStripSeparator7
        // 
        _toolStripSeparator7.Name = "_toolStripSeparator7";
        _toolStripSeparator7.Size = new Size(6, 35);
        // 
        // btnShowMessier
        // 
        _btnShowMessier.Checked = true;
        _btnShowMessier.CheckOnClick = true;
        _btnShowMessier.CheckState = CheckState.Checked;
        _btnShowMessier.DisplayStyle = ToolStripItemDisplayStyle.Text;
        _btnShowMessier.Image = (Image)resources.GetObject("_btnShowMessier.Image");
        _btnShowMessier.ImageScaling = ToolStripItemImageScaling.None;
        _btnShowMessier.ImageTransparentColor = Color.Magenta;
        _btnShowMessier.Margin = new Padding(1, 1, 1, 2);
        _btnShowMessier.Name = "_btnShowMessier";
        _btnShowMessier.Padding = new Padding(2, 0, 2, 0);
        _btnShowMessier.Size = new Size(55, 32);
        _btnShowMessier.Text = "Messier";
        _btnShowMessier.ToolTipText = "Show Messier";
        _btnShowMessier.Click += new EventHandler(showRADec_Click);
        _btnShowMessier.Paint += new PaintEventHandler(menubutton_Paint);
        // 
        // btnShowCaldwell
        // 
        _btnShowCaldwell.CheckOnClick = true;
        _btnShowCaldwell.DisplayStyle = ToolStripItemDisplayStyle.Text;
        _btnShowCaldwell.Image = (Image)resources.GetObject("_btnShowCaldwell.Image");
        _btnShowCaldwell.ImageTransparentColor = Color.Magenta;
        _btnShowCaldwell.Margin = new Padding(1, 1, 1, 2);
        _btnShowCaldwell.Name = "_btnShowCaldwell";
        _btnShowCaldwell.Padding = new Padding(2, 0, 2, 0);
        _btnShowCaldwell.Size = new Size(60, 32);
        _btnShowCaldwell.Text = "Caldwell";
        _btnShowCaldwell.ToolTipText = "Show Caldwell";
        _btnShowCaldwell.Click += new EventHandler(showRADec_Click);
        _btnShowCaldwell.Paint += new PaintEventHandler(menubutton_Paint);
        // 
        // btnShowNGC
        // 
        _btnShowNGC.CheckOnClick = true;
        _btnShowNGC.DisplayStyle = ToolStripItemDisplayStyle.Text;
        _btnShowNGC.Image = (Image)resources.GetObject("_btnShowNGC.Image");
        _btnShowNGC.ImageTransparentColor = Color.Magenta;
        _btnShowNGC.Margin = new Padding(1, 1, 1, 2);
        _btnShowNGC.Name = "_btnShowNGC";
        _btnShowNGC.Padding = new Padding(2, 0, 2, 0);
        _btnShowNGC.Size = new Size(56, 32);
        _btnShowNGC.Text = "NGC/IC";
        _btnShowNGC.ToolTipText = "Show NGC and IC";
        _btnShowNGC.Click += new EventHandler(showRADec_Click);
        _btnShowNGC.Paint += new PaintEventHandler(menubutton_Paint);
        // 
        // btnShowNGCBest
        // 
        _btnShowNGCBest.CheckOnClick = true;
        _btnShowNGCBest.DisplayStyle = ToolStripItemDisplayStyle.Text;
        _btnShowNGCBest.Image = (Image)resources.GetObject("_btnShowNGCBest.Image");
        _btnShowNGCBest.ImageTransparentColor = Color.Magenta;
        _btnShowNGCBest.Margin = new Padding(1, 1, 1, 2);
        _btnShowNGCBest.Name = "_btnShowNGCBest";
        _btnShowNGCBest.Padding = new Padding(2, 0, 2, 0);
        _btnShowNGCBest.Size = new Size(65, 32);
        _btnShowNGCBest.Text = "NGC Best";
        _btnShowNGCBest.ToolTipText = "Show NGC Best";
        _btnShowNGCBest.Click += new EventHandler(showRADec_Click);
        _btnShowNGCBest.Paint += new PaintEventHandler(menubutton_Paint);
        // 
        // btnShowMyObjects
        // 
        _btnShowMyObjects.CheckOnClick = true;
        _btnShowMyObjects.DisplayStyle = ToolStripItemDisplayStyle.Text;
        _btnShowMyObjects.Image = (Image)resources.GetObject("_btnShowMyObjects.Image");
        _btnShowMyObjects.ImageTransparentColor = Color.Magenta;
        _btnShowMyObjects.Margin = new Padding(1, 1, 1, 2);
        _btnShowMyObjects.Name = "_btnShowMyObjects";
        _btnShowMyObjects.Padding = new Padding(2, 0, 2, 0);
        _btnShowMyObjects.Size = new Size(57, 32);
        _btnShowMyObjects.Text = "Obs List";
        _btnShowMyObjects.ToolTipText = "Show observation list object";
        _btnShowMyObjects.Click += new EventHandler(showRADec_Click);
        _btnShowMyObjects.Paint += new PaintEventHandler(menubutton_Paint);
        // 
        // btnShowDeepSkyOnly
        // 
        _btnShowDeepSkyOnly.CheckOnClick = true;
        _btnShowDeepSkyOnly.DisplayStyle = ToolStripItemDisplayStyle.Text;
        _btnShowDeepSkyOnly.Image = (Image)resources.GetObject("_btnShowDeepSkyOnly.Image");
        _btnShowDeepSkyOnly.ImageTransparentColor = Color.Magenta;
        _btnShowDeepSkyOnly.Margin = new Padding(1, 1, 1, 2);
        _btnShowDeepSkyOnly.Name = "_btnShowDeepSkyOnly";
        _btnShowDeepSkyOnly.Padding = new Padding(2, 0, 2, 0);
        _btnShowDeepSkyOnly.Size = new Size(94, 32);
        _btnShowDeepSkyOnly.Text = "DSO / Std View";
        _btnShowDeepSkyOnly.ToolTipText = "Switch between Deep Sky Objects and standard view";
        _btnShowDeepSkyOnly.Click += new EventHandler(btnShowDeepSkyOnly_Click_1);
        _btnShowDeepSkyOnly.Paint += new PaintEventHandler(menubutton_Paint);
        // 
        // toolStripSeparator9
        // 
        _toolStripSeparator9.Name = "_toolStripSeparator9";
        _toolStripSeparator9.Size = new Size(6, 35);
        // 
        // btnShowSun
        // 
        _btnShowSun.AutoSize = false;
        _btnShowSun.CheckOnClick = true;
        _btnShowSun.DisplayStyle = ToolStripItemDisplayStyle.Image;
        _btnShowSun.Image = (Image)resources.GetObject("_btnShowSun.Image");
        _btnShowSun.ImageScaling = ToolStripItemImageScaling.None;
        _btnShowSun.ImageTransparentColor = Color.Magenta;
        _btnShowSun.Name = "_btnShowSun";
        _btnShowSun.Size = new Size(32, 32);
        _btnShowSun.Text = "Show Sun";
        _btnShowSun.Click += new EventHandler(showRADec_Click);
        // 
        // showPlanets
        // 
        _showPlanets.AutoSize = false;
        _showPlanets.Checked = true;
        _showPlanets.CheckOnClick = true;
        _showPlanets.CheckState = CheckState.Checked;
        _showPlanets.DisplayStyle = ToolStripItemDisplayStyle.Image;
        _showPlanets.Image = (Image)resources.GetObject("_showPlanets.Image");
        _showPlanets.ImageScaling = ToolStripItemImageScaling.None;
        _showPlanets.ImageTransparentColor = Color.Magenta;
        _showPlanets.Name = "_showPlanets";
        _showPlanets.Size = new Size(32, 32);
        _showPlanets.Text = "Show Planets";
        _showPlanets.ToolTipText = "Show planets";
        _showPlanets.Click += new EventHandler(showRADec_Click);
        // 
        // btnShowMoon
        // 
        _btnShowMoon.AutoSize = false;
        _btnShowMoon.Checked = true;
        _btnShowMoon.CheckOnClick = true;
        _btnShowMoon.CheckState = CheckState.Checked;
        _btnShowMoon.DisplayStyle = ToolStripItemDisplayStyle.Image;
        _btnShowMoon.Image = (Image)resources.GetObject("_btnShowMoon.Image");
        _btnShowMoon.ImageScaling = ToolStripItemImageScaling.None;
        _btnShowMoon.ImageTransparentColor = Color.Magenta;
        _btnShowMoon.Name = "_btnShowMoon";
        _btnShowMoon.Size = new Size(32, 32);
        _btnShowMoon.Text = "Show Moon";
        _btnShowMoon.ToolTipText = "Show Moon";
        _btnShowMoon.Click += new EventHandler(showRADec_Click);
        // 
        // ToolStripSeparator15
        // 
        _ToolStripSeparator15.Name = "_ToolStripSeparator15";
        _ToolStripSeparator15.Size = new Size(6, 35);
        // 
        // btnBlackOnWhite
        // 
        _btnBlackOnWhite.AutoSize = false;
        _btnBlackOnWhite.CheckOnClick = true;
        _btnBlackOnWhite.DisplayStyle = ToolStripItemDisplayStyle.Image;
        _btnBlackOnWhite.Image = (Image)resources.GetObject("_btnBlackOnWhite.Image");
        _btnBlackOnWhite.ImageScaling = ToolStripItemImageScaling.None;
        _btnBlackOnWhite.ImageTransparentColor = Color.Magenta;
        _btnBlackOnWhite.Name = "_btnBlackOnWhite";
        _btnBlackOnWhite.Size = new Size(32, 32);
        _btnBlackOnWhite.ToolTipText = "Black on white chart";
        _btnBlackOnWhite.Click += new EventHandler(btnBlackOnWhite_Click);
        // 
        // toolStripSeparatorScopeControls
        // 
        _toolStripSeparatorScopeControls.AutoSize = false;
        _toolStripSeparatorScopeControls.Name = "_toolStripSeparatorScopeControls";
        _toolStripSeparatorScopeControls.Size = new Size(6, 35);
        // 
        // btnConnectScope
        // 
        _btnConnectScope.AutoSize = false;
        _btnConnectScope.DisplayStyle = ToolStripItemDisplayStyle.Image;
        _btnConnectScope.Image = (Image)resources.GetObject("_btnConnectScope.Image");
        _btnConnectScope.ImageScaling = ToolStripItemImageScaling.None;
        _btnConnectScope.ImageTransparentColor = Color.Magenta;
        _btnConnectScope.Name = "_btnConnectScope";
        _btnConnectScope.Size = new Size(32, 32);
        _btnConnectScope.ToolTipText = "Scope connection (ASCOM)";
        _btnConnectScope.Click += new EventHandler(btnConnectScope_Click);
        // 
        // btnSlewScope
        // 
        _btnSlewScope.AutoSize = false;
        _btnSlewScope.DisplayStyle = ToolStripItemDisplayStyle.Image;
        _btnSlewScope.Image = (Image)resources.GetObject("_btnSlewScope.Image");
        _btnSlewScope.ImageScaling = ToolStripItemImageScaling.None;
        _btnSlewScope.ImageTransparentColor = Color.Magenta;
        _btnSlewScope.Name = "_btnSlewScope";
        _btnSlewScope.Size = new Size(32, 32);
        _btnSlewScope.Text = "ToolStripButton2";
        _btnSlewScope.ToolTipText = "Slew to last selected object";
        _btnSlewScope.Click += new EventHandler(btnSlewScope_Click);
        // 
        // btnGotoSelectedObject
        // 
        btnGotoSelectedObject.AutoSize = false;
        btnGotoSelectedObject.DisplayStyle = ToolStripItemDisplayStyle.Image;
        btnGotoSelectedObject.Image = (Image)resources.GetObject("btnGotoSelectedObject.Image");
        btnGotoSelectedObject.ImageScaling = ToolStripItemImageScaling.None;
        btnGotoSelectedObject.ImageTransparentColor = Color.Magenta;
        btnGotoSelectedObject.Name = "btnGotoSelectedObject";
        btnGotoSelectedObject.Size = new Size(32, 32);
        btnGotoSelectedObject.Text = "toolStripButton1";
        btnGotoSelectedObject.ToolTipText = "Slew to a selected object";
        btnGotoSelectedObject.Click += new EventHandler(btnGotoSelectedObject_Click);
        // 
        // btnSlewToRAdec
        // 
        btnSlewToRAdec.AutoSize = false;
        btnSlewToRAdec.DisplayStyle = ToolStripItemDisplayStyle.Image;
        btnSlewToRAdec.Image = (Image)resources.GetObject("btnSlewToRAdec.Image");
        btnSlewToRAdec.ImageScaling = ToolStripItemImageScaling.None;
        btnSlewToRAdec.ImageTransparentColor = Color.Magenta;
        btnSlewToRAdec.Name = "btnSlewToRAdec";
        btnSlewToRAdec.Size = new Size(32, 32);
        btnSlewToRAdec.Text = "toolStripButton2";
        btnSlewToRAdec.ToolTipText = "Slew to specified RA and Dec";
        btnSlewToRAdec.Click += new EventHandler(btnSlewToRAdec_Click);
        // 
        // btnSyncScope
        // 
        _btnSyncScope.AutoSize = false;
        _btnSyncScope.DisplayStyle = ToolStripItemDisplayStyle.Image;
        _btnSyncScope.Image = (Image)resources.GetObject("_btnSyncScope.Image");
        _btnSyncScope.ImageScaling = ToolStripItemImageScaling.None;
        _btnSyncScope.ImageTransparentColor = Color.Magenta;
        _btnSyncScope.Name = "_btnSyncScope";
        _btnSyncScope.Size = new Size(32, 32);
        _btnSyncScope.ToolTipText = "Sync to last slewed object's position";
        _btnSyncScope.Click += new EventHandler(btnSyncScope_Click);
        // 
        // statusStrip
        // 
        _statusStrip.Items.AddRange(new ToolStripItem[] { _lblScopePosition, _lblLastObjectSelected, _lblLastObjectSlewedTo, lblZoomFactor });
        _statusStrip.Location = new Point(0, 573);
        _statusStrip.Name = "_statusStrip";
        _statusStrip.Size = new Size(1078, 24);
        _statusStrip.TabIndex = 96;
        // 
        // lblScopePosition
        // 
        _lblScopePosition.BorderSides = (ToolStripStatusLabelBorderSides)(ToolStripStatusLabelBorderSides.Left | ToolStripStatusLabelBorderSides.Right);
        _lblScopePosition.Name = "_lblScopePosition";
        _lblScopePosition.Size = new Size(89, 19);
        _lblScopePosition.Text = "Scope Position";
        // 
        // lblLastObjectSelected
        // 
        _lblLastObjectSelected.BorderSides = ToolStripStatusLabelBorderSides.Right;
        _lblLastObjectSelected.Name = "_lblLastObjectSelected";
        _lblLastObjectSelected.Size = new Size(152, 19);
        _lblLastObjectSelected.Text = "Last Object Selected: None";
        // 
        // lblLastObjectSlewedTo
        // 
        _lblLastObjectSlewedTo.BorderSides = ToolStripStatusLabelBorderSides.Right;
        _lblLastObjectSlewedTo.Name = "_lblLastObjectSlewedTo";
        _lblLastObjectSlewedTo.Size = new Size(161, 19);
        _lblLastObjectSlewedTo.Text = "Last Object Slewed To: None";
        // 
        // lblZoomFactor
        // 
        lblZoomFactor.Name = "lblZoomFactor";
        lblZoomFactor.Size = new Size(51, 19);
        lblZoomFactor.Text = "Zoom: 1";
        lblZoomFactor.ToolTipText = "Zoom factor";
        // 
        // tmrShowScopePosition
        // 
        _tmrShowScopePosition.Enabled = true;
        _tmrShowScopePosition.Interval = 1500;
        _tmrShowScopePosition.Tick += new EventHandler(tmrShowScopePosition_Tick);
        // 
        // gbDSOImage
        // 
        _gbDSOImage.BackColor = Color.Black;
        _gbDSOImage.Controls.Add(LblNoImageAvailable);
        _gbDSOImage.Controls.Add(LblImgMagSize);
        _gbDSOImage.Controls.Add(_picObjectImage);
        _gbDSOImage.ForeColor = Color.White;
        _gbDSOImage.Location = new Point(TEXT_OFF, 112);
        _gbDSOImage.Name = "_gbDSOImage";
        _gbDSOImage.Size = new Size(220, 220);
        _gbDSOImage.TabIndex = 99;
        _gbDSOImage.TabStop = false;
        _gbDSOImage.Text = "DSO Image";
        _gbDSOImage.Visible = false;
        // 
        // LblNoImageAvailable
        // 
        LblNoImageAvailable.AutoSize = true;
        LblNoImageAvailable.Location = new Point(42, 87);
        LblNoImageAvailable.Name = "LblNoImageAvailable";
        LblNoImageAvailable.Size = new Size(126, 16);
        LblNoImageAvailable.TabIndex = 4;
        LblNoImageAvailable.Text = "No Image Available";
        LblNoImageAvailable.Visible = false;
        // 
        // LblImgMagSize
        // 
        LblImgMagSize.AutoSize = true;
        LblImgMagSize.Location = new Point(6, 197);
        LblImgMagSize.Name = "LblImgMagSize";
        LblImgMagSize.Size = new Size(87, 16);
        LblImgMagSize.TabIndex = 3;
        LblImgMagSize.Text = "Mag and size";
        // 
        // picObjectImage
        // 
        _picObjectImage.Location = new Point(3, 18);
        _picObjectImage.Name = "_picObjectImage";
        _picObjectImage.Size = new Size(214, 174);
        _picObjectImage.SizeMode = PictureBoxSizeMode.StretchImage;
        _picObjectImage.TabIndex = 0;
        _picObjectImage.TabStop = false;
        // 
        // GroupBox1
        // 
        _GroupBox1.Anchor = (AnchorStyles)(AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right);
        _GroupBox1.Controls.Add(_txtAltAz);
        _GroupBox1.Controls.Add(_txtRADec);
        _GroupBox1.Controls.Add(_txtItemDescription);
        _GroupBox1.Font = new Font("Microsoft Sans Serif", 8.25f);
        _GroupBox1.Location = new Point(498, 62);
        _GroupBox1.Name = "_GroupBox1";
        _GroupBox1.Size = new Size(575, 44);
        _GroupBox1.TabIndex = 100;
        _GroupBox1.TabStop = false;
        _GroupBox1.Text = "Alt / Az                RA / Dec                        Object Information";
        // 
        // RightClickMenu
        // 
        _RightClickMenu.Items.AddRange(new ToolStripItem[] { _RightClickMenuCurrObjectDetails, _RightClickMenuTrackCurrObjectPos, _RightClickAddCurrObjectTargetList, _ToolStripSeparator14, _RightClickMenuSlewToCurrObject, _RightClickMenuSyncToCurrObject, _ToolStripSeparatorSlew, _RightClickMenuShowUCAC4Stars, _ToolStripSeparator11, _RightClickMenuResetView, _RightClickMenuDisplayObjects });
        _RightClickMenu.Name = "_RightClickMenu";
        _RightClickMenu.Size = new Size(287, 198);
        _RightClickMenu.Opening += new System.ComponentModel.CancelEventHandler(RightClickMenu_Opening);
        // 
        // RightClickMenuCurrObjectDetails
        // 
        _RightClickMenuCurrObjectDetails.Name = "_RightClickMenuCurrObjectDetails";
        _RightClickMenuCurrObjectDetails.Size = new Size(286, 22);
        _RightClickMenuCurrObjectDetails.Text = "Show current object details";
        _RightClickMenuCurrObjectDetails.Click += new EventHandler(RightClickMenuCurrObjectDetails_Click);
        // 
        // RightClickMenuTrackCurrObjectPos
        // 
        _RightClickMenuTrackCurrObjectPos.Name = "_RightClickMenuTrackCurrObjectPos";
        _RightClickMenuTrackCurrObjectPos.Size = new Size(286, 22);
        _RightClickMenuTrackCurrObjectPos.Text = "Track current object position";
        _RightClickMenuTrackCurrObjectPos.Click += new EventHandler(RightClickMenuTrackCurrObjectPos_Click);
        // 
        // RightClickAddCurrObjectTargetList
        // 
        _RightClickAddCurrObjectTargetList.Name = "_RightClickAddCurrObjectTargetList";
        _RightClickAddCurrObjectTargetList.Size = new Size(286, 22);
        _RightClickAddCurrObjectTargetList.Text = "Add current object to tonights target list";
        _RightClickAddCurrObjectTargetList.Click += new EventHandler(RightClickAddCurrObjectTargetList_Click);
        // 
        // ToolStripSeparator14
        // 
        _ToolStripSeparator14.Name = "_ToolStripSeparator14";
        _ToolStripSeparator14.Size = new Size(283, 6);
        // 
        // RightClickMenuSlewToCurrObject
        // 
        _RightClickMenuSlewToCurrObject.Name = "_RightClickMenuSlewToCurrObject";
        _RightClickMenuSlewToCurrObject.Size = new Size(286, 22);
        _RightClickMenuSlewToCurrObject.Text = "Slew to current object";
        _RightClickMenuSlewToCurrObject.Click += new EventHandler(RightClickMenuSlewToCurrObject_Click);
        // 
        // RightClickMenuSyncToCurrObject
        // 
        _RightClickMenuSyncToCurrObject.Name = "_RightClickMenuSyncToCurrObject";
        _RightClickMenuSyncToCurrObject.Size = new Size(286, 22);
        _RightClickMenuSyncToCurrObject.Text = "Sync scope position with current object";
        _RightClickMenuSyncToCurrObject.Click += new EventHandler(RightClickMenuSyncToCurrObject_Click);
        // 
        // ToolStripSeparatorSlew
        // 
        _ToolStripSeparatorSlew.Name = "_ToolStripSeparatorSlew";
        _ToolStripSeparatorSlew.Size = new Size(283, 6);
        // 
        // RightClickMenuShowUCAC4Stars
        // 
        _RightClickMenuShowUCAC4Stars.Name = "_RightClickMenuShowUCAC4Stars";
        _RightClickMenuShowUCAC4Stars.Size = new Size(286, 22);
        _RightClickMenuShowUCAC4Stars.Text = "Show UCAC4 mag 16 stars here";
        _RightClickMenuShowUCAC4Stars.Click += new EventHandler(RightClickMenuShowUCAC4Stars_Click);
        // 
        // ToolStripSeparator11
        // 
        _ToolStripSeparator11.Name = "_ToolStripSeparator11";
        _ToolStripSeparator11.Size = new Size(283, 6);
        // 
        // RightClickMenuResetView
        // 
        _RightClickMenuResetView.DropDownItems.AddRange(new ToolStripItem[] { _RightClickMenuToStartupViewReset });
        _RightClickMenuResetView.Name = "_RightClickMenuResetView";
        _RightClickMenuResetView.Size = new Size(286, 22);
        _RightClickMenuResetView.Text = "Reset View";
        // 
        // RightClickMenuToStartupViewReset
        // 
        _RightClickMenuToStartupViewReset.Name = "_RightClickMenuToStartupViewReset";
        _RightClickMenuToStartupViewReset.Size = new Size(154, 22);
        _RightClickMenuToStartupViewReset.Text = "To startup view";
        _RightClickMenuToStartupViewReset.Click += new EventHandler(RightClickMenuToStartupViewReset_Click);
        // 
        // RightClickMenuDisplayObjects
        // 
        _RightClickMenuDisplayObjects.Name = "_RightClickMenuDisplayObjects";
        _RightClickMenuDisplayObjects.Size = new Size(286, 22);
        _RightClickMenuDisplayObjects.Text = "Display";
        // 
        // txtDebug
        // 
        _txtDebug.Location = new Point(258, 121);
        _txtDebug.Multiline = true;
        _txtDebug.Name = "_txtDebug";
        _txtDebug.ReadOnly = true;
        _txtDebug.Size = new Size(326, 135);
        _txtDebug.TabIndex = 101;
        _txtDebug.Visible = false;
        // 
        // txtDebug2
        // 
        _txtDebug2.Location = new Point(258, 282);
        _txtDebug2.Name = "_txtDebug2";
        _txtDebug2.ReadOnly = true;
        _txtDebug2.Size = new Size(245, 22);
        _txtDebug2.TabIndex = 102;
        _txtDebug2.Visible = false;
        _txtDebug2.TextChanged += new EventHandler(_txtDebug2_TextChanged);
        // 
        // UCclocks
        // 
        _UCclocks.Anchor = (AnchorStyles)(AnchorStyles.Top | AnchorStyles.Right);
        _UCclocks.BackColor = Color.Black;
        _UCclocks.BorderStyle = BorderStyle.FixedSingle;
        _UCclocks.Font = new Font("Courier New", 8.25f);
        _UCclocks.ForeColor = Color.White;
        _UCclocks.Location = new Point(929, 115);
        _UCclocks.Margin = new Padding(4, 3, 4, 3);
        _UCclocks.Name = "_UCclocks";
        _UCclocks.Size = new Size(141, 78);
        _UCclocks.TabIndex = 103;
        // 
        // UCASCOMSummary
        // 
        _UCASCOMSummary.Anchor = (AnchorStyles)(AnchorStyles.Top | AnchorStyles.Right);
        _UCASCOMSummary.BackColor = Color.Black;
        _UCASCOMSummary.BorderStyle = BorderStyle.FixedSingle;
        _UCASCOMSummary.Font = new Font("Courier New", 8.25f);
        _UCASCOMSummary.Location = new Point(884, 199);
        _UCASCOMSummary.Margin = new Padding(4, 3, 4, 3);
        _UCASCOMSummary.Name = "_UCASCOMSummary";
        _UCASCOMSummary.Size = new Size(186, 220);
        _UCASCOMSummary.TabIndex = 104;
        _UCASCOMSummary.Visible = false;
        // 
        // FrmChartAltAzView
        // 
        AutoScaleBaseSize = new Size(6, 15);
        BackColor = SystemColors.Control;
        ClientSize = new Size(1078, 597);
        Controls.Add(_UCASCOMSummary);
        Controls.Add(_UCclocks);
        Controls.Add(_txtDebug2);
        Controls.Add(_txtDebug);
        Controls.Add(_GroupBox1);
        Controls.Add(_gbDSOImage);
        Controls.Add(_picAltAzChart);
        Controls.Add(_statusStrip);
        Controls.Add(_toolStripBtns);
        Controls.Add(_toolStrip);
        Controls.Add(_frame2);
        Font = new Font("Microsoft Sans Serif", 9.75f);
        ForeColor = SystemColors.ControlText;
        Icon = (Icon)resources.GetObject("$this.Icon");
        Name = "FrmChartAltAzView";
        StartPosition = FormStartPosition.CenterScreen;
        Text = "Altitude Azimuth Stereographic Projection";
        Load += new EventHandler(FrmChartAltAzView_Load);
        ((System.ComponentModel.ISupportInitialize)_picAltAzChart).EndInit();
        _frame2.ResumeLayout(false);
        _toolStrip.ResumeLayout(false);
        _toolStrip.PerformLayout();
        _toolStripBtns.ResumeLayout(false);
        _toolStripBtns.PerformLayout();
        _statusStrip.ResumeLayout(false);
        _statusStrip.PerformLayout();
        _gbDSOImage.ResumeLayout(false);
        _gbDSOImage.PerformLayout();
        ((System.ComponentModel.ISupportInitialize)_picObjectImage).EndInit();
        _GroupBox1.ResumeLayout(false);
        _GroupBox1.PerformLayout();
        _RightClickMenu.ResumeLayout(false);
        ResumeLayout(false);
        PerformLayout();
    }
}
