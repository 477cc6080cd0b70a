using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace astro;

public partial class frmConstellationsView : Form
{

	// NOTE: The following procedure is required by the Windows Form Designer
	// It can be modified using the Windows Form Designer.  
	// Do not modify it using the code editor.
	[DebuggerStepThrough()]
	private void InitializeComponent()
	{
			this.components = new System.ComponentModel.Container();
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmConstellationsView));
			this.ToolStripContainer = new System.Windows.Forms.ToolStripContainer();
			this.UCASCOMSummary = new astro.UCASCOMscopeSummary();
			this.UCclocks = new astro.UCclocks();
			this.lblConstArea = new System.Windows.Forms.Label();
			this.txtDebug = new System.Windows.Forms.TextBox();
			this.lblConstName = new System.Windows.Forms.Label();
			this.gbDSOImage = new System.Windows.Forms.GroupBox();
			this.LblNoImageAvailable = new System.Windows.Forms.Label();
			this.LblImgMagSize = new System.Windows.Forms.Label();
			this.picObjectImage = new System.Windows.Forms.PictureBox();
			this.picConstVis = new System.Windows.Forms.PictureBox();
			this.StatusStrip1 = new System.Windows.Forms.StatusStrip();
			this.lblScopePosition = new System.Windows.Forms.ToolStripStatusLabel();
			this.lblLastObjectSelected = new System.Windows.Forms.ToolStripStatusLabel();
			this.lblLastObjectSlewedTo = new System.Windows.Forms.ToolStripStatusLabel();
			this.dgvConstellations = new System.Windows.Forms.DataGridView();
			this.GroupBox1 = new System.Windows.Forms.GroupBox();
			this.txtAltAz = new System.Windows.Forms.TextBox();
			this.txtRADec = new System.Windows.Forms.TextBox();
			this.txtItemDescription = new System.Windows.Forms.TextBox();
			this.groupBoxObjects = new System.Windows.Forms.GroupBox();
			this.Label1 = new System.Windows.Forms.Label();
			this.lblMyObject = new System.Windows.Forms.Label();
			this.lblCurrObjGVCS = new System.Windows.Forms.Label();
			this.lblCurrObjectsSkyScanAlignStars = new System.Windows.Forms.Label();
			this.lblCurrObjNGC = new System.Windows.Forms.Label();
			this.lblCurrObjCaldwell = new System.Windows.Forms.Label();
			this.lblCurrObjMessier = new System.Windows.Forms.Label();
			this.lblCurrObjBrightStars = new System.Windows.Forms.Label();
			this.ToolStripOptions = new System.Windows.Forms.ToolStrip();
			this.cmdStarsMagIncrement = new System.Windows.Forms.ToolStripButton();
			this.txtDisplayStarsToMag = new System.Windows.Forms.ToolStripTextBox();
			this.cmdStarsMagDecrement = new System.Windows.Forms.ToolStripButton();
			this.ToolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
			this.cmdStarNamesMagIncrement = new System.Windows.Forms.ToolStripButton();
			this.txtDisplayStarNamesToMag = new System.Windows.Forms.ToolStripTextBox();
			this.cmdStarNamesMagDecrement = new System.Windows.Forms.ToolStripButton();
			this.ToolStripSeparator3 = new System.Windows.Forms.ToolStripSeparator();
			this.ToolStripDropDownResetView = new System.Windows.Forms.ToolStripDropDownButton();
			this.ZoomToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.ToStartupToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.ClearEverythingToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.btnFindObject = new System.Windows.Forms.ToolStripButton();
			this.btnListObjects = new System.Windows.Forms.ToolStripButton();
			this.menuDisplayObjects = new System.Windows.Forms.ToolStripDropDownButton();
			this.menuDisplayStars = new System.Windows.Forms.ToolStripMenuItem();
			this.menuDisplayStarNames = new System.Windows.Forms.ToolStripMenuItem();
			this.menuDisplayVarStarsBest = new System.Windows.Forms.ToolStripMenuItem();
			this.menuDisplayGCVSVariableStars = new System.Windows.Forms.ToolStripMenuItem();
			this.menuDisplayDoubleStars = new System.Windows.Forms.ToolStripMenuItem();
			this.menuDisplayG2VStars = new System.Windows.Forms.ToolStripMenuItem();
			this.menuDisplaySkyscanAlignStars = new System.Windows.Forms.ToolStripMenuItem();
			this.ToolStripSeparator5 = new System.Windows.Forms.ToolStripSeparator();
			this.menuDisplayConstShape = new System.Windows.Forms.ToolStripMenuItem();
			this.menuDisplayConstBorder = new System.Windows.Forms.ToolStripMenuItem();
			this.menuDisplayRADecGrid = new System.Windows.Forms.ToolStripMenuItem();
			this.ToolStripSeparator6 = new System.Windows.Forms.ToolStripSeparator();
			this.menuDisplayMessier = new System.Windows.Forms.ToolStripMenuItem();
			this.menuDisplayCaldwell = new System.Windows.Forms.ToolStripMenuItem();
			this.menuDisplayNGC = new System.Windows.Forms.ToolStripMenuItem();
			this.menuDisplayNGCBest = new System.Windows.Forms.ToolStripMenuItem();
			this.menuDisplayMyObjects = new System.Windows.Forms.ToolStripMenuItem();
			this.menuDisplayQuasars = new System.Windows.Forms.ToolStripMenuItem();
			this.chkDisplaySizeMagDSO = new System.Windows.Forms.ToolStripMenuItem();
			this.ToolStripSeparator11 = new System.Windows.Forms.ToolStripSeparator();
			this.chkDisplayObjectImage = new System.Windows.Forms.ToolStripMenuItem();
			this.chkDisplayASCOMScopeStatus = new System.Windows.Forms.ToolStripMenuItem();
			this.ToolStripSeparator12 = new System.Windows.Forms.ToolStripSeparator();
			this.chkDisplayBlackOnWhite = new System.Windows.Forms.ToolStripMenuItem();
			this.btnDisplayObjectsFilters = new System.Windows.Forms.ToolStripDropDownButton();
			this.NGCToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.NGCBestToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.gCVSToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.G2VStarsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.UCAC4StarsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.btnPrint = new System.Windows.Forms.ToolStripSplitButton();
			this.PageSetupToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.ScalePageToFitToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.PrintPreviewToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.PrintToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.showOptions = new System.Windows.Forms.ToolStrip();
			this.showStars = new System.Windows.Forms.ToolStripButton();
			this.showStarNames = new System.Windows.Forms.ToolStripButton();
			this.ToolStripSeparator9 = new System.Windows.Forms.ToolStripSeparator();
			this.showGCVSvariableStars = new System.Windows.Forms.ToolStripButton();
			this.showBestDoubleStars = new System.Windows.Forms.ToolStripButton();
			this.showSkyScanAlignmentStars = new System.Windows.Forms.ToolStripButton();
			this.ToolStripSeparator8 = new System.Windows.Forms.ToolStripSeparator();
			this.showConstShapes = new System.Windows.Forms.ToolStripButton();
			this.showConstBorders = new System.Windows.Forms.ToolStripButton();
			this.showRAandDecGrid = new System.Windows.Forms.ToolStripButton();
			this.ToolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
			this.btnShowMessier = new System.Windows.Forms.ToolStripButton();
			this.btnShowCaldwell = new System.Windows.Forms.ToolStripButton();
			this.btnShowHerscell400 = new System.Windows.Forms.ToolStripButton();
			this.btnShowNGC = new System.Windows.Forms.ToolStripButton();
			this.btnShowNGCBest = new System.Windows.Forms.ToolStripButton();
			this.btnShowMyObjects = new System.Windows.Forms.ToolStripButton();
			this.ToolStripSeparator4 = new System.Windows.Forms.ToolStripSeparator();
			this.btnBlackOnWhite = new System.Windows.Forms.ToolStripButton();
			this.ToolStripSeparator10 = new System.Windows.Forms.ToolStripSeparator();
			this.btnConnectScope = new System.Windows.Forms.ToolStripButton();
			this.btnSlewScope = new System.Windows.Forms.ToolStripButton();
			this.btnGotoSelectedObject = new System.Windows.Forms.ToolStripButton();
			this.btnSlewToRAdec = new System.Windows.Forms.ToolStripButton();
			this.btnSyncScope = new System.Windows.Forms.ToolStripButton();
			this.ToolTip1 = new System.Windows.Forms.ToolTip(this.components);
			this._DataSetConstellations = new System.Data.DataSet();
			this.tmrShowScopePosition = new System.Windows.Forms.Timer(this.components);
			this.RightClickMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
			this.RightClickMenuCurrObjectDetails = new System.Windows.Forms.ToolStripMenuItem();
			this.RightClickMenuTrackCurrObjectPos = new System.Windows.Forms.ToolStripMenuItem();
			this.RightClickAddCurrObjectTargetList = new System.Windows.Forms.ToolStripMenuItem();
			this.ToolStripSeparator14 = new System.Windows.Forms.ToolStripSeparator();
			this.RightClickMenuSlewToCurrObject = new System.Windows.Forms.ToolStripMenuItem();
			this.RightClickMenuSyncToCurrObject = new System.Windows.Forms.ToolStripMenuItem();
			this.ToolStripSeparatorSlew = new System.Windows.Forms.ToolStripSeparator();
			this.RightClickMenuShowUCAC4Stars = new System.Windows.Forms.ToolStripMenuItem();
			this.ToolStripSeparator7 = new System.Windows.Forms.ToolStripSeparator();
			this.RightClickMenuResetView = new System.Windows.Forms.ToolStripMenuItem();
			this.RightClickMenuZoomAndRotationClear = new System.Windows.Forms.ToolStripMenuItem();
			this.RightClickMenuToStartupViewReset = new System.Windows.Forms.ToolStripMenuItem();
			this.RightClickMenuClearEverything = new System.Windows.Forms.ToolStripMenuItem();
			this.RightClickMenuDisplayObjects = new System.Windows.Forms.ToolStripMenuItem();
			this.ToolStripContainer.ContentPanel.SuspendLayout();
			this.ToolStripContainer.SuspendLayout();
			this.gbDSOImage.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.picObjectImage)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.picConstVis)).BeginInit();
			this.StatusStrip1.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgvConstellations)).BeginInit();
			this.GroupBox1.SuspendLayout();
			this.groupBoxObjects.SuspendLayout();
			this.ToolStripOptions.SuspendLayout();
			this.showOptions.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this._DataSetConstellations)).BeginInit();
			this.RightClickMenu.SuspendLayout();
			this.SuspendLayout();
			//
			//ToolStripContainer
			//
			this.ToolStripContainer.Anchor = ((System.Windows.Forms.AnchorStyles) ((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) | System.Windows.Forms.AnchorStyles.Left) | System.Windows.Forms.AnchorStyles.Right);
			//
			//ToolStripContainer.BottomToolStripPanel
			//
			this.ToolStripContainer.BottomToolStripPanelVisible = false;
			//
			//ToolStripContainer.ContentPanel
			//
			this.ToolStripContainer.ContentPanel.Controls.Add(this.UCASCOMSummary);
			this.ToolStripContainer.ContentPanel.Controls.Add(this.UCclocks);
			this.ToolStripContainer.ContentPanel.Controls.Add(this.lblConstArea);
			this.ToolStripContainer.ContentPanel.Controls.Add(this.txtDebug);
			this.ToolStripContainer.ContentPanel.Controls.Add(this.lblConstName);
			this.ToolStripContainer.ContentPanel.Controls.Add(this.gbDSOImage);
			this.ToolStripContainer.ContentPanel.Controls.Add(this.picConstVis);
			this.ToolStripContainer.ContentPanel.Controls.Add(this.StatusStrip1);
			this.ToolStripContainer.ContentPanel.Controls.Add(this.dgvConstellations);
			this.ToolStripContainer.ContentPanel.Controls.Add(this.GroupBox1);
			this.ToolStripContainer.ContentPanel.Controls.Add(this.groupBoxObjects);
            this.ToolStripContainer.ContentPanel.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
			this.ToolStripContainer.ContentPanel.Size = new System.Drawing.Size(1182, 752);
			//
			//ToolStripContainer.LeftToolStripPanel
			//
			this.ToolStripContainer.LeftToolStripPanelVisible = false;
			this.ToolStripContainer.Location = new System.Drawing.Point(0, 68);
			this.ToolStripContainer.Margin = new System.Windows.Forms.Padding(4, 3, 4, 3);
			this.ToolStripContainer.Name = "ToolStripContainer";
			//
			//ToolStripContainer.RightToolStripPanel
			//
			this.ToolStripContainer.RightToolStripPanelVisible = false;
			this.ToolStripContainer.Size = new System.Drawing.Size(1182, 752);
			this.ToolStripContainer.TabIndex = 1;
			this.ToolStripContainer.Text = "ToolStripContainer1";
			//
			//ToolStripContainer.TopToolStripPanel
			//
			this.ToolStripContainer.TopToolStripPanel.BackColor = System.Drawing.Color.SkyBlue;
			this.ToolStripContainer.TopToolStripPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
			this.ToolStripContainer.TopToolStripPanel.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.ToolStripContainer.TopToolStripPanel.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
			this.ToolStripContainer.TopToolStripPanel.RenderMode = ToolStripRenderMode.System;
			this.ToolStripContainer.TopToolStripPanelVisible = false;
			//
			//UCASCOMSummary
			//
			this.UCASCOMSummary.Anchor = AnchorStyles.Top | AnchorStyles.Right;
			this.UCASCOMSummary.BackColor = Color.Black;
			this.UCASCOMSummary.BorderStyle = BorderStyle.FixedSingle;
			this.UCASCOMSummary.Font = new System.Drawing.Font("Courier New", 8.25f);
			this.UCASCOMSummary.Location = new Point(947, 155);
			this.UCASCOMSummary.Margin = new Padding(5, 3, 5, 3);
			this.UCASCOMSummary.Name = "UCASCOMSummary";
			this.UCASCOMSummary.Size = new Size(217, 254);
			this.UCASCOMSummary.TabIndex = 105;
			this.UCASCOMSummary.Visible = false;
			//
			//UCclocks
			//
			this.UCclocks.Anchor = AnchorStyles.Top | AnchorStyles.Right;
			this.UCclocks.BackColor = Color.Black;
			this.UCclocks.BorderStyle = BorderStyle.FixedSingle;
			this.UCclocks.Font = new System.Drawing.Font("Courier New", 8.25f);
			this.UCclocks.ForeColor = System.Drawing.Color.White;
			this.UCclocks.Location = new Point(1001, 60);
			this.UCclocks.Margin = new Padding(5, 3, 5, 3);
			this.UCclocks.Name = "UCclocks";
			this.UCclocks.Size = new Size(163, 90);
			this.UCclocks.TabIndex = 104;
			this.UCclocks.Visible = false;
			//
			//lblConstArea
			//
			this.lblConstArea.AutoSize = true;
			this.lblConstArea.BackColor = Color.Black;
			this.lblConstArea.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Bold);
			this.lblConstArea.ForeColor = Color.White;
			this.lblConstArea.Location = new Point(190, 85);
			this.lblConstArea.Margin = new Padding(4, 0, 4, 0);
			this.lblConstArea.Name = "lblConstArea";
			this.lblConstArea.Size = new Size(109, 13);
			this.lblConstArea.TabIndex = 103;
			this.lblConstArea.Text = "Constellation area";
			//
			//txtDebug
			//
			this.txtDebug.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
			this.txtDebug.Location = new Point(415, 62);
			this.txtDebug.Margin = new Padding(4, 3, 4, 3);
			this.txtDebug.Multiline = true;
			this.txtDebug.Name = "txtDebug";
			this.txtDebug.Size = new Size(386, 37);
			this.txtDebug.TabIndex = 102;
			this.txtDebug.Visible = false;
			//
			//lblConstName
			//
			this.lblConstName.AutoSize = true;
			this.lblConstName.BackColor = Color.Black;
			this.lblConstName.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Bold);
			this.lblConstName.ForeColor = Color.White;
			this.lblConstName.Location = new Point(190, 60);
			this.lblConstName.Margin = new Padding(4, 0, 4, 0);
			this.lblConstName.Name = "lblConstName";
			this.lblConstName.Size = new Size(139, 16);
			this.lblConstName.TabIndex = 101;
			this.lblConstName.Text = "Constellation name";
			//
			//gbDSOImage
			//
			this.gbDSOImage.BackColor = Color.Black;
			this.gbDSOImage.Controls.Add(this.LblNoImageAvailable);
			this.gbDSOImage.Controls.Add(this.LblImgMagSize);
			this.gbDSOImage.Controls.Add(this.picObjectImage);
			this.gbDSOImage.ForeColor = Color.White;
			this.gbDSOImage.Location = new Point(192, 114);
			this.gbDSOImage.Margin = new Padding(4, 3, 4, 3);
			this.gbDSOImage.Name = "gbDSOImage";
			this.gbDSOImage.Padding = new Padding(4, 3, 4, 3);
			this.gbDSOImage.Size = new Size(227, 228);
			this.gbDSOImage.TabIndex = 100;
			this.gbDSOImage.TabStop = false;
			this.gbDSOImage.Text = "DSO Image";
			this.gbDSOImage.Visible = false;
			//
			//LblNoImageAvailable
			//
			this.LblNoImageAvailable.AutoSize = true;
			this.LblNoImageAvailable.Location = new Point(54, 100);
			this.LblNoImageAvailable.Name = "LblNoImageAvailable";
			this.LblNoImageAvailable.Size = new Size(110, 15);
			this.LblNoImageAvailable.TabIndex = 4;
			this.LblNoImageAvailable.Text = "No Image Available";
			this.LblNoImageAvailable.Visible = false;
			//
			//LblImgMagSize
			//
			this.LblImgMagSize.AutoSize = true;
			this.LblImgMagSize.Location = new Point(7, 207);
			this.LblImgMagSize.Name = "LblImgMagSize";
			this.LblImgMagSize.Size = new Size(76, 15);
			this.LblImgMagSize.TabIndex = 3;
			this.LblImgMagSize.Text = "Mag and size";
			//
			//picObjectImage
			//
			this.picObjectImage.Location = new Point(4, 19);
			this.picObjectImage.Margin = new Padding(4, 3, 4, 3);
			this.picObjectImage.Name = "picObjectImage";
			this.picObjectImage.Size = new Size(219, 185);
			this.picObjectImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
			this.picObjectImage.TabIndex = 0;
			this.picObjectImage.TabStop = false;
			//
			//picConstVis
			//
			this.picConstVis.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
			this.picConstVis.BackColor = Color.Black;
			this.picConstVis.Location = new Point(186, 55);
			this.picConstVis.Margin = new Padding(4, 3, 4, 3);
			this.picConstVis.Name = "picConstVis";
			this.picConstVis.Size = new Size(983, 667);
			this.picConstVis.TabIndex = 1;
			this.picConstVis.TabStop = false;
			this.picConstVis.Click += new System.EventHandler(this.picConstVis_Click);
			this.picConstVis.Paint += new System.Windows.Forms.PaintEventHandler(this.picConstVis_Paint);
			this.picConstVis.MouseClick += new System.Windows.Forms.MouseEventHandler(this.picConstVis_MouseClick);
			this.picConstVis.MouseDown += new System.Windows.Forms.MouseEventHandler(this.picConstVis_MouseDown);
			this.picConstVis.MouseMove += new System.Windows.Forms.MouseEventHandler(this.picConstVis_MouseMove);
			this.picConstVis.MouseUp += new System.Windows.Forms.MouseEventHandler(this.picConstVis_MouseUp);
			this.picConstVis.MouseWheel += new System.Windows.Forms.MouseEventHandler(this.picConstVis_MouseWheel);
			//
			//StatusStrip1
			//
			this.StatusStrip1.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
			this.StatusStrip1.Dock = DockStyle.None;
			this.StatusStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {this.lblScopePosition, this.lblLastObjectSelected, this.lblLastObjectSlewedTo});
			this.StatusStrip1.Location = new Point(1, 730);
			this.StatusStrip1.Name = "StatusStrip1";
			this.StatusStrip1.Padding = new Padding(1, 0, 16, 0);
			this.StatusStrip1.Size = new Size(421, 24);
			this.StatusStrip1.TabIndex = 60;
			this.StatusStrip1.Text = "StatusStrip1";
			//
			//lblScopePosition
			//
			this.lblScopePosition.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right;
			this.lblScopePosition.Name = "lblScopePosition";
			this.lblScopePosition.Size = new Size(89, 19);
			this.lblScopePosition.Text = "Scope Position";
			//
			//lblLastObjectSelected
			//
			this.lblLastObjectSelected.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right;
			this.lblLastObjectSelected.Name = "lblLastObjectSelected";
			this.lblLastObjectSelected.Size = new Size(152, 19);
			this.lblLastObjectSelected.Text = "Last Object Selected: None";
			//
			//lblLastObjectSlewedTo
			//
			this.lblLastObjectSlewedTo.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right;
			this.lblLastObjectSlewedTo.Name = "lblLastObjectSlewedTo";
			this.lblLastObjectSlewedTo.Size = new Size(161, 19);
			this.lblLastObjectSlewedTo.Text = "Last Object Slewed To: None";
			//
			//dgvConstellations
			//
			this.dgvConstellations.AllowUserToAddRows = false;
			this.dgvConstellations.AllowUserToDeleteRows = false;
			this.dgvConstellations.AllowUserToResizeRows = false;
			this.dgvConstellations.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left;
			this.dgvConstellations.ColumnHeadersHeight = 25;
			this.dgvConstellations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
			this.dgvConstellations.EnableHeadersVisualStyles = false;
			this.dgvConstellations.Location = new Point(2, 3);
			this.dgvConstellations.Margin = new Padding(4, 3, 4, 3);
			this.dgvConstellations.MultiSelect = false;
			this.dgvConstellations.Name = "dgvConstellations";
			this.dgvConstellations.ReadOnly = true;
			dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
			dataGridViewCellStyle1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control);
			dataGridViewCellStyle1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f);
			dataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.WindowText);
			dataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White;
			dataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.HighlightText);
			dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
			this.dgvConstellations.RowHeadersDefaultCellStyle = dataGridViewCellStyle1;
			this.dgvConstellations.Size = new Size(170, 489);
			this.dgvConstellations.TabIndex = 59;
			this.dgvConstellations.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvConstellations_CellContentClick);
			this.dgvConstellations.RowEnter += new System.Windows.Forms.DataGridViewCellEventHandler(this.dVGConst_RowEnter);
			//
			//GroupBox1
			//
			this.GroupBox1.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
			this.GroupBox1.Controls.Add(this.txtAltAz);
			this.GroupBox1.Controls.Add(this.txtRADec);
			this.GroupBox1.Controls.Add(this.txtItemDescription);
			this.GroupBox1.Location = new Point(186, 3);
			this.GroupBox1.Margin = new Padding(4, 3, 4, 3);
			this.GroupBox1.Name = "GroupBox1";
			this.GroupBox1.Padding = new Padding(4, 3, 4, 3);
			this.GroupBox1.Size = new Size(983, 52);
			this.GroupBox1.TabIndex = 58;
			this.GroupBox1.TabStop = false;
			this.GroupBox1.Text = "RA / Dec                      Alt / Az now           Object Information";
			//
			//txtAltAz
			//
			this.txtAltAz.BackColor = Color.FromKnownColor(KnownColor.Control);
			this.txtAltAz.BorderStyle = BorderStyle.FixedSingle;
			this.txtAltAz.Font = new System.Drawing.Font("Microsoft Sans Serif", 12f);
			this.txtAltAz.ForeColor = Color.FromKnownColor(KnownColor.WindowText);
			this.txtAltAz.Location = new Point(141, 17);
			this.txtAltAz.Margin = new Padding(4, 3, 4, 3);
			this.txtAltAz.Name = "txtAltAz";
			this.txtAltAz.ReadOnly = true;
			this.txtAltAz.Size = new Size(93, 26);
			this.txtAltAz.TabIndex = 101;
			this.txtAltAz.TabStop = false;
			//
			//txtRADec
			//
			this.txtRADec.BackColor = Color.FromKnownColor(KnownColor.Control);
			this.txtRADec.BorderStyle = BorderStyle.FixedSingle;
			this.txtRADec.Font = new System.Drawing.Font("Microsoft Sans Serif", 12f);
			this.txtRADec.ForeColor = Color.FromKnownColor(KnownColor.WindowText);
			this.txtRADec.Location = new Point(7, 17);
			this.txtRADec.Margin = new Padding(4, 3, 4, 3);
			this.txtRADec.Name = "txtRADec";
			this.txtRADec.ReadOnly = true;
			this.txtRADec.Size = new Size(127, 26);
			this.txtRADec.TabIndex = 6;
			this.txtRADec.TabStop = false;
			//
			//txtItemDescription
			//
			this.txtItemDescription.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
			this.txtItemDescription.BackColor = Color.FromKnownColor(KnownColor.Control);
			this.txtItemDescription.BorderStyle = BorderStyle.FixedSingle;
			this.txtItemDescription.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f);
			this.txtItemDescription.ForeColor = Color.FromKnownColor(KnownColor.WindowText);
			this.txtItemDescription.Location = new Point(250, 22);
			this.txtItemDescription.Margin = new Padding(4, 3, 4, 3);
			this.txtItemDescription.Name = "txtItemDescription";
			this.txtItemDescription.ReadOnly = true;
			this.txtItemDescription.Size = new Size(729, 22);
			this.txtItemDescription.TabIndex = 7;
			this.txtItemDescription.TabStop = false;
			this.ToolTip1.SetToolTip(this.txtItemDescription, "???");
			//
			//groupBoxObjects
			//
			this.groupBoxObjects.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
			this.groupBoxObjects.Controls.Add(this.Label1);
			this.groupBoxObjects.Controls.Add(this.lblMyObject);
			this.groupBoxObjects.Controls.Add(this.lblCurrObjGVCS);
			this.groupBoxObjects.Controls.Add(this.lblCurrObjectsSkyScanAlignStars);
			this.groupBoxObjects.Controls.Add(this.lblCurrObjNGC);
			this.groupBoxObjects.Controls.Add(this.lblCurrObjCaldwell);
			this.groupBoxObjects.Controls.Add(this.lblCurrObjMessier);
			this.groupBoxObjects.Controls.Add(this.lblCurrObjBrightStars);
			this.groupBoxObjects.Location = new Point(2, 500);
			this.groupBoxObjects.Margin = new Padding(4, 3, 4, 3);
			this.groupBoxObjects.Name = "groupBoxObjects";
			this.groupBoxObjects.Padding = new Padding(4, 3, 4, 3);
			this.groupBoxObjects.Size = new Size(172, 223);
			this.groupBoxObjects.TabIndex = 2;
			this.groupBoxObjects.TabStop = false;
			this.groupBoxObjects.Text = "Objects Displayed";
			//
			//Label1
			//
			this.Label1.AutoSize = true;
			this.Label1.Location = new Point(5, 183);
			this.Label1.Margin = new Padding(4, 0, 4, 0);
			this.Label1.Name = "Label1";
			this.Label1.Size = new Size(153, 30);
			this.Label1.TabIndex = 9;
			this.Label1.Text = "UCAC4: Right click on chart" + "\r" + "\n" + "to show stars to mag 17";
			//
			//lblMyObject
			//
			this.lblMyObject.AutoSize = true;
			this.lblMyObject.Location = new Point(9, 112);
			this.lblMyObject.Margin = new Padding(4, 0, 4, 0);
			this.lblMyObject.Name = "lblMyObject";
			this.lblMyObject.Size = new Size(79, 15);
			this.lblMyObject.TabIndex = 6;
			this.lblMyObject.Text = "My Objects: 0";
			//
			//lblCurrObjGVCS
			//
			this.lblCurrObjGVCS.AutoSize = true;
			this.lblCurrObjGVCS.Location = new Point(9, 159);
			this.lblCurrObjGVCS.Margin = new Padding(4, 0, 4, 0);
			this.lblCurrObjGVCS.Name = "lblCurrObjGVCS";
			this.lblCurrObjGVCS.Size = new Size(76, 15);
			this.lblCurrObjGVCS.TabIndex = 8;
			this.lblCurrObjGVCS.Text = "GCVS Stars: 0";
			//
			//lblCurrObjectsSkyScanAlignStars
			//
			this.lblCurrObjectsSkyScanAlignStars.AutoSize = true;
			this.lblCurrObjectsSkyScanAlignStars.Location = new Point(9, 135);
			this.lblCurrObjectsSkyScanAlignStars.Margin = new Padding(4, 0, 4, 0);
			this.lblCurrObjectsSkyScanAlignStars.Name = "lblCurrObjectsSkyScanAlignStars";
			this.lblCurrObjectsSkyScanAlignStars.Size = new Size(121, 15);
			this.lblCurrObjectsSkyScanAlignStars.TabIndex = 7;
			this.lblCurrObjectsSkyScanAlignStars.Text = "SkyScan Align Stars: 0";
			//
			//lblCurrObjNGC
			//
			this.lblCurrObjNGC.AutoSize = true;
			this.lblCurrObjNGC.Location = new Point(9, 89);
			this.lblCurrObjNGC.Margin = new Padding(4, 0, 4, 0);
			this.lblCurrObjNGC.Name = "lblCurrObjNGC";
			this.lblCurrObjNGC.Size = new Size(81, 15);
			this.lblCurrObjNGC.TabIndex = 5;
			this.lblCurrObjNGC.Text = "NGC: 0 Best: 0";
			//
			//lblCurrObjCaldwell
			//
			this.lblCurrObjCaldwell.AutoSize = true;
			this.lblCurrObjCaldwell.Location = new Point(9, 66);
			this.lblCurrObjCaldwell.Margin = new Padding(4, 0, 4, 0);
			this.lblCurrObjCaldwell.Name = "lblCurrObjCaldwell";
			this.lblCurrObjCaldwell.Size = new Size(64, 15);
			this.lblCurrObjCaldwell.TabIndex = 3;
			this.lblCurrObjCaldwell.Text = "Caldwell: 0";
			//
			//lblCurrObjMessier
			//
			this.lblCurrObjMessier.AutoSize = true;
			this.lblCurrObjMessier.Location = new Point(9, 43);
			this.lblCurrObjMessier.Margin = new Padding(4, 0, 4, 0);
			this.lblCurrObjMessier.Name = "lblCurrObjMessier";
			this.lblCurrObjMessier.Size = new Size(59, 15);
			this.lblCurrObjMessier.TabIndex = 2;
			this.lblCurrObjMessier.Text = "Messier: 0";
			//
			//lblCurrObjBrightStars
			//
			this.lblCurrObjBrightStars.AutoSize = true;
			this.lblCurrObjBrightStars.Location = new Point(9, 21);
			this.lblCurrObjBrightStars.Margin = new Padding(4, 0, 4, 0);
			this.lblCurrObjBrightStars.Name = "lblCurrObjBrightStars";
			this.lblCurrObjBrightStars.Size = new Size(93, 15);
			this.lblCurrObjBrightStars.TabIndex = 0;
			this.lblCurrObjBrightStars.Text = "Stars to mag x: 0";
			//
			//ToolStripOptions
			//
			this.ToolStripOptions.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
			this.ToolStripOptions.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {this.cmdStarsMagIncrement, this.txtDisplayStarsToMag, this.cmdStarsMagDecrement, this.ToolStripSeparator1, this.cmdStarNamesMagIncrement, this.txtDisplayStarNamesToMag, this.cmdStarNamesMagDecrement, this.ToolStripSeparator3, this.ToolStripDropDownResetView, this.btnFindObject, this.btnListObjects, this.menuDisplayObjects, this.btnDisplayObjectsFilters, this.btnPrint});
			this.ToolStripOptions.Location = new Point(0, 0);
			this.ToolStripOptions.Name = "ToolStripOptions";
			this.ToolStripOptions.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
			this.ToolStripOptions.Size = new Size(1182, 25);
			this.ToolStripOptions.TabIndex = 2;
			//
			//cmdStarsMagIncrement
			//
			this.cmdStarsMagIncrement.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.cmdStarsMagIncrement.Font = new System.Drawing.Font("Segoe UI", 9.75f, System.Drawing.FontStyle.Bold);
			this.cmdStarsMagIncrement.Image = (System.Drawing.Image) resources.GetObject("cmdStarsMagIncrement.Image");
			this.cmdStarsMagIncrement.ImageTransparentColor = Color.Magenta;
			this.cmdStarsMagIncrement.Name = "cmdStarsMagIncrement";
			this.cmdStarsMagIncrement.Size = new Size(23, 22);
			this.cmdStarsMagIncrement.Text = "-";
			this.cmdStarsMagIncrement.ToolTipText = "Display stars to mag decrement";
			this.cmdStarsMagIncrement.Click += new System.EventHandler(this.cmdStarsMagIncrement_Click);
			//
			//txtDisplayStarsToMag
			//
			this.txtDisplayStarsToMag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.txtDisplayStarsToMag.Name = "txtDisplayStarsToMag";
			this.txtDisplayStarsToMag.ReadOnly = true;
			this.txtDisplayStarsToMag.Size = new Size(29, 25);
			this.txtDisplayStarsToMag.TextBoxTextAlign = HorizontalAlignment.Center;
			this.txtDisplayStarsToMag.ToolTipText = "Display stars to mag";
			//
			//cmdStarsMagDecrement
			//
			this.cmdStarsMagDecrement.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.cmdStarsMagDecrement.Font = new System.Drawing.Font("Segoe UI", 9.75f, System.Drawing.FontStyle.Bold);
			this.cmdStarsMagDecrement.Image = (System.Drawing.Image) resources.GetObject("cmdStarsMagDecrement.Image");
			this.cmdStarsMagDecrement.ImageTransparentColor = Color.Magenta;
			this.cmdStarsMagDecrement.Name = "cmdStarsMagDecrement";
			this.cmdStarsMagDecrement.Size = new Size(23, 22);
			this.cmdStarsMagDecrement.Text = "+";
			this.cmdStarsMagDecrement.ToolTipText = "Display stars to mag increment";
			this.cmdStarsMagDecrement.Click += new System.EventHandler(this.cmdStarsMagDecrement_Click);
			//
			//ToolStripSeparator1
			//
			this.ToolStripSeparator1.Name = "ToolStripSeparator1";
			this.ToolStripSeparator1.Size = new Size(6, 25);
			//
			//cmdStarNamesMagIncrement
			//
			this.cmdStarNamesMagIncrement.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.cmdStarNamesMagIncrement.Font = new System.Drawing.Font("Segoe UI", 9.75f, System.Drawing.FontStyle.Bold);
			this.cmdStarNamesMagIncrement.Image = (System.Drawing.Image) resources.GetObject("cmdStarNamesMagIncrement.Image");
			this.cmdStarNamesMagIncrement.ImageTransparentColor = Color.Magenta;
			this.cmdStarNamesMagIncrement.Name = "cmdStarNamesMagIncrement";
			this.cmdStarNamesMagIncrement.Size = new Size(23, 22);
			this.cmdStarNamesMagIncrement.Text = "-";
			this.cmdStarNamesMagIncrement.ToolTipText = "Display star names to mag decrement";
			this.cmdStarNamesMagIncrement.Click += new System.EventHandler(this.cmdStarNamesMagIncrement_Click);
			//
			//txtDisplayStarNamesToMag
			//
			this.txtDisplayStarNamesToMag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.txtDisplayStarNamesToMag.Name = "txtDisplayStarNamesToMag";
			this.txtDisplayStarNamesToMag.ReadOnly = true;
			this.txtDisplayStarNamesToMag.Size = new Size(29, 25);
			this.txtDisplayStarNamesToMag.TextBoxTextAlign = HorizontalAlignment.Center;
			this.txtDisplayStarNamesToMag.ToolTipText = "Display star names to mag";
			//
			//cmdStarNamesMagDecrement
			//
			this.cmdStarNamesMagDecrement.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.cmdStarNamesMagDecrement.Font = new System.Drawing.Font("Segoe UI", 9.75f, System.Drawing.FontStyle.Bold);
			this.cmdStarNamesMagDecrement.Image = (System.Drawing.Image) resources.GetObject("cmdStarNamesMagDecrement.Image");
			this.cmdStarNamesMagDecrement.ImageTransparentColor = Color.Magenta;
			this.cmdStarNamesMagDecrement.Name = "cmdStarNamesMagDecrement";
			this.cmdStarNamesMagDecrement.Size = new Size(23, 22);
			this.cmdStarNamesMagDecrement.Text = "+";
			this.cmdStarNamesMagDecrement.ToolTipText = "Display star names to mag increment";
			this.cmdStarNamesMagDecrement.Click += new System.EventHandler(this.cmdStarNamesMagDecrement_Click);
			//
			//ToolStripSeparator3
			//
			this.ToolStripSeparator3.Name = "ToolStripSeparator3";
			this.ToolStripSeparator3.Size = new Size(6, 25);
			//
			//ToolStripDropDownResetView
			//
			this.ToolStripDropDownResetView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.ToolStripDropDownResetView.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {this.ZoomToolStripMenuItem, this.ToStartupToolStripMenuItem, this.ClearEverythingToolStripMenuItem});
			this.ToolStripDropDownResetView.Image = (System.Drawing.Image) resources.GetObject("ToolStripDropDownResetView.Image");
			this.ToolStripDropDownResetView.ImageTransparentColor = Color.Magenta;
			this.ToolStripDropDownResetView.Name = "ToolStripDropDownResetView";
			this.ToolStripDropDownResetView.Size = new Size(76, 22);
			this.ToolStripDropDownResetView.Text = "Reset View";
			//
			//ZoomToolStripMenuItem
			//
			this.ZoomToolStripMenuItem.Name = "ZoomToolStripMenuItem";
			this.ZoomToolStripMenuItem.Size = new Size(160, 22);
			this.ZoomToolStripMenuItem.Text = "Zoom";
			this.ZoomToolStripMenuItem.Click += new System.EventHandler(this.ZoomToolStripMenuItem_Click);
			//
			//ToStartupToolStripMenuItem
			//
			this.ToStartupToolStripMenuItem.Name = "ToStartupToolStripMenuItem";
			this.ToStartupToolStripMenuItem.Size = new Size(160, 22);
			this.ToStartupToolStripMenuItem.Text = "To startup view";
			this.ToStartupToolStripMenuItem.Click += new System.EventHandler(this.ToStartupToolStripMenuItem_Click);
			//
			//ClearEverythingToolStripMenuItem
			//
			this.ClearEverythingToolStripMenuItem.Name = "ClearEverythingToolStripMenuItem";
			this.ClearEverythingToolStripMenuItem.Size = new Size(160, 22);
			this.ClearEverythingToolStripMenuItem.Text = "Clear everything";
			this.ClearEverythingToolStripMenuItem.Click += new System.EventHandler(this.ClearEverythingToolStripMenuItem_Click);
			//
			//btnFindObject
			//
			this.btnFindObject.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.btnFindObject.Image = (System.Drawing.Image) resources.GetObject("btnFindObject.Image");
			this.btnFindObject.ImageTransparentColor = Color.Magenta;
			this.btnFindObject.Name = "btnFindObject";
			this.btnFindObject.Padding = new Padding(2, 0, 2, 0);
			this.btnFindObject.Size = new Size(76, 22);
			this.btnFindObject.Text = "Find Object";
			this.btnFindObject.Click += new System.EventHandler(this.btnFindObject_Click);
			//
			//btnListObjects
			//
			this.btnListObjects.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.btnListObjects.Image = (System.Drawing.Image) resources.GetObject("btnListObjects.Image");
			this.btnListObjects.ImageTransparentColor = Color.Magenta;
			this.btnListObjects.Name = "btnListObjects";
			this.btnListObjects.Padding = new Padding(2, 0, 2, 0);
			this.btnListObjects.Size = new Size(76, 22);
			this.btnListObjects.Text = "List Objects";
			this.btnListObjects.Click += new System.EventHandler(this.btnListObjects_Click);
			//
			//menuDisplayObjects
			//
			this.menuDisplayObjects.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.menuDisplayObjects.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {this.menuDisplayStars, this.menuDisplayStarNames, this.menuDisplayVarStarsBest, this.menuDisplayGCVSVariableStars, this.menuDisplayDoubleStars, this.menuDisplayG2VStars, this.menuDisplaySkyscanAlignStars, this.ToolStripSeparator5, this.menuDisplayConstShape, this.menuDisplayConstBorder, this.menuDisplayRADecGrid, this.ToolStripSeparator6, this.menuDisplayMessier, this.menuDisplayCaldwell, this.menuDisplayNGC, this.menuDisplayNGCBest, this.menuDisplayMyObjects, this.menuDisplayQuasars, this.chkDisplaySizeMagDSO, this.ToolStripSeparator11, this.chkDisplayObjectImage, this.chkDisplayASCOMScopeStatus, this.ToolStripSeparator12, this.chkDisplayBlackOnWhite});
			this.menuDisplayObjects.Image = (System.Drawing.Image) resources.GetObject("menuDisplayObjects.Image");
			this.menuDisplayObjects.ImageTransparentColor = Color.Magenta;
			this.menuDisplayObjects.Name = "menuDisplayObjects";
			this.menuDisplayObjects.Size = new Size(58, 22);
			this.menuDisplayObjects.Text = "Display";
			//
			//menuDisplayStars
			//
			this.menuDisplayStars.Checked = true;
			this.menuDisplayStars.CheckOnClick = true;
			this.menuDisplayStars.CheckState = System.Windows.Forms.CheckState.Checked;
			this.menuDisplayStars.Name = "menuDisplayStars";
			this.menuDisplayStars.Size = new Size(248, 22);
			this.menuDisplayStars.Text = "Stars";
			this.menuDisplayStars.Click += new System.EventHandler(this.menuDisplay_Click);
			//
			//menuDisplayStarNames
			//
			this.menuDisplayStarNames.Checked = true;
			this.menuDisplayStarNames.CheckOnClick = true;
			this.menuDisplayStarNames.CheckState = System.Windows.Forms.CheckState.Checked;
			this.menuDisplayStarNames.Name = "menuDisplayStarNames";
			this.menuDisplayStarNames.Size = new Size(248, 22);
			this.menuDisplayStarNames.Text = "Star Names";
			this.menuDisplayStarNames.Click += new System.EventHandler(this.menuDisplay_Click);
			//
			//menuDisplayVarStarsBest
			//
			this.menuDisplayVarStarsBest.CheckOnClick = true;
			this.menuDisplayVarStarsBest.Name = "menuDisplayVarStarsBest";
			this.menuDisplayVarStarsBest.Size = new Size(248, 22);
			this.menuDisplayVarStarsBest.Text = "Variable Stars - Best";
			this.menuDisplayVarStarsBest.Click += new System.EventHandler(this.menuDisplay_Click);
			//
			//menuDisplayGCVSVariableStars
			//
			this.menuDisplayGCVSVariableStars.CheckOnClick = true;
			this.menuDisplayGCVSVariableStars.Name = "menuDisplayGCVSVariableStars";
			this.menuDisplayGCVSVariableStars.Size = new Size(248, 22);
			this.menuDisplayGCVSVariableStars.Text = "Variable Stars - GCVS";
			this.menuDisplayGCVSVariableStars.Click += new System.EventHandler(this.menuDisplay_Click);
			//
			//menuDisplayDoubleStars
			//
			this.menuDisplayDoubleStars.CheckOnClick = true;
			this.menuDisplayDoubleStars.Name = "menuDisplayDoubleStars";
			this.menuDisplayDoubleStars.Size = new Size(248, 22);
			this.menuDisplayDoubleStars.Text = "Double Stars - Best";
			this.menuDisplayDoubleStars.Click += new System.EventHandler(this.menuDisplay_Click);
			//
			//menuDisplayG2VStars
			//
			this.menuDisplayG2VStars.CheckOnClick = true;
			this.menuDisplayG2VStars.Name = "menuDisplayG2VStars";
			this.menuDisplayG2VStars.Size = new Size(248, 22);
			this.menuDisplayG2VStars.Text = "G2V Stars";
			this.menuDisplayG2VStars.Click += new System.EventHandler(this.menuDisplay_Click);
			//
			//menuDisplaySkyscanAlignStars
			//
			this.menuDisplaySkyscanAlignStars.CheckOnClick = true;
			this.menuDisplaySkyscanAlignStars.Name = "menuDisplaySkyscanAlignStars";
			this.menuDisplaySkyscanAlignStars.Size = new Size(248, 22);
			this.menuDisplaySkyscanAlignStars.Text = "SkyScan Align Stars";
			this.menuDisplaySkyscanAlignStars.Click += new System.EventHandler(this.menuDisplay_Click);
			//
			//ToolStripSeparator5
			//
			this.ToolStripSeparator5.Name = "ToolStripSeparator5";
			this.ToolStripSeparator5.Size = new Size(245, 6);
			//
			//menuDisplayConstShape
			//
			this.menuDisplayConstShape.Checked = true;
			this.menuDisplayConstShape.CheckOnClick = true;
			this.menuDisplayConstShape.CheckState = System.Windows.Forms.CheckState.Checked;
			this.menuDisplayConstShape.Name = "menuDisplayConstShape";
			this.menuDisplayConstShape.Size = new Size(248, 22);
			this.menuDisplayConstShape.Text = "Constellation Shape";
			this.menuDisplayConstShape.Click += new System.EventHandler(this.menuDisplay_Click);
			//
			//menuDisplayConstBorder
			//
			this.menuDisplayConstBorder.Checked = true;
			this.menuDisplayConstBorder.CheckOnClick = true;
			this.menuDisplayConstBorder.CheckState = System.Windows.Forms.CheckState.Checked;
			this.menuDisplayConstBorder.Name = "menuDisplayConstBorder";
			this.menuDisplayConstBorder.Size = new Size(248, 22);
			this.menuDisplayConstBorder.Text = "Constellation Border";
			this.menuDisplayConstBorder.Click += new System.EventHandler(this.menuDisplay_Click);
			//
			//menuDisplayRADecGrid
			//
			this.menuDisplayRADecGrid.CheckOnClick = true;
			this.menuDisplayRADecGrid.Name = "menuDisplayRADecGrid";
			this.menuDisplayRADecGrid.Size = new Size(248, 22);
			this.menuDisplayRADecGrid.Text = "RA and Dec Grid";
			this.menuDisplayRADecGrid.Click += new System.EventHandler(this.menuDisplay_Click);
			//
			//ToolStripSeparator6
			//
			this.ToolStripSeparator6.Name = "ToolStripSeparator6";
			this.ToolStripSeparator6.Size = new Size(245, 6);
			//
			//menuDisplayMessier
			//
			this.menuDisplayMessier.Checked = true;
			this.menuDisplayMessier.CheckOnClick = true;
			this.menuDisplayMessier.CheckState = System.Windows.Forms.CheckState.Checked;
			this.menuDisplayMessier.Name = "menuDisplayMessier";
			this.menuDisplayMessier.Size = new Size(248, 22);
			this.menuDisplayMessier.Text = "Messier";
			this.menuDisplayMessier.Click += new System.EventHandler(this.menuDisplay_Click);
			//
			//menuDisplayCaldwell
			//
			this.menuDisplayCaldwell.Checked = true;
			this.menuDisplayCaldwell.CheckOnClick = true;
			this.menuDisplayCaldwell.CheckState = System.Windows.Forms.CheckState.Checked;
			this.menuDisplayCaldwell.Name = "menuDisplayCaldwell";
			this.menuDisplayCaldwell.Size = new Size(248, 22);
			this.menuDisplayCaldwell.Text = "Caldwell";
			this.menuDisplayCaldwell.Click += new System.EventHandler(this.menuDisplay_Click);
			//
			//menuDisplayNGC
			//
			this.menuDisplayNGC.CheckOnClick = true;
			this.menuDisplayNGC.Name = "menuDisplayNGC";
			this.menuDisplayNGC.Size = new Size(248, 22);
			this.menuDisplayNGC.Text = "NGC/IC";
			this.menuDisplayNGC.Click += new System.EventHandler(this.menuDisplay_Click);
			//
			//menuDisplayNGCBest
			//
			this.menuDisplayNGCBest.CheckOnClick = true;
			this.menuDisplayNGCBest.Name = "menuDisplayNGCBest";
			this.menuDisplayNGCBest.Size = new Size(248, 22);
			this.menuDisplayNGCBest.Text = "NGC Best";
			this.menuDisplayNGCBest.Click += new System.EventHandler(this.menuDisplay_Click);
			//
			//menuDisplayMyObjects
			//
			this.menuDisplayMyObjects.CheckOnClick = true;
			this.menuDisplayMyObjects.Name = "menuDisplayMyObjects";
			this.menuDisplayMyObjects.Size = new Size(248, 22);
			this.menuDisplayMyObjects.Text = "Observation list objects";
			this.menuDisplayMyObjects.Click += new System.EventHandler(this.menuDisplay_Click);
			//
			//menuDisplayQuasars
			//
			this.menuDisplayQuasars.CheckOnClick = true;
			this.menuDisplayQuasars.Name = "menuDisplayQuasars";
			this.menuDisplayQuasars.Size = new Size(248, 22);
			this.menuDisplayQuasars.Text = "Quasars";
			this.menuDisplayQuasars.Click += new System.EventHandler(this.menuDisplay_Click);
			//
			//chkDisplaySizeMagDSO
			//
			this.chkDisplaySizeMagDSO.CheckOnClick = true;
			this.chkDisplaySizeMagDSO.Name = "chkDisplaySizeMagDSO";
			this.chkDisplaySizeMagDSO.Size = new Size(248, 22);
			this.chkDisplaySizeMagDSO.Text = "Show size and mag next to DSO's";
			this.chkDisplaySizeMagDSO.Click += new System.EventHandler(this.menuDisplay_Click);
			//
			//ToolStripSeparator11
			//
			this.ToolStripSeparator11.Name = "ToolStripSeparator11";
			this.ToolStripSeparator11.Size = new Size(245, 6);
			//
			//chkDisplayObjectImage
			//
			this.chkDisplayObjectImage.Checked = true;
			this.chkDisplayObjectImage.CheckOnClick = true;
			this.chkDisplayObjectImage.CheckState = System.Windows.Forms.CheckState.Checked;
			this.chkDisplayObjectImage.Name = "chkDisplayObjectImage";
			this.chkDisplayObjectImage.Size = new Size(248, 22);
			this.chkDisplayObjectImage.Text = "DSO image window";
			this.chkDisplayObjectImage.Click += new System.EventHandler(this.menuDisplay_Click);
			//
			//chkDisplayASCOMScopeStatus
			//
			this.chkDisplayASCOMScopeStatus.CheckOnClick = true;
			this.chkDisplayASCOMScopeStatus.Name = "chkDisplayASCOMScopeStatus";
			this.chkDisplayASCOMScopeStatus.Size = new Size(248, 22);
			this.chkDisplayASCOMScopeStatus.Text = "ASCOM scope status window";
			this.chkDisplayASCOMScopeStatus.CheckStateChanged += new System.EventHandler(this.chkDisplayASCOMScopeStatus_CheckStateChanged);
			this.chkDisplayASCOMScopeStatus.Click += new System.EventHandler(this.chkDisplayASCOMScopeStatus_Click);
			//
			//ToolStripSeparator12
			//
			this.ToolStripSeparator12.Name = "ToolStripSeparator12";
			this.ToolStripSeparator12.Size = new Size(245, 6);
			//
			//chkDisplayBlackOnWhite
			//
			this.chkDisplayBlackOnWhite.CheckOnClick = true;
			this.chkDisplayBlackOnWhite.Name = "chkDisplayBlackOnWhite";
			this.chkDisplayBlackOnWhite.Size = new Size(248, 22);
			this.chkDisplayBlackOnWhite.Text = "Black on white";
			this.chkDisplayBlackOnWhite.CheckStateChanged += new System.EventHandler(this.chkDisplayBlackOnWhite_CheckStateChanged);
			//
			//btnDisplayObjectsFilters
			//
			this.btnDisplayObjectsFilters.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.btnDisplayObjectsFilters.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {this.NGCToolStripMenuItem, this.NGCBestToolStripMenuItem, this.gCVSToolStripMenuItem, this.G2VStarsToolStripMenuItem, this.UCAC4StarsToolStripMenuItem});
			this.btnDisplayObjectsFilters.Image = (System.Drawing.Image) resources.GetObject("btnDisplayObjectsFilters.Image");
			this.btnDisplayObjectsFilters.ImageTransparentColor = Color.Magenta;
			this.btnDisplayObjectsFilters.Name = "btnDisplayObjectsFilters";
			this.btnDisplayObjectsFilters.Size = new Size(92, 22);
			this.btnDisplayObjectsFilters.Text = "Display Filters";
			//
			//NGCToolStripMenuItem
			//
			this.NGCToolStripMenuItem.Name = "NGCToolStripMenuItem";
			this.NGCToolStripMenuItem.Size = new Size(143, 22);
			this.NGCToolStripMenuItem.Text = "NGC/IC";
			this.NGCToolStripMenuItem.Click += new System.EventHandler(this.NGCToolStripMenuItem_Click);
			//
			//NGCBestToolStripMenuItem
			//
			this.NGCBestToolStripMenuItem.Name = "NGCBestToolStripMenuItem";
			this.NGCBestToolStripMenuItem.Size = new Size(143, 22);
			this.NGCBestToolStripMenuItem.Text = "NGC Best";
			this.NGCBestToolStripMenuItem.Click += new System.EventHandler(this.NGCBestToolStripMenuItem_Click);
			//
			//gCVSToolStripMenuItem
			//
			this.gCVSToolStripMenuItem.Name = "gCVSToolStripMenuItem";
			this.gCVSToolStripMenuItem.Size = new Size(143, 22);
			this.gCVSToolStripMenuItem.Text = "Variable Stars";
			this.gCVSToolStripMenuItem.Click += new System.EventHandler(this.gCVSToolStripMenuItem1_Click);
			//
			//G2VStarsToolStripMenuItem
			//
			this.G2VStarsToolStripMenuItem.Name = "G2VStarsToolStripMenuItem";
			this.G2VStarsToolStripMenuItem.Size = new Size(143, 22);
			this.G2VStarsToolStripMenuItem.Text = "G2V Stars";
			this.G2VStarsToolStripMenuItem.Click += new System.EventHandler(this.G2VStarsToolStripMenuItem_Click);
			//
			//UCAC4StarsToolStripMenuItem
			//
			this.UCAC4StarsToolStripMenuItem.Name = "UCAC4StarsToolStripMenuItem";
			this.UCAC4StarsToolStripMenuItem.Size = new Size(143, 22);
			this.UCAC4StarsToolStripMenuItem.Text = "UCAC4 Stars";
			this.UCAC4StarsToolStripMenuItem.Click += new System.EventHandler(this.UCAC4StarsToolStripMenuItem_Click);
			//
			//btnPrint
			//
			this.btnPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.btnPrint.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {this.PageSetupToolStripMenuItem, this.ScalePageToFitToolStripMenuItem, this.PrintPreviewToolStripMenuItem, this.PrintToolStripMenuItem});
			this.btnPrint.Image = (System.Drawing.Image) resources.GetObject("btnPrint.Image");
			this.btnPrint.ImageTransparentColor = Color.Magenta;
			this.btnPrint.Name = "btnPrint";
			this.btnPrint.Padding = new Padding(2, 0, 2, 0);
			this.btnPrint.Size = new Size(52, 22);
			this.btnPrint.Text = "Print";
			//
			//PageSetupToolStripMenuItem
			//
			this.PageSetupToolStripMenuItem.Name = "PageSetupToolStripMenuItem";
			this.PageSetupToolStripMenuItem.Size = new Size(160, 22);
			this.PageSetupToolStripMenuItem.Text = "Page Setup";
			this.PageSetupToolStripMenuItem.Click += new System.EventHandler(this.pageSetupToolStripMenuItem_Click);
			//
			//ScalePageToFitToolStripMenuItem
			//
			this.ScalePageToFitToolStripMenuItem.Checked = true;
			this.ScalePageToFitToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked;
			this.ScalePageToFitToolStripMenuItem.Name = "ScalePageToFitToolStripMenuItem";
			this.ScalePageToFitToolStripMenuItem.Size = new Size(160, 22);
			this.ScalePageToFitToolStripMenuItem.Text = "Scale to Fit Page";
			this.ScalePageToFitToolStripMenuItem.Click += new System.EventHandler(this.scalePageToFitToolStripMenuItem_Click);
			//
			//PrintPreviewToolStripMenuItem
			//
			this.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem";
			this.PrintPreviewToolStripMenuItem.Size = new Size(160, 22);
			this.PrintPreviewToolStripMenuItem.Text = "Print Preview";
			this.PrintPreviewToolStripMenuItem.Click += new System.EventHandler(this.printPreviewToolStripMenuItem_Click);
			//
			//PrintToolStripMenuItem
			//
			this.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem";
			this.PrintToolStripMenuItem.Size = new Size(160, 22);
			this.PrintToolStripMenuItem.Text = "Print";
			this.PrintToolStripMenuItem.Click += new System.EventHandler(this.printToolStripMenuItem_Click);
			//
			//showOptions
			//
			this.showOptions.Dock = DockStyle.None;
			this.showOptions.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
			this.showOptions.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {this.showStars, this.showStarNames, this.ToolStripSeparator9, this.showGCVSvariableStars, this.showBestDoubleStars, this.showSkyScanAlignmentStars, this.ToolStripSeparator8, this.showConstShapes, this.showConstBorders, this.showRAandDecGrid, this.ToolStripSeparator2, this.btnShowMessier, this.btnShowCaldwell, this.btnShowHerscell400, this.btnShowNGC, this.btnShowNGCBest, this.btnShowMyObjects, this.ToolStripSeparator4, this.btnBlackOnWhite, this.ToolStripSeparator10, this.btnConnectScope, this.btnSlewScope, this.btnGotoSelectedObject, this.btnSlewToRAdec, this.btnSyncScope});
			this.showOptions.Location = new Point(0, 29);
			this.showOptions.Name = "showOptions";
			this.showOptions.Padding = new Padding(2, 0, 2, 0);
			this.showOptions.Size = new Size(759, 31);
			this.showOptions.TabIndex = 3;
			//
			//showStars
			//
			this.showStars.Checked = true;
			this.showStars.CheckOnClick = true;
			this.showStars.CheckState = System.Windows.Forms.CheckState.Checked;
			this.showStars.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.showStars.Image = (System.Drawing.Image) resources.GetObject("showStars.Image");
			this.showStars.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
			this.showStars.ImageTransparentColor = Color.Magenta;
			this.showStars.Name = "showStars";
			this.showStars.Size = new Size(28, 28);
			this.showStars.ToolTipText = "Show Stars";
			this.showStars.Click += new System.EventHandler(this.menuOptions_Click);
			//
			//showStarNames
			//
			this.showStarNames.Checked = true;
			this.showStarNames.CheckOnClick = true;
			this.showStarNames.CheckState = System.Windows.Forms.CheckState.Checked;
			this.showStarNames.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.showStarNames.Image = (System.Drawing.Image) resources.GetObject("showStarNames.Image");
			this.showStarNames.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
			this.showStarNames.ImageTransparentColor = Color.Magenta;
			this.showStarNames.Name = "showStarNames";
			this.showStarNames.Padding = new Padding(2, 0, 2, 0);
			this.showStarNames.Size = new Size(32, 28);
			this.showStarNames.ToolTipText = "Show Star Names";
			this.showStarNames.Click += new System.EventHandler(this.menuOptions_Click);
			//
			//ToolStripSeparator9
			//
			this.ToolStripSeparator9.Name = "ToolStripSeparator9";
			this.ToolStripSeparator9.Size = new Size(6, 31);
			//
			//showGCVSvariableStars
			//
			this.showGCVSvariableStars.CheckOnClick = true;
			this.showGCVSvariableStars.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.showGCVSvariableStars.Image = (System.Drawing.Image) resources.GetObject("showGCVSvariableStars.Image");
			this.showGCVSvariableStars.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
			this.showGCVSvariableStars.ImageTransparentColor = Color.Magenta;
			this.showGCVSvariableStars.Name = "showGCVSvariableStars";
			this.showGCVSvariableStars.Padding = new Padding(2, 0, 2, 0);
			this.showGCVSvariableStars.Size = new Size(30, 28);
			this.showGCVSvariableStars.ToolTipText = "Show GCVS Variable Stars";
			this.showGCVSvariableStars.Click += new System.EventHandler(this.menuOptions_Click);
			//
			//showBestDoubleStars
			//
			this.showBestDoubleStars.CheckOnClick = true;
			this.showBestDoubleStars.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.showBestDoubleStars.Image = (System.Drawing.Image) resources.GetObject("showBestDoubleStars.Image");
			this.showBestDoubleStars.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
			this.showBestDoubleStars.ImageTransparentColor = Color.Magenta;
			this.showBestDoubleStars.Name = "showBestDoubleStars";
			this.showBestDoubleStars.Padding = new Padding(2, 0, 2, 0);
			this.showBestDoubleStars.Size = new Size(30, 28);
			this.showBestDoubleStars.Text = "ToolStripButton4";
			this.showBestDoubleStars.ToolTipText = "Show Best Double Stars";
			this.showBestDoubleStars.Click += new System.EventHandler(this.menuOptions_Click);
			//
			//showSkyScanAlignmentStars
			//
			this.showSkyScanAlignmentStars.CheckOnClick = true;
			this.showSkyScanAlignmentStars.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.showSkyScanAlignmentStars.Image = (System.Drawing.Image) resources.GetObject("showSkyScanAlignmentStars.Image");
			this.showSkyScanAlignmentStars.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
			this.showSkyScanAlignmentStars.ImageTransparentColor = Color.Magenta;
			this.showSkyScanAlignmentStars.Name = "showSkyScanAlignmentStars";
			this.showSkyScanAlignmentStars.Padding = new Padding(2, 0, 2, 0);
			this.showSkyScanAlignmentStars.Size = new Size(32, 28);
			this.showSkyScanAlignmentStars.ToolTipText = "Show SkyScan Align Stars";
			this.showSkyScanAlignmentStars.Click += new System.EventHandler(this.menuOptions_Click);
			//
			//ToolStripSeparator8
			//
			this.ToolStripSeparator8.Name = "ToolStripSeparator8";
			this.ToolStripSeparator8.Size = new Size(6, 31);
			//
			//showConstShapes
			//
			this.showConstShapes.Checked = true;
			this.showConstShapes.CheckOnClick = true;
			this.showConstShapes.CheckState = System.Windows.Forms.CheckState.Checked;
			this.showConstShapes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.showConstShapes.Image = (System.Drawing.Image) resources.GetObject("showConstShapes.Image");
			this.showConstShapes.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
			this.showConstShapes.ImageTransparentColor = Color.Magenta;
			this.showConstShapes.Name = "showConstShapes";
			this.showConstShapes.Padding = new Padding(2, 0, 2, 0);
			this.showConstShapes.Size = new Size(32, 28);
			this.showConstShapes.Text = "ToolStripButton2";
			this.showConstShapes.ToolTipText = "Show Constellation Shapes";
			this.showConstShapes.Click += new System.EventHandler(this.menuOptions_Click);
			//
			//showConstBorders
			//
			this.showConstBorders.Checked = true;
			this.showConstBorders.CheckOnClick = true;
			this.showConstBorders.CheckState = System.Windows.Forms.CheckState.Checked;
			this.showConstBorders.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.showConstBorders.Image = (System.Drawing.Image) resources.GetObject("showConstBorders.Image");
			this.showConstBorders.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
			this.showConstBorders.ImageTransparentColor = Color.Magenta;
			this.showConstBorders.Name = "showConstBorders";
			this.showConstBorders.Padding = new Padding(2, 0, 2, 0);
			this.showConstBorders.Size = new Size(32, 28);
			this.showConstBorders.Text = "ToolStripButton1";
			this.showConstBorders.ToolTipText = "Show Constellation Borders";
			this.showConstBorders.Click += new System.EventHandler(this.menuOptions_Click);
			//
			//showRAandDecGrid
			//
			this.showRAandDecGrid.CheckOnClick = true;
			this.showRAandDecGrid.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.showRAandDecGrid.Image = (System.Drawing.Image) resources.GetObject("showRAandDecGrid.Image");
			this.showRAandDecGrid.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
			this.showRAandDecGrid.ImageTransparentColor = Color.Magenta;
			this.showRAandDecGrid.Name = "showRAandDecGrid";
			this.showRAandDecGrid.Padding = new Padding(2, 0, 2, 0);
			this.showRAandDecGrid.Size = new Size(32, 28);
			this.showRAandDecGrid.ToolTipText = "Show RA / Dec Grid";
			this.showRAandDecGrid.Click += new System.EventHandler(this.menuOptions_Click);
			//
			//ToolStripSeparator2
			//
			this.ToolStripSeparator2.Name = "ToolStripSeparator2";
			this.ToolStripSeparator2.Size = new Size(6, 31);
			//
			//btnShowMessier
			//
			this.btnShowMessier.Checked = true;
			this.btnShowMessier.CheckOnClick = true;
			this.btnShowMessier.CheckState = System.Windows.Forms.CheckState.Checked;
			this.btnShowMessier.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.btnShowMessier.Image = (System.Drawing.Image) resources.GetObject("btnShowMessier.Image");
			this.btnShowMessier.ImageTransparentColor = Color.Magenta;
			this.btnShowMessier.Margin = new Padding(1);
			this.btnShowMessier.Name = "btnShowMessier";
			this.btnShowMessier.Padding = new Padding(2, 0, 2, 0);
			this.btnShowMessier.Size = new Size(55, 29);
			this.btnShowMessier.Text = "Messier";
			this.btnShowMessier.ToolTipText = "Show Messier";
			this.btnShowMessier.Click += new System.EventHandler(this.menuOptions_Click);
			this.btnShowMessier.Paint += new System.Windows.Forms.PaintEventHandler(this.menubutton_Paint);
			//
			//btnShowCaldwell
			//
			this.btnShowCaldwell.Checked = true;
			this.btnShowCaldwell.CheckOnClick = true;
			this.btnShowCaldwell.CheckState = System.Windows.Forms.CheckState.Checked;
			this.btnShowCaldwell.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.btnShowCaldwell.Image = (System.Drawing.Image) resources.GetObject("btnShowCaldwell.Image");
			this.btnShowCaldwell.ImageTransparentColor = Color.Magenta;
			this.btnShowCaldwell.Margin = new Padding(1);
			this.btnShowCaldwell.Name = "btnShowCaldwell";
			this.btnShowCaldwell.Padding = new Padding(2, 0, 2, 0);
			this.btnShowCaldwell.Size = new Size(60, 29);
			this.btnShowCaldwell.Text = "Caldwell";
			this.btnShowCaldwell.ToolTipText = "Show Caldwell";
			this.btnShowCaldwell.Click += new System.EventHandler(this.menuOptions_Click);
			this.btnShowCaldwell.Paint += new System.Windows.Forms.PaintEventHandler(this.menubutton_Paint);
			//
			//btnShowHerscell400
			//
			this.btnShowHerscell400.CheckOnClick = true;
			this.btnShowHerscell400.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.btnShowHerscell400.Image = (System.Drawing.Image) resources.GetObject("btnShowHerscell400.Image");
			this.btnShowHerscell400.ImageTransparentColor = Color.Magenta;
			this.btnShowHerscell400.Margin = new Padding(1);
			this.btnShowHerscell400.Name = "btnShowHerscell400";
			this.btnShowHerscell400.Padding = new Padding(2, 0, 2, 0);
			this.btnShowHerscell400.Size = new Size(82, 29);
			this.btnShowHerscell400.Text = "Herschel 400";
			this.btnShowHerscell400.ToolTipText = "Show Herschel 400";
			this.btnShowHerscell400.Visible = false;
			this.btnShowHerscell400.Click += new System.EventHandler(this.menuOptions_Click);
			this.btnShowHerscell400.Paint += new System.Windows.Forms.PaintEventHandler(this.menubutton_Paint);
			//
			//btnShowNGC
			//
			this.btnShowNGC.CheckOnClick = true;
			this.btnShowNGC.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.btnShowNGC.Image = (System.Drawing.Image) resources.GetObject("btnShowNGC.Image");
			this.btnShowNGC.ImageTransparentColor = Color.Magenta;
			this.btnShowNGC.Margin = new Padding(1);
			this.btnShowNGC.Name = "btnShowNGC";
			this.btnShowNGC.Padding = new Padding(2, 0, 2, 0);
			this.btnShowNGC.Size = new Size(56, 29);
			this.btnShowNGC.Text = "NGC/IC";
			this.btnShowNGC.ToolTipText = "Show NGC and IC";
			this.btnShowNGC.Click += new System.EventHandler(this.menuOptions_Click);
			this.btnShowNGC.Paint += new System.Windows.Forms.PaintEventHandler(this.menubutton_Paint);
			//
			//btnShowNGCBest
			//
			this.btnShowNGCBest.CheckOnClick = true;
			this.btnShowNGCBest.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.btnShowNGCBest.Image = (System.Drawing.Image) resources.GetObject("btnShowNGCBest.Image");
			this.btnShowNGCBest.ImageTransparentColor = Color.Magenta;
			this.btnShowNGCBest.Margin = new Padding(1);
			this.btnShowNGCBest.Name = "btnShowNGCBest";
			this.btnShowNGCBest.Padding = new Padding(2, 0, 2, 0);
			this.btnShowNGCBest.Size = new Size(65, 29);
			this.btnShowNGCBest.Text = "NGC Best";
			this.btnShowNGCBest.ToolTipText = "Show NGC Best";
			this.btnShowNGCBest.Click += new System.EventHandler(this.menuOptions_Click);
			this.btnShowNGCBest.Paint += new System.Windows.Forms.PaintEventHandler(this.menubutton_Paint);
			//
			//btnShowMyObjects
			//
			this.btnShowMyObjects.CheckOnClick = true;
			this.btnShowMyObjects.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.btnShowMyObjects.Image = (System.Drawing.Image) resources.GetObject("btnShowMyObjects.Image");
			this.btnShowMyObjects.ImageTransparentColor = Color.Magenta;
			this.btnShowMyObjects.Margin = new Padding(1);
			this.btnShowMyObjects.Name = "btnShowMyObjects";
			this.btnShowMyObjects.Padding = new Padding(2, 0, 2, 0);
			this.btnShowMyObjects.Size = new Size(57, 29);
			this.btnShowMyObjects.Text = "Obs List";
			this.btnShowMyObjects.ToolTipText = "Show My Objects";
			this.btnShowMyObjects.Click += new System.EventHandler(this.menuOptions_Click);
			this.btnShowMyObjects.Paint += new System.Windows.Forms.PaintEventHandler(this.menubutton_Paint);
			//
			//ToolStripSeparator4
			//
			this.ToolStripSeparator4.Name = "ToolStripSeparator4";
			this.ToolStripSeparator4.Size = new Size(6, 31);
			//
			//btnBlackOnWhite
			//
			this.btnBlackOnWhite.CheckOnClick = true;
			this.btnBlackOnWhite.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.btnBlackOnWhite.Image = (System.Drawing.Image) resources.GetObject("btnBlackOnWhite.Image");
			this.btnBlackOnWhite.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
			this.btnBlackOnWhite.ImageTransparentColor = Color.Magenta;
			this.btnBlackOnWhite.Name = "btnBlackOnWhite";
			this.btnBlackOnWhite.Size = new Size(28, 28);
			this.btnBlackOnWhite.Text = "Black on white";
			this.btnBlackOnWhite.TextAlign = ContentAlignment.MiddleRight;
			this.btnBlackOnWhite.ToolTipText = "Black on white chart";
			this.btnBlackOnWhite.Click += new System.EventHandler(this.showChartBlackWhite_Click);
			//
			//ToolStripSeparator10
			//
			this.ToolStripSeparator10.Name = "ToolStripSeparator10";
			this.ToolStripSeparator10.Size = new Size(6, 31);
			//
			//btnConnectScope
			//
			this.btnConnectScope.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.btnConnectScope.Image = (System.Drawing.Image) resources.GetObject("btnConnectScope.Image");
			this.btnConnectScope.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
			this.btnConnectScope.ImageTransparentColor = Color.Magenta;
			this.btnConnectScope.Name = "btnConnectScope";
			this.btnConnectScope.Size = new Size(32, 28);
			this.btnConnectScope.ToolTipText = "Scope connection (ASCOM)";
			this.btnConnectScope.Click += new System.EventHandler(this.btnConnectScope_Click);
			//
			//btnSlewScope
			//
			this.btnSlewScope.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.btnSlewScope.Image = (System.Drawing.Image) resources.GetObject("btnSlewScope.Image");
			this.btnSlewScope.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
			this.btnSlewScope.ImageTransparentColor = Color.Magenta;
			this.btnSlewScope.Name = "btnSlewScope";
			this.btnSlewScope.Size = new Size(28, 28);
			this.btnSlewScope.ToolTipText = "Slew to last selected object";
			this.btnSlewScope.Click += new System.EventHandler(this.btnSlewScope_Click);
			//
			//btnGotoSelectedObject
			//
			this.btnGotoSelectedObject.AutoSize = false;
			this.btnGotoSelectedObject.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.btnGotoSelectedObject.Image = (System.Drawing.Image) resources.GetObject("btnGotoSelectedObject.Image");
			this.btnGotoSelectedObject.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
			this.btnGotoSelectedObject.ImageTransparentColor = Color.Magenta;
			this.btnGotoSelectedObject.Name = "btnGotoSelectedObject";
			this.btnGotoSelectedObject.Size = new Size(28, 28);
			this.btnGotoSelectedObject.Text = "toolStripButton1";
			this.btnGotoSelectedObject.Click += new System.EventHandler(this.btnGotoSelectedObject_Click);
			//
			//btnSlewToRAdec
			//
			this.btnSlewToRAdec.AutoSize = false;
			this.btnSlewToRAdec.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.btnSlewToRAdec.Image = (System.Drawing.Image) resources.GetObject("btnSlewToRAdec.Image");
			this.btnSlewToRAdec.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
			this.btnSlewToRAdec.ImageTransparentColor = Color.Magenta;
			this.btnSlewToRAdec.Name = "btnSlewToRAdec";
			this.btnSlewToRAdec.Size = new Size(28, 28);
			this.btnSlewToRAdec.Text = "toolStripButton2";
			this.btnSlewToRAdec.Click += new System.EventHandler(this.btnSlewToRAdec_Click);
			//
			//btnSyncScope
			//
			this.btnSyncScope.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
			this.btnSyncScope.Image = (System.Drawing.Image) resources.GetObject("btnSyncScope.Image");
			this.btnSyncScope.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
			this.btnSyncScope.ImageTransparentColor = Color.Magenta;
			this.btnSyncScope.Name = "btnSyncScope";
			this.btnSyncScope.Size = new Size(28, 28);
			this.btnSyncScope.ToolTipText = "Sync to last slewed object\'s position";
			this.btnSyncScope.Click += new System.EventHandler(this.btnSyncScope_Click);
			//
			//dataSetConstellations
			//
			this._DataSetConstellations.DataSetName = "NewDataSet";
			this.tmrShowScopePosition.Enabled = true;
			this.tmrShowScopePosition.Interval = 1500;
			this.tmrShowScopePosition.Tick += new System.EventHandler(this.tmrShowScopePosition_Tick);
			//
			//RightClickMenu
			//
			this.RightClickMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {this.RightClickMenuCurrObjectDetails, this.RightClickMenuTrackCurrObjectPos, this.RightClickAddCurrObjectTargetList, this.ToolStripSeparator14, this.RightClickMenuSlewToCurrObject, this.RightClickMenuSyncToCurrObject, this.ToolStripSeparatorSlew, this.RightClickMenuShowUCAC4Stars, this.ToolStripSeparator7, this.RightClickMenuResetView, this.RightClickMenuDisplayObjects});
			this.RightClickMenu.Name = "RightClickMenu";
			this.RightClickMenu.Size = new Size(287, 198);
			//
			//RightClickMenuCurrObjectDetails
			//
			this.RightClickMenuCurrObjectDetails.Name = "RightClickMenuCurrObjectDetails";
			this.RightClickMenuCurrObjectDetails.Size = new Size(286, 22);
			this.RightClickMenuCurrObjectDetails.Text = "Show current object details";
			this.RightClickMenuCurrObjectDetails.Click += new System.EventHandler(this.RightClickMenuCurrObjectDetails_Click);
			//
			//RightClickMenuTrackCurrObjectPos
			//
			this.RightClickMenuTrackCurrObjectPos.Name = "RightClickMenuTrackCurrObjectPos";
			this.RightClickMenuTrackCurrObjectPos.Size = new Size(286, 22);
			this.RightClickMenuTrackCurrObjectPos.Text = "Track current object position";
			this.RightClickMenuTrackCurrObjectPos.Click += new System.EventHandler(this.RightClickMenuTrackCurrObjectPos_Click);
			//
			//RightClickAddCurrObjectTargetList
			//
			this.RightClickAddCurrObjectTargetList.Name = "RightClickAddCurrObjectTargetList";
			this.RightClickAddCurrObjectTargetList.Size = new Size(286, 22);
			this.RightClickAddCurrObjectTargetList.Text = "Add current object to tonights target list";
			this.RightClickAddCurrObjectTargetList.Click += new System.EventHandler(this.RightClickAddCurrObjectTargetList_Click);
			//
			//ToolStripSeparator14
			//
			this.ToolStripSeparator14.Name = "ToolStripSeparator14";
			this.ToolStripSeparator14.Size = new Size(283, 6);
			//
			//RightClickMenuSlewToCurrObject
			//
			this.RightClickMenuSlewToCurrObject.Name = "RightClickMenuSlewToCurrObject";
			this.RightClickMenuSlewToCurrObject.Size = new Size(286, 22);
			this.RightClickMenuSlewToCurrObject.Text = "Slew to current object";
			this.RightClickMenuSlewToCurrObject.Click += new System.EventHandler(this.RightClickMenuSlewToCurrObject_Click);
			//
			//RightClickMenuSyncToCurrObject
			//
			this.RightClickMenuSyncToCurrObject.Name = "RightClickMenuSyncToCurrObject";
			this.RightClickMenuSyncToCurrObject.Size = new Size(286, 22);
			this.RightClickMenuSyncToCurrObject.Text = "Sync scope position with current object";
			this.RightClickMenuSyncToCurrObject.Click += new System.EventHandler(this.RightClickMenuSyncToCurrObject_Click);
			//
			//ToolStripSeparatorSlew
			//
			this.ToolStripSeparatorSlew.Name = "ToolStripSeparatorSlew";
			this.ToolStripSeparatorSlew.Size = new Size(283, 6);
			//
			//RightClickMenuShowUCAC4Stars
			//
			this.RightClickMenuShowUCAC4Stars.Name = "RightClickMenuShowUCAC4Stars";
			this.RightClickMenuShowUCAC4Stars.Size = new Size(286, 22);
			this.RightClickMenuShowUCAC4Stars.Text = "Show UCAC4 mag 16 stars here";
			this.RightClickMenuShowUCAC4Stars.Click += new System.EventHandler(this.RightClickMenuShowUCAC4Stars_Click);
			//
			//ToolStripSeparator7
			//
			this.ToolStripSeparator7.Name = "ToolStripSeparator7";
			this.ToolStripSeparator7.Size = new Size(283, 6);
			//
			//RightClickMenuResetView
			//
			this.RightClickMenuResetView.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {this.RightClickMenuZoomAndRotationClear, this.RightClickMenuToStartupViewReset, this.RightClickMenuClearEverything});
			this.RightClickMenuResetView.Name = "RightClickMenuResetView";
			this.RightClickMenuResetView.Size = new Size(286, 22);
			this.RightClickMenuResetView.Text = "Reset View";
			//
			//RightClickMenuZoomAndRotationClear
			//
			this.RightClickMenuZoomAndRotationClear.Name = "RightClickMenuZoomAndRotationClear";
			this.RightClickMenuZoomAndRotationClear.Size = new Size(174, 22);
			this.RightClickMenuZoomAndRotationClear.Text = "Zoom and rotation";
			this.RightClickMenuZoomAndRotationClear.Click += new System.EventHandler(this.RightClickMenuZoomAndRotationClear_Click);
			//
			//RightClickMenuToStartupViewReset
			//
			this.RightClickMenuToStartupViewReset.Name = "RightClickMenuToStartupViewReset";
			this.RightClickMenuToStartupViewReset.Size = new Size(174, 22);
			this.RightClickMenuToStartupViewReset.Text = "To startup view";
			this.RightClickMenuToStartupViewReset.Click += new System.EventHandler(this.RightClickMenuToStartupViewReset_Click);
			//
			//RightClickMenuClearEverything
			//
			this.RightClickMenuClearEverything.Name = "RightClickMenuClearEverything";
			this.RightClickMenuClearEverything.Size = new Size(174, 22);
			this.RightClickMenuClearEverything.Text = "Clear everything";
			this.RightClickMenuClearEverything.Click += new System.EventHandler(this.RightClickMenuClearEverything_Click);
			//
			//RightClickMenuDisplayObjects
			//
			this.RightClickMenuDisplayObjects.Name = "RightClickMenuDisplayObjects";
			this.RightClickMenuDisplayObjects.Size = new Size(286, 22);
			this.RightClickMenuDisplayObjects.Text = "Display";
			//
			//frmConstellationsView
			//
			this.AutoScaleDimensions = new System.Drawing.SizeF(7f, 15f);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new Size(1182, 819);
			this.Controls.Add(this.ToolStripOptions);
			this.Controls.Add(this.showOptions);
			this.Controls.Add(this.ToolStripContainer);
			this.Icon = (System.Drawing.Icon)(resources.GetObject("$this.Icon"));
            this.Margin = new Padding(4, 3, 4, 3);
			this.Name = "frmConstellationsView";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Constellations";
			this.Load += new System.EventHandler(this.frmConstellations_Load);
			this.Resize += new System.EventHandler(this.frmConstellations_Resize);
			this.ToolStripContainer.ContentPanel.ResumeLayout(false);
			this.ToolStripContainer.ContentPanel.PerformLayout();
			this.ToolStripContainer.ResumeLayout(false);
			this.ToolStripContainer.PerformLayout();
			this.gbDSOImage.ResumeLayout(false);
			this.gbDSOImage.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.picObjectImage)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.picConstVis)).EndInit();
			this.StatusStrip1.ResumeLayout(false);
			this.StatusStrip1.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgvConstellations)).EndInit();
			this.GroupBox1.ResumeLayout(false);
			this.GroupBox1.PerformLayout();
			this.groupBoxObjects.ResumeLayout(false);
			this.groupBoxObjects.PerformLayout();
			this.ToolStripOptions.ResumeLayout(false);
			this.ToolStripOptions.PerformLayout();
			this.showOptions.ResumeLayout(false);
			this.showOptions.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this._DataSetConstellations)).EndInit();
			this.RightClickMenu.ResumeLayout(false);
			this.ResumeLayout(false);
			this.PerformLayout();
	}
}
