using System.Windows.Forms;

namespace astro
{
    public partial class frmPreferences : Form
    {
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            _tabPreferences = new System.Windows.Forms.TabControl();
            _tabBehaviour = new System.Windows.Forms.TabPage();
            _chkAltAzMaximisedAtStartup = new System.Windows.Forms.CheckBox();
            _chkPlanisphereMaximisedAtStartup = new System.Windows.Forms.CheckBox();
            _chkShowAzimuthAltitudeScreen = new System.Windows.Forms.CheckBox();
            _chkConstViewMaximisedAtStartup = new System.Windows.Forms.CheckBox();
            _chkMDIMaximisedAtStartup = new System.Windows.Forms.CheckBox();
            _chkShowPlanisphereScreen = new System.Windows.Forms.CheckBox();
            _Frame11 = new System.Windows.Forms.GroupBox();
            label1gradmdiend = new System.Windows.Forms.Label();
            btnColourMDIGradientEnd = new System.Windows.Forms.Button();
            btnColourMDIGradientStart = new System.Windows.Forms.Button();
            _rgGradiant = new System.Windows.Forms.RadioButton();
            _CmdMDIBackgroundColour = new System.Windows.Forms.Button();
            _rgSolid = new System.Windows.Forms.RadioButton();
            _TabStarCharts = new System.Windows.Forms.TabPage();
            tbZoomStepSize = new System.Windows.Forms.TrackBar();
            labelSlewSpeed = new System.Windows.Forms.Label();
            label173 = new System.Windows.Forms.Label();
            chkSyncToSystemStarCharts = new System.Windows.Forms.CheckBox();
            chkShowStarNamesAndBayer = new System.Windows.Forms.CheckBox();
            _lblChartsSlew5 = new System.Windows.Forms.Label();
            _nudCCDFOVUCAC4Y = new System.Windows.Forms.NumericUpDown();
            _lblChartsSlew6 = new System.Windows.Forms.Label();
            _nudStarChartSlewDSOMinAlt = new System.Windows.Forms.NumericUpDown();
            _lblChartsSlew3 = new System.Windows.Forms.Label();
            _Label17 = new System.Windows.Forms.Label();
            _lblChartsSlew4 = new System.Windows.Forms.Label();
            _nudStarChartSlewSolarSystemMinAlt = new System.Windows.Forms.NumericUpDown();
            _lblChartsSlew1 = new System.Windows.Forms.Label();
            _chkShowCCDFOVinUCAC4 = new System.Windows.Forms.CheckBox();
            _nudCCDFOVUCAC4X = new System.Windows.Forms.NumericUpDown();
            _lblChartsSlew2 = new System.Windows.Forms.Label();
            _nudStarChartSlewAlignMinAlt = new System.Windows.Forms.NumericUpDown();
            _Label53 = new System.Windows.Forms.Label();
            _nudStarChartClockRefresh = new System.Windows.Forms.NumericUpDown();
            _chkShowClocksOnStarCharts = new System.Windows.Forms.CheckBox();
            _picStarChartDSOSizeCircle = new System.Windows.Forms.PictureBox();
            _chkAutoIncreaseGridOnHighZoom = new System.Windows.Forms.CheckBox();
            _Label32 = new System.Windows.Forms.Label();
            _Label30 = new System.Windows.Forms.Label();
            _Label56 = new System.Windows.Forms.Label();
            _nudStarChartMinuteIncrement = new System.Windows.Forms.NumericUpDown();
            _nudStarChartsRefreshSecs = new System.Windows.Forms.NumericUpDown();
            _Label55 = new System.Windows.Forms.Label();
            _TabStars = new System.Windows.Forms.TabPage();
            gbBestDoubleStars = new System.Windows.Forms.GroupBox();
            cbDelayWDSloading = new System.Windows.Forms.CheckBox();
            lblwdsAck = new System.Windows.Forms.Label();
            nudWDSmagLimit = new System.Windows.Forms.NumericUpDown();
            label148 = new System.Windows.Forms.Label();
            _Label13 = new System.Windows.Forms.Label();
            _Label12 = new System.Windows.Forms.Label();
            _nudSizeDblStarBrighterMag3 = new System.Windows.Forms.NumericUpDown();
            _picDblStarBrighterMag3 = new System.Windows.Forms.PictureBox();
            _nudSizeDblStarDimmerMag3 = new System.Windows.Forms.NumericUpDown();
            _picDblStarDimmerMag3 = new System.Windows.Forms.PictureBox();
            gbG2VStars = new System.Windows.Forms.GroupBox();
            _Label27 = new System.Windows.Forms.Label();
            _nudG2StarSize = new System.Windows.Forms.NumericUpDown();
            txtChartG2StarMagLimit = new System.Windows.Forms.TextBox();
            _picG2Star = new System.Windows.Forms.PictureBox();
            _btnG2VFilter = new System.Windows.Forms.Button();
            groupBox1 = new System.Windows.Forms.GroupBox();
            cbDelayGCVSloading = new System.Windows.Forms.CheckBox();
            label156 = new System.Windows.Forms.Label();
            picVarStarDimmerMag8 = new System.Windows.Forms.PictureBox();
            nudSizeVarStarDimmerMag8 = new System.Windows.Forms.NumericUpDown();
            label34 = new System.Windows.Forms.Label();
            nudGCVSmaglimit = new System.Windows.Forms.NumericUpDown();
            labelGCVS = new System.Windows.Forms.Label();
            _Label9 = new System.Windows.Forms.Label();
            _Label8 = new System.Windows.Forms.Label();
            _picVarStarDimmerMag5 = new System.Windows.Forms.PictureBox();
            _picVarStarBrighterMag5 = new System.Windows.Forms.PictureBox();
            _nudSizeVarStarBrighterMag5 = new System.Windows.Forms.NumericUpDown();
            _nudSizeVarStarDimmerMag5 = new System.Windows.Forms.NumericUpDown();
            _label1 = new System.Windows.Forms.Label();
            _picSpectralColour = new System.Windows.Forms.PictureBox();
            _chkUseSpectralColour = new System.Windows.Forms.CheckBox();
            _picStars = new System.Windows.Forms.PictureBox();
            _Label41 = new System.Windows.Forms.Label();
            _TabDeepSky = new System.Windows.Forms.TabPage();
            _frame13 = new System.Windows.Forms.GroupBox();
            _Button1 = new System.Windows.Forms.Button();
            _picBigTest = new System.Windows.Forms.PictureBox();
            _picDSOQuasar = new System.Windows.Forms.PictureBox();
            _picDSOMeteorShowerRadiant = new System.Windows.Forms.PictureBox();
            _picDSONGCOther = new System.Windows.Forms.PictureBox();
            _picDSOComet = new System.Windows.Forms.PictureBox();
            _nudNGCSize = new System.Windows.Forms.NumericUpDown();
            _nudCometSize = new System.Windows.Forms.NumericUpDown();
            _nudMeteorRadiantSize = new System.Windows.Forms.NumericUpDown();
            _Label48 = new System.Windows.Forms.Label();
            _Label47 = new System.Windows.Forms.Label();
            _Label46 = new System.Windows.Forms.Label();
            _nudNebulaeSize = new System.Windows.Forms.NumericUpDown();
            _nudPlanetaryNebSize = new System.Windows.Forms.NumericUpDown();
            _NudQuasarSize = new System.Windows.Forms.NumericUpDown();
            _nudOpenClusterSize = new System.Windows.Forms.NumericUpDown();
            _nudGlobClusterSize = new System.Windows.Forms.NumericUpDown();
            _nudGalaxySize = new System.Windows.Forms.NumericUpDown();
            _Label42 = new System.Windows.Forms.Label();
            _Label33 = new System.Windows.Forms.Label();
            _Label34 = new System.Windows.Forms.Label();
            _nudShowQuasarToMag = new System.Windows.Forms.NumericUpDown();
            _PicDSONebulae = new System.Windows.Forms.PictureBox();
            _PicDSOPlanetaryNeb = new System.Windows.Forms.PictureBox();
            _PicDSOOpenCluster = new System.Windows.Forms.PictureBox();
            _PicDSOGlobCluster = new System.Windows.Forms.PictureBox();
            _PicDSOGalaxy = new System.Windows.Forms.PictureBox();
            _Label39 = new System.Windows.Forms.Label();
            _Label38 = new System.Windows.Forms.Label();
            _Label37 = new System.Windows.Forms.Label();
            _Label36 = new System.Windows.Forms.Label();
            _Label35 = new System.Windows.Forms.Label();
            _TabSolarSystem = new System.Windows.Forms.TabPage();
            _Label45 = new System.Windows.Forms.Label();
            _NudPlanetSize = new System.Windows.Forms.NumericUpDown();
            _PicDSOPlanet = new System.Windows.Forms.PictureBox();
            _chkShowSunPlanetsBelowHorizon = new System.Windows.Forms.CheckBox();
            _TabColoursFonts = new System.Windows.Forms.TabPage();
            _TabControlColoursFonts = new System.Windows.Forms.TabControl();
            _TabColoursFontsLinesAndNames = new System.Windows.Forms.TabPage();
            _Label19 = new System.Windows.Forms.Label();
            _Label52 = new System.Windows.Forms.Label();
            _cmdCelestialEquatorLineColour = new System.Windows.Forms.Button();
            _Label4 = new System.Windows.Forms.Label();
            _cmdColourConstBorder = new System.Windows.Forms.Button();
            _CmdBackgroundColourConstNames = new System.Windows.Forms.Button();
            _cmdFontConstNames = new System.Windows.Forms.Button();
            _txtFontConstNames = new System.Windows.Forms.TextBox();
            _txtFontObjectNames = new System.Windows.Forms.TextBox();
            _Label5 = new System.Windows.Forms.Label();
            _CmdBackgroundColourObjectNames = new System.Windows.Forms.Button();
            _cmdEclipticLineColour = new System.Windows.Forms.Button();
            _Label43 = new System.Windows.Forms.Label();
            _Label18 = new System.Windows.Forms.Label();
            _CmdBackgroundColourConstShapes = new System.Windows.Forms.Button();
            _CmdFontObjectNames = new System.Windows.Forms.Button();
            _TabColoursFontsChartGrids = new System.Windows.Forms.TabPage();
            _CmdFontGridLineAltAzLabels = new System.Windows.Forms.Button();
            _txtFontGridLineAltAzLabels = new System.Windows.Forms.TextBox();
            _cmdGridLinesAltAzColour = new System.Windows.Forms.Button();
            _CmdFontGridLineAxisLabels = new System.Windows.Forms.Button();
            _Label57 = new System.Windows.Forms.Label();
            _Label3 = new System.Windows.Forms.Label();
            _cmdGridLinesAxisColour = new System.Windows.Forms.Button();
            _CmdFontGridLineRADecLabels = new System.Windows.Forms.Button();
            _txtFontGridLineAxisLabels = new System.Windows.Forms.TextBox();
            _txtFontGridLineRADecLabels = new System.Windows.Forms.TextBox();
            _cmdGridLinesRADecColour = new System.Windows.Forms.Button();
            _Label40 = new System.Windows.Forms.Label();
            _TabColursFontsMilkyWay = new System.Windows.Forms.TabPage();
            _rbMilkyWayDrawAsArea = new System.Windows.Forms.RadioButton();
            _cmdMilkyWayInnerColour = new System.Windows.Forms.Button();
            _rbMilkyWayDrawAsLine = new System.Windows.Forms.RadioButton();
            _Label54 = new System.Windows.Forms.Label();
            _cmdMilkyWayOuterColour = new System.Windows.Forms.Button();
            _cbDrawMilkyWayInnerRegion = new System.Windows.Forms.CheckBox();
            _cbDrawMilkyWayOuterRegion = new System.Windows.Forms.CheckBox();
            TabColousFontsAltAzCharts = new System.Windows.Forms.TabPage();
            btnAltAzColourLabels = new System.Windows.Forms.Button();
            btnAltAzColourNight = new System.Windows.Forms.Button();
            btnAltAzColourGradientEnd = new System.Windows.Forms.Button();
            btnAltAzColourGradientStart = new System.Windows.Forms.Button();
            btnAltAzColour3DBorder = new System.Windows.Forms.Button();
            btnAltAzColourDataLines = new System.Windows.Forms.Button();
            btnAltAzColourBackground = new System.Windows.Forms.Button();
            picAltAzDemo = new System.Windows.Forms.PictureBox();
            label8 = new System.Windows.Forms.Label();
            label7 = new System.Windows.Forms.Label();
            label6 = new System.Windows.Forms.Label();
            label5 = new System.Windows.Forms.Label();
            label4 = new System.Windows.Forms.Label();
            label3 = new System.Windows.Forms.Label();
            label2 = new System.Windows.Forms.Label();
            labelAz1 = new System.Windows.Forms.Label();
            btnAltAzColourBorderLine = new System.Windows.Forms.Button();
            _Label6 = new System.Windows.Forms.Label();
            _picColourDemo = new System.Windows.Forms.PictureBox();
            _TabNGCFilter = new System.Windows.Forms.TabPage();
            _gbShowNGCICBoth = new System.Windows.Forms.GroupBox();
            _rgNGCFilterShownNGCandIC = new System.Windows.Forms.RadioButton();
            _rgNGCFilterShownICOnly = new System.Windows.Forms.RadioButton();
            _rgNGCFilterShownNGCOnly = new System.Windows.Forms.RadioButton();
            _Frame8 = new System.Windows.Forms.GroupBox();
            _txtEstimateICPcnt = new System.Windows.Forms.TextBox();
            _txtEstimateICTotal = new System.Windows.Forms.TextBox();
            _Label69 = new System.Windows.Forms.Label();
            _Label70 = new System.Windows.Forms.Label();
            _txtEstimateNGCPcnt = new System.Windows.Forms.TextBox();
            _txtEstimateNGCTotal = new System.Windows.Forms.TextBox();
            _Label67 = new System.Windows.Forms.Label();
            _Label68 = new System.Windows.Forms.Label();
            _Label66 = new System.Windows.Forms.Label();
            _Label65 = new System.Windows.Forms.Label();
            _Label64 = new System.Windows.Forms.Label();
            _txtEstimateTotalPcnt = new System.Windows.Forms.TextBox();
            _txtEstimateTotal = new System.Windows.Forms.TextBox();
            _CmdEstimateNGCTotal = new System.Windows.Forms.Button();
            _Label25 = new System.Windows.Forms.Label();
            _Label26 = new System.Windows.Forms.Label();
            _gbShowNGCMagThreshold = new System.Windows.Forms.GroupBox();
            _cbNGCExcludeIfDimmerThan = new System.Windows.Forms.CheckBox();
            _ChkNGCExcludeUnknownBrightness = new System.Windows.Forms.CheckBox();
            _txtNGCBrightness = new System.Windows.Forms.TextBox();
            _sldNGCBrightness = new System.Windows.Forms.TrackBar();
            _gbShowNGCSizeThreshold = new System.Windows.Forms.GroupBox();
            _cbNGCExcludeIfSmallerThan = new System.Windows.Forms.CheckBox();
            _txtNGCSize = new System.Windows.Forms.TextBox();
            _ChkNGCExcludeUnknownSize = new System.Windows.Forms.CheckBox();
            _SldNGCSize = new System.Windows.Forms.TrackBar();
            _Frame5 = new System.Windows.Forms.GroupBox();
            _RgNGCFilterOff = new System.Windows.Forms.RadioButton();
            _RgNGCFilterOn = new System.Windows.Forms.RadioButton();
            _Label7 = new System.Windows.Forms.Label();
            _gbShowNGCTypes = new System.Windows.Forms.GroupBox();
            _chkNGCFilterShowGalaxies = new System.Windows.Forms.CheckBox();
            _chkNGCFilterShowGC = new System.Windows.Forms.CheckBox();
            _chkNGCFilterShowOC = new System.Windows.Forms.CheckBox();
            _chkNGCFilterShowPN = new System.Windows.Forms.CheckBox();
            _chkNGCFilterShowNeb = new System.Windows.Forms.CheckBox();
            _chkNGCFilterShowStars = new System.Windows.Forms.CheckBox();
            _chkNGCFilterShowOther = new System.Windows.Forms.CheckBox();
            _TabNGCBestFilter = new System.Windows.Forms.TabPage();
            _chkNGCBestDisplayCaldwell = new System.Windows.Forms.CheckBox();
            _chkNGCBestDisplayMessier = new System.Windows.Forms.CheckBox();
            _Label51 = new System.Windows.Forms.Label();
            _TabUCAC4Stars = new System.Windows.Forms.TabPage();
            _btnUCAC4Validate = new System.Windows.Forms.Button();
            _txtUCAC4Description = new System.Windows.Forms.TextBox();
            _gbUCAC4 = new System.Windows.Forms.GroupBox();
            _Label16 = new System.Windows.Forms.Label();
            _btnUCAC4DataPathBrowse = new System.Windows.Forms.Button();
            _txtUCAC4DataPath = new System.Windows.Forms.TextBox();
            _Label15 = new System.Windows.Forms.Label();
            _Label14 = new System.Windows.Forms.Label();
            _nudUCAC4FOVDegrees = new System.Windows.Forms.NumericUpDown();
            _chkUseUCAC4Stars = new System.Windows.Forms.CheckBox();
            TabHperLedaPGC = new System.Windows.Forms.TabPage();
            labelPGC12 = new System.Windows.Forms.Label();
            chkHyperLedaExcludeOther = new System.Windows.Forms.CheckBox();
            chkHyperLedaShowOtherDSO = new System.Windows.Forms.CheckBox();
            chkHyperLedaShowQuasars = new System.Windows.Forms.CheckBox();
            chkHyperLedaShowStars = new System.Windows.Forms.CheckBox();
            chkHyperLedaShowGalaxyVariations = new System.Windows.Forms.CheckBox();
            chkHyperLedaShowGalaxies = new System.Windows.Forms.CheckBox();
            txtHperLedaPGCDescription = new System.Windows.Forms.TextBox();
            _TabMountAscom = new System.Windows.Forms.TabPage();
            _Label24 = new System.Windows.Forms.Label();
            _gbMountSettings = new System.Windows.Forms.GroupBox();
            lblASCOMSlew4 = new System.Windows.Forms.Label();
            chkASCOMZeroAltStop = new System.Windows.Forms.CheckBox();
            _chkASCOMSystemDtmComparisonWarning = new System.Windows.Forms.CheckBox();
            _lblASCOMSlew1 = new System.Windows.Forms.Label();
            _chkASCOMAltWarning = new System.Windows.Forms.CheckBox();
            _GroupBox3 = new System.Windows.Forms.GroupBox();
            _nudScopePosSize = new System.Windows.Forms.NumericUpDown();
            _Label29 = new System.Windows.Forms.Label();
            _Label28 = new System.Windows.Forms.Label();
            _nudScopeLineThickness = new System.Windows.Forms.NumericUpDown();
            _btnScopePosColour = new System.Windows.Forms.Button();
            _rbScopeBullsEye2 = new System.Windows.Forms.RadioButton();
            _rbScopeBullsEye1 = new System.Windows.Forms.RadioButton();
            _rbScopeCross = new System.Windows.Forms.RadioButton();
            _pbScopePosDisplay = new System.Windows.Forms.PictureBox();
            _chkASCOMChartDtmComparisonWarning = new System.Windows.Forms.CheckBox();
            _lblASCOMSlew3 = new System.Windows.Forms.Label();
            _lblASCOMSlew2 = new System.Windows.Forms.Label();
            _nudMountSlewAltitudeWarning = new System.Windows.Forms.NumericUpDown();
            _btnASCOMMountConnection = new System.Windows.Forms.Button();
            _Label23 = new System.Windows.Forms.Label();
            _nudMountPositionRefreshSecs = new System.Windows.Forms.NumericUpDown();
            _chkASCOMDisplayScopePosOnCharts = new System.Windows.Forms.CheckBox();
            _chkEnableMountASCOM = new System.Windows.Forms.CheckBox();
            _Label21 = new System.Windows.Forms.Label();
            _ToolTip1 = new System.Windows.Forms.ToolTip(components);
            _FolderBrowserDialog1 = new System.Windows.Forms.FolderBrowserDialog();
            _ColorDialog1 = new System.Windows.Forms.ColorDialog();
            _FontDialog1 = new System.Windows.Forms.FontDialog();
            _OpenFileDialog1 = new System.Windows.Forms.OpenFileDialog();
            _cbTimeZones = new System.Windows.Forms.ComboBox();
            _groupBox2 = new System.Windows.Forms.GroupBox();
            _btnSelectLatLongByCity = new System.Windows.Forms.Button();
            _txtCalcLatitude = new System.Windows.Forms.TextBox();
            _txtCalcLongitude = new System.Windows.Forms.TextBox();
            _txtLatitudeSecs = new System.Windows.Forms.TextBox();
            _txtLatitudeMins = new System.Windows.Forms.TextBox();
            _cbLatNorthSouth = new System.Windows.Forms.ComboBox();
            _txtLongitudeSecs = new System.Windows.Forms.TextBox();
            _txtLongitudeMins = new System.Windows.Forms.TextBox();
            _cbLongEastWest = new System.Windows.Forms.ComboBox();
            _Label10 = new System.Windows.Forms.Label();
            _txtLongitudeDegs = new System.Windows.Forms.TextBox();
            _txtLatitudeDegs = new System.Windows.Forms.TextBox();
            _Label11 = new System.Windows.Forms.Label();
            btnResetAll = new System.Windows.Forms.Button();
            _tabPreferences.SuspendLayout();
            _tabBehaviour.SuspendLayout();
            _Frame11.SuspendLayout();
            _TabStarCharts.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)tbZoomStepSize).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudCCDFOVUCAC4Y).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudStarChartSlewDSOMinAlt).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudStarChartSlewSolarSystemMinAlt).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudCCDFOVUCAC4X).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudStarChartSlewAlignMinAlt).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudStarChartClockRefresh).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_picStarChartDSOSizeCircle).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudStarChartMinuteIncrement).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudStarChartsRefreshSecs).BeginInit();
            _TabStars.SuspendLayout();
            gbBestDoubleStars.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)nudWDSmagLimit).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudSizeDblStarBrighterMag3).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_picDblStarBrighterMag3).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudSizeDblStarDimmerMag3).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_picDblStarDimmerMag3).BeginInit();
            gbG2VStars.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)_nudG2StarSize).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_picG2Star).BeginInit();
            groupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)picVarStarDimmerMag8).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudSizeVarStarDimmerMag8).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudGCVSmaglimit).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_picVarStarDimmerMag5).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_picVarStarBrighterMag5).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudSizeVarStarBrighterMag5).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudSizeVarStarDimmerMag5).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_picSpectralColour).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_picStars).BeginInit();
            _TabDeepSky.SuspendLayout();
            _frame13.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)_picBigTest).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_picDSOQuasar).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_picDSOMeteorShowerRadiant).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_picDSONGCOther).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_picDSOComet).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudNGCSize).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudCometSize).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudMeteorRadiantSize).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudNebulaeSize).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudPlanetaryNebSize).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_NudQuasarSize).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudOpenClusterSize).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudGlobClusterSize).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudGalaxySize).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudShowQuasarToMag).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_PicDSONebulae).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_PicDSOPlanetaryNeb).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_PicDSOOpenCluster).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_PicDSOGlobCluster).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_PicDSOGalaxy).BeginInit();
            _TabSolarSystem.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)_NudPlanetSize).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_PicDSOPlanet).BeginInit();
            _TabColoursFonts.SuspendLayout();
            _TabControlColoursFonts.SuspendLayout();
            _TabColoursFontsLinesAndNames.SuspendLayout();
            _TabColoursFontsChartGrids.SuspendLayout();
            _TabColursFontsMilkyWay.SuspendLayout();
            TabColousFontsAltAzCharts.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)picAltAzDemo).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_picColourDemo).BeginInit();
            _TabNGCFilter.SuspendLayout();
            _gbShowNGCICBoth.SuspendLayout();
            _Frame8.SuspendLayout();
            _gbShowNGCMagThreshold.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)_sldNGCBrightness).BeginInit();
            _gbShowNGCSizeThreshold.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)_SldNGCSize).BeginInit();
            _Frame5.SuspendLayout();
            _gbShowNGCTypes.SuspendLayout();
            _TabNGCBestFilter.SuspendLayout();
            _TabUCAC4Stars.SuspendLayout();
            _gbUCAC4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)_nudUCAC4FOVDegrees).BeginInit();
            TabHperLedaPGC.SuspendLayout();
            _TabMountAscom.SuspendLayout();
            _gbMountSettings.SuspendLayout();
            _GroupBox3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)_nudScopePosSize).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudScopeLineThickness).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_pbScopePosDisplay).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudMountSlewAltitudeWarning).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_nudMountPositionRefreshSecs).BeginInit();
            _groupBox2.SuspendLayout();
            SuspendLayout();
            // 
            // _tabPreferences
            // 
            _tabPreferences.Controls.Add(_tabBehaviour);
            _tabPreferences.Controls.Add(_TabStarCharts);
            _tabPreferences.Controls.Add(_TabStars);
            _tabPreferences.Controls.Add(_TabDeepSky);
            _tabPreferences.Controls.Add(_TabSolarSystem);
            _tabPreferences.Controls.Add(_TabColoursFonts);
            _tabPreferences.Controls.Add(_TabNGCFilter);
            _tabPreferences.Controls.Add(_TabNGCBestFilter);
            _tabPreferences.Controls.Add(_TabUCAC4Stars);
            _tabPreferences.Controls.Add(TabHperLedaPGC);
            _tabPreferences.Controls.Add(_TabMountAscom);
            _tabPreferences.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F);
            _tabPreferences.Location = new System.Drawing.Point(12, 127);
            _tabPreferences.Name = "_tabPreferences";
            _tabPreferences.SelectedIndex = 0;
            _tabPreferences.Size = new System.Drawing.Size(874, 403);
            _tabPreferences.TabIndex = 1;
            _tabPreferences.SelectedIndexChanged += new System.EventHandler(TabPreferences_SelectedIndexChanged);
            _tabPreferences.Deselecting += new System.Windows.Forms.TabControlCancelEventHandler(TabPreferences_Deselecting);
            // Behaviour Tab
            // 
            // _tabBehaviour
            // 
            _tabBehaviour.BackColor = System.Drawing.Color.Transparent;
            _tabBehaviour.Controls.Add(_chkAltAzMaximisedAtStartup);
            _tabBehaviour.Controls.Add(_chkPlanisphereMaximisedAtStartup);
            _tabBehaviour.Controls.Add(_chkShowAzimuthAltitudeScreen);
            _tabBehaviour.Controls.Add(_chkConstViewMaximisedAtStartup);
            _tabBehaviour.Controls.Add(_chkMDIMaximisedAtStartup);
            _tabBehaviour.Controls.Add(_chkShowPlanisphereScreen);
            _tabBehaviour.Controls.Add(_Frame11);
            _tabBehaviour.Location = new System.Drawing.Point(4, 25);
            _tabBehaviour.Name = "_tabBehaviour";
            _tabBehaviour.Size = new System.Drawing.Size(866, 374);
            _tabBehaviour.TabIndex = 0;
            _tabBehaviour.Text = "Startup";
            _tabBehaviour.UseVisualStyleBackColor = true;
            // Behaviour controls
            // 
            // _chkAltAzMaximisedAtStartup
            // 
            _chkAltAzMaximisedAtStartup.AutoSize = true;
            _chkAltAzMaximisedAtStartup.Location = new System.Drawing.Point(18, 184);
            _chkAltAzMaximisedAtStartup.Name = "_chkAltAzMaximisedAtStartup";
            _chkAltAzMaximisedAtStartup.Size = new System.Drawing.Size(388, 20);
            _chkAltAzMaximisedAtStartup.TabIndex = 3;
            _chkAltAzMaximisedAtStartup.Text = "Maximise Altitude && Azimuth screen when invoked from menu.";
            _chkAltAzMaximisedAtStartup.UseVisualStyleBackColor = true;
            // 
            // _chkPlanisphereMaximisedAtStartup
            // 
            _chkPlanisphereMaximisedAtStartup.AutoSize = true;
            _chkPlanisphereMaximisedAtStartup.Location = new System.Drawing.Point(18, 156);
            _chkPlanisphereMaximisedAtStartup.Name = "_chkPlanisphereMaximisedAtStartup";
            _chkPlanisphereMaximisedAtStartup.Size = new System.Drawing.Size(355, 20);
            _chkPlanisphereMaximisedAtStartup.TabIndex = 2;
            _chkPlanisphereMaximisedAtStartup.Text = "Maximise Planisphere screen when invoked from menu.";
            _chkPlanisphereMaximisedAtStartup.UseVisualStyleBackColor = true;
            // 
            // _chkShowAzimuthAltitudeScreen
            // 
            _chkShowAzimuthAltitudeScreen.AutoSize = true;
            _chkShowAzimuthAltitudeScreen.Location = new System.Drawing.Point(10, 309);
            _chkShowAzimuthAltitudeScreen.Name = "_chkShowAzimuthAltitudeScreen";
            _chkShowAzimuthAltitudeScreen.Size = new System.Drawing.Size(449, 20);
            _chkShowAzimuthAltitudeScreen.TabIndex = 5;
            _chkShowAzimuthAltitudeScreen.Text = "DISABLED - Show Altitude && Azimuth View screen upon application start";
            _chkShowAzimuthAltitudeScreen.UseVisualStyleBackColor = true;
            _chkShowAzimuthAltitudeScreen.Visible = false;
            // 
            // _chkConstViewMaximisedAtStartup
            // 
            _chkConstViewMaximisedAtStartup.AutoSize = true;
            _chkConstViewMaximisedAtStartup.Location = new System.Drawing.Point(18, 212);
            _chkConstViewMaximisedAtStartup.Name = "_chkConstViewMaximisedAtStartup";
            _chkConstViewMaximisedAtStartup.Size = new System.Drawing.Size(392, 20);
            _chkConstViewMaximisedAtStartup.TabIndex = 4;
            _chkConstViewMaximisedAtStartup.Text = "Maximise Constellation View screen when invoked from menu.";
            _chkConstViewMaximisedAtStartup.UseVisualStyleBackColor = true;
            // 
            // _chkMDIMaximisedAtStartup
            // 
            _chkMDIMaximisedAtStartup.AutoSize = true;
            _chkMDIMaximisedAtStartup.Location = new System.Drawing.Point(18, 128);
            _chkMDIMaximisedAtStartup.Name = "_chkMDIMaximisedAtStartup";
            _chkMDIMaximisedAtStartup.Size = new System.Drawing.Size(157, 20);
            _chkMDIMaximisedAtStartup.TabIndex = 1;
            _chkMDIMaximisedAtStartup.Text = "Maximise MDI screen.";
            _chkMDIMaximisedAtStartup.UseVisualStyleBackColor = true;
            // 
            // _chkShowPlanisphereScreen
            // 
            _chkShowPlanisphereScreen.AutoSize = true;
            _chkShowPlanisphereScreen.Location = new System.Drawing.Point(10, 327);
            _chkShowPlanisphereScreen.Name = "_chkShowPlanisphereScreen";
            _chkShowPlanisphereScreen.Size = new System.Drawing.Size(383, 20);
            _chkShowPlanisphereScreen.TabIndex = 6;
            _chkShowPlanisphereScreen.Text = "DISABLED - Show planisphere screen upon application start";
            _chkShowPlanisphereScreen.UseVisualStyleBackColor = true;
            _chkShowPlanisphereScreen.Visible = false;
            // 
            // _Frame11
            // 
            _Frame11.BackColor = System.Drawing.SystemColors.Control;
            _Frame11.Controls.Add(label1gradmdiend);
            _Frame11.Controls.Add(btnColourMDIGradientEnd);
            _Frame11.Controls.Add(btnColourMDIGradientStart);
            _Frame11.Controls.Add(_rgGradiant);
            _Frame11.Controls.Add(_CmdMDIBackgroundColour);
            _Frame11.Controls.Add(_rgSolid);
            _Frame11.ForeColor = System.Drawing.SystemColors.ControlText;
            _Frame11.Location = new System.Drawing.Point(8, 16);
            _Frame11.Name = "_Frame11";
            _Frame11.Size = new System.Drawing.Size(414, 87);
            _Frame11.TabIndex = 0;
            _Frame11.TabStop = false;
            _Frame11.Text = "MDI Background Colour";
            // 
            // label1gradmdiend
            // 
            label1gradmdiend.AutoSize = true;
            label1gradmdiend.Location = new System.Drawing.Point(207, 24);
            label1gradmdiend.Name = "label1gradmdiend";
            label1gradmdiend.Size = new System.Drawing.Size(30, 16);
            label1gradmdiend.TabIndex = 114;
            label1gradmdiend.Text = "end";
            // 
            // btnColourMDIGradientEnd
            // 
            btnColourMDIGradientEnd.BackColor = System.Drawing.Color.FromArgb(192, 192, 192);
            btnColourMDIGradientEnd.ForeColor = System.Drawing.SystemColors.ControlText;
            btnColourMDIGradientEnd.Location = new System.Drawing.Point(241, 20);
            btnColourMDIGradientEnd.Name = "btnColourMDIGradientEnd";
            btnColourMDIGradientEnd.Size = new System.Drawing.Size(84, 24);
            btnColourMDIGradientEnd.TabIndex = 1;
            btnColourMDIGradientEnd.TabStop = false;
            btnColourMDIGradientEnd.UseVisualStyleBackColor = false;
            btnColourMDIGradientEnd.Click += btnColourMDIGradientEnd_Click;
            // 
            // btnColourMDIGradientStart
            // 
            btnColourMDIGradientStart.BackColor = System.Drawing.Color.FromArgb(192, 192, 192);
            btnColourMDIGradientStart.ForeColor = System.Drawing.SystemColors.ControlText;
            btnColourMDIGradientStart.Location = new System.Drawing.Point(117, 20);
            btnColourMDIGradientStart.Name = "btnColourMDIGradientStart";
            btnColourMDIGradientStart.Size = new System.Drawing.Size(84, 24);
            btnColourMDIGradientStart.TabIndex = 0;
            btnColourMDIGradientStart.TabStop = false;
            btnColourMDIGradientStart.UseVisualStyleBackColor = false;
            btnColourMDIGradientStart.Click += btnColourMDIGradientStart_Click;
            // 
            // _rgGradiant
            // 
            _rgGradiant.AutoSize = true;
            _rgGradiant.Location = new System.Drawing.Point(14, 23);
            _rgGradiant.Name = "_rgGradiant";
            _rgGradiant.Size = new System.Drawing.Size(104, 20);
            _rgGradiant.TabIndex = 111;
            _rgGradiant.TabStop = true;
            _rgGradiant.Text = "Gradient start";
            _rgGradiant.UseVisualStyleBackColor = true;
            // 
            // _CmdMDIBackgroundColour
            // 
            _CmdMDIBackgroundColour.BackColor = System.Drawing.Color.FromArgb(192, 192, 192);
            _CmdMDIBackgroundColour.ForeColor = System.Drawing.SystemColors.ControlText;
            _CmdMDIBackgroundColour.Location = new System.Drawing.Point(117, 50);
            _CmdMDIBackgroundColour.Name = "_CmdMDIBackgroundColour";
            _CmdMDIBackgroundColour.Size = new System.Drawing.Size(84, 24);
            _CmdMDIBackgroundColour.TabIndex = 2;
            _CmdMDIBackgroundColour.TabStop = false;
            _CmdMDIBackgroundColour.UseVisualStyleBackColor = false;
            _CmdMDIBackgroundColour.Click += CmdBackgroundColour_6_Click;
            // 
            // _rgSolid
            // 
            _rgSolid.BackColor = System.Drawing.SystemColors.Control;
            _rgSolid.ForeColor = System.Drawing.SystemColors.ControlText;
            _rgSolid.Location = new System.Drawing.Point(14, 50);
            _rgSolid.Name = "_rgSolid";
            _rgSolid.Size = new System.Drawing.Size(104, 22);
            _rgSolid.TabIndex = 70;
            _rgSolid.Text = "Solid Colour:";
            _rgSolid.UseVisualStyleBackColor = false;
            // Star Charts Tab
            // 
            // _TabStarCharts
            // 
            _TabStarCharts.Controls.Add(tbZoomStepSize);
            _TabStarCharts.Controls.Add(labelSlewSpeed);
            _TabStarCharts.Controls.Add(label173);
            _TabStarCharts.Controls.Add(chkSyncToSystemStarCharts);
            _TabStarCharts.Controls.Add(chkShowStarNamesAndBayer);
            _TabStarCharts.Controls.Add(_lblChartsSlew5);
            _TabStarCharts.Controls.Add(_nudCCDFOVUCAC4Y);
            _TabStarCharts.Controls.Add(_lblChartsSlew6);
            _TabStarCharts.Controls.Add(_nudStarChartSlewDSOMinAlt);
            _TabStarCharts.Controls.Add(_lblChartsSlew3);
            _TabStarCharts.Controls.Add(_Label17);
            _TabStarCharts.Controls.Add(_lblChartsSlew4);
            _TabStarCharts.Controls.Add(_nudStarChartSlewSolarSystemMinAlt);
            _TabStarCharts.Controls.Add(_lblChartsSlew1);
            _TabStarCharts.Controls.Add(_chkShowCCDFOVinUCAC4);
            _TabStarCharts.Controls.Add(_nudCCDFOVUCAC4X);
            _TabStarCharts.Controls.Add(_lblChartsSlew2);
            _TabStarCharts.Controls.Add(_nudStarChartSlewAlignMinAlt);
            _TabStarCharts.Controls.Add(_Label53);
            _TabStarCharts.Controls.Add(_nudStarChartClockRefresh);
            _TabStarCharts.Controls.Add(_chkShowClocksOnStarCharts);
            _TabStarCharts.Controls.Add(_picStarChartDSOSizeCircle);
            _TabStarCharts.Controls.Add(_chkAutoIncreaseGridOnHighZoom);
            _TabStarCharts.Controls.Add(_Label32);
            _TabStarCharts.Controls.Add(_Label30);
            _TabStarCharts.Controls.Add(_Label56);
            _TabStarCharts.Controls.Add(_nudStarChartMinuteIncrement);
            _TabStarCharts.Controls.Add(_nudStarChartsRefreshSecs);
            _TabStarCharts.Controls.Add(_Label55);
            _TabStarCharts.Location = new System.Drawing.Point(4, 25);
            _TabStarCharts.Name = "_TabStarCharts";
            _TabStarCharts.Size = new System.Drawing.Size(866, 374);
            _TabStarCharts.TabIndex = 9;
            _TabStarCharts.Text = "Star Charts";
            _TabStarCharts.UseVisualStyleBackColor = true;
            // 
            // tbZoomStepSize
            // 
            tbZoomStepSize.AutoSize = false;
            tbZoomStepSize.Location = new System.Drawing.Point(124, 51);
            tbZoomStepSize.Maximum = 100;
            tbZoomStepSize.Minimum = 1;
            tbZoomStepSize.Name = "tbZoomStepSize";
            tbZoomStepSize.Size = new System.Drawing.Size(248, 22);
            tbZoomStepSize.TabIndex = 175;
            tbZoomStepSize.TickStyle = System.Windows.Forms.TickStyle.None;
            tbZoomStepSize.Value = 25;
            // 
            // labelSlewSpeed
            // 
            labelSlewSpeed.AutoSize = true;
            labelSlewSpeed.Location = new System.Drawing.Point(19, 53);
            labelSlewSpeed.Name = "labelSlewSpeed";
            labelSlewSpeed.Size = new System.Drawing.Size(101, 16);
            labelSlewSpeed.TabIndex = 174;
            labelSlewSpeed.Text = "Zoom step size:";
            // 
            // label173
            // 
            label173.AutoSize = true;
            label173.Location = new System.Drawing.Point(435, 280);
            label173.Name = "label173";
            label173.Size = new System.Drawing.Size(75, 16);
            label173.TabIndex = 172;
            label173.Text = "arc minutes";
            // 
            // chkSyncToSystemStarCharts
            // 
            chkSyncToSystemStarCharts.AutoSize = true;
            chkSyncToSystemStarCharts.Location = new System.Drawing.Point(19, 89);
            chkSyncToSystemStarCharts.Name = "chkSyncToSystemStarCharts";
            chkSyncToSystemStarCharts.Size = new System.Drawing.Size(367, 20);
            chkSyncToSystemStarCharts.TabIndex = 171;
            chkSyncToSystemStarCharts.Text = "Check the the 'Sync to system' on when star charts startup.";
            chkSyncToSystemStarCharts.UseVisualStyleBackColor = true;
            // 
            // chkShowStarNamesAndBayer
            // 
            chkShowStarNamesAndBayer.AutoSize = true;
            chkShowStarNamesAndBayer.Location = new System.Drawing.Point(19, 218);
            chkShowStarNamesAndBayer.Name = "chkShowStarNamesAndBayer";
            chkShowStarNamesAndBayer.Size = new System.Drawing.Size(440, 36);
            chkShowStarNamesAndBayer.TabIndex = 170;
            chkShowStarNamesAndBayer.Text = "When showing star names include Bayer and Flamsteed designations\r\ne.g. just show 'Deneb' or 'Deneb (50 Alp Cyg)'";
            chkShowStarNamesAndBayer.UseVisualStyleBackColor = true;
            // 
            // _lblChartsSlew5
            // 
            _lblChartsSlew5.AutoSize = true;
            _lblChartsSlew5.Location = new System.Drawing.Point(383, 336);
            _lblChartsSlew5.Name = "_lblChartsSlew5";
            _lblChartsSlew5.Size = new System.Drawing.Size(257, 32);
            _lblChartsSlew5.TabIndex = 16;
            _lblChartsSlew5.Text = "DEPRICATED Include DSO's in \r\nTelescope->Slew menu when greater than";
            _lblChartsSlew5.Visible = false;
            _lblChartsSlew5.Click += new System.EventHandler(Label62_Click);
            // 
            // _nudCCDFOVUCAC4Y
            // 
            _nudCCDFOVUCAC4Y.Location = new System.Drawing.Point(383, 278);
            _nudCCDFOVUCAC4Y.Maximum = new decimal(new int[] { 90, 0, 0, 0 });
            _nudCCDFOVUCAC4Y.Minimum = new decimal(new int[] { 10, 0, 0, 0 });
            _nudCCDFOVUCAC4Y.Name = "_nudCCDFOVUCAC4Y";
            _nudCCDFOVUCAC4Y.ReadOnly = true;
            _nudCCDFOVUCAC4Y.Size = new System.Drawing.Size(51, 22);
            _nudCCDFOVUCAC4Y.TabIndex = 12;
            _nudCCDFOVUCAC4Y.Value = new decimal(new int[] { 10, 0, 0, 0 });
            // 
            // _lblChartsSlew6
            // 
            _lblChartsSlew6.AutoSize = true;
            _lblChartsSlew6.Location = new System.Drawing.Point(698, 348);
            _lblChartsSlew6.Name = "_lblChartsSlew6";
            _lblChartsSlew6.Size = new System.Drawing.Size(120, 16);
            _lblChartsSlew6.TabIndex = 18;
            _lblChartsSlew6.Text = "degrees in altitude.";
            _lblChartsSlew6.Visible = false;
            // 
            // _nudStarChartSlewDSOMinAlt
            // 
            _nudStarChartSlewDSOMinAlt.Location = new System.Drawing.Point(653, 346);
            _nudStarChartSlewDSOMinAlt.Maximum = new decimal(new int[] { 85, 0, 0, 0 });
            _nudStarChartSlewDSOMinAlt.Minimum = new decimal(new int[] { 5, 0, 0, 0 });
            _nudStarChartSlewDSOMinAlt.Name = "_nudStarChartSlewDSOMinAlt";
            _nudStarChartSlewDSOMinAlt.ReadOnly = true;
            _nudStarChartSlewDSOMinAlt.Size = new System.Drawing.Size(42, 22);
            _nudStarChartSlewDSOMinAlt.TabIndex = 17;
            _nudStarChartSlewDSOMinAlt.Value = new decimal(new int[] { 30, 0, 0, 0 });
            _nudStarChartSlewDSOMinAlt.Visible = false;
            // 
            // _lblChartsSlew3
            // 
            _lblChartsSlew3.AutoSize = true;
            _lblChartsSlew3.Location = new System.Drawing.Point(370, 320);
            _lblChartsSlew3.Name = "_lblChartsSlew3";
            _lblChartsSlew3.Size = new System.Drawing.Size(282, 32);
            _lblChartsSlew3.TabIndex = 13;
            _lblChartsSlew3.Text = "DEPRICATED Include solar system objects in \r\nTelescope->Slew menu when greater than";
            _lblChartsSlew3.Visible = false;
            // 
            // _Label17
            // 
            _Label17.AutoSize = true;
            _Label17.Location = new System.Drawing.Point(359, 280);
            _Label17.Name = "_Label17";
            _Label17.Size = new System.Drawing.Size(22, 16);
            _Label17.TabIndex = 11;
            _Label17.Text = "by";
            // 
            // _lblChartsSlew4
            // 
            _lblChartsSlew4.AutoSize = true;
            _lblChartsSlew4.Location = new System.Drawing.Point(698, 328);
            _lblChartsSlew4.Name = "_lblChartsSlew4";
            _lblChartsSlew4.Size = new System.Drawing.Size(120, 16);
            _lblChartsSlew4.TabIndex = 15;
            _lblChartsSlew4.Text = "degrees in altitude.";
            _lblChartsSlew4.Visible = false;
            // 
            // _nudStarChartSlewSolarSystemMinAlt
            // 
            _nudStarChartSlewSolarSystemMinAlt.Location = new System.Drawing.Point(652, 326);
            _nudStarChartSlewSolarSystemMinAlt.Maximum = new decimal(new int[] { 85, 0, 0, 0 });
            _nudStarChartSlewSolarSystemMinAlt.Minimum = new decimal(new int[] { 5, 0, 0, 0 });
            _nudStarChartSlewSolarSystemMinAlt.Name = "_nudStarChartSlewSolarSystemMinAlt";
            _nudStarChartSlewSolarSystemMinAlt.ReadOnly = true;
            _nudStarChartSlewSolarSystemMinAlt.Size = new System.Drawing.Size(42, 22);
            _nudStarChartSlewSolarSystemMinAlt.TabIndex = 14;
            _nudStarChartSlewSolarSystemMinAlt.Value = new decimal(new int[] { 30, 0, 0, 0 });
            _nudStarChartSlewSolarSystemMinAlt.Visible = false;
            // 
            // _lblChartsSlew1
            // 
            _lblChartsSlew1.AutoSize = true;
            _lblChartsSlew1.Location = new System.Drawing.Point(557, 267);
            _lblChartsSlew1.Name = "_lblChartsSlew1";
            _lblChartsSlew1.Size = new System.Drawing.Size(273, 32);
            _lblChartsSlew1.TabIndex = 10;
            _lblChartsSlew1.Text = "DEPRICATED Include alignment stars\r\n in Telescope->Slew menu when greater than";
            _lblChartsSlew1.Visible = false;
            // 
            // _chkShowCCDFOVinUCAC4
            // 
            _chkShowCCDFOVinUCAC4.AutoSize = true;
            _chkShowCCDFOVinUCAC4.Location = new System.Drawing.Point(19, 279);
            _chkShowCCDFOVinUCAC4.Name = "_chkShowCCDFOVinUCAC4";
            _chkShowCCDFOVinUCAC4.Size = new System.Drawing.Size(286, 20);
            _chkShowCCDFOVinUCAC4.TabIndex = 6;
            _chkShowCCDFOVinUCAC4.Text = "Include CCD FOV on right mouse click menu";
            _chkShowCCDFOVinUCAC4.UseVisualStyleBackColor = true;
            // 
            // _nudCCDFOVUCAC4X
            // 
            _nudCCDFOVUCAC4X.Location = new System.Drawing.Point(305, 278);
            _nudCCDFOVUCAC4X.Maximum = new decimal(new int[] { 90, 0, 0, 0 });
            _nudCCDFOVUCAC4X.Minimum = new decimal(new int[] { 10, 0, 0, 0 });
            _nudCCDFOVUCAC4X.Name = "_nudCCDFOVUCAC4X";
            _nudCCDFOVUCAC4X.ReadOnly = true;
            _nudCCDFOVUCAC4X.Size = new System.Drawing.Size(51, 22);
            _nudCCDFOVUCAC4X.TabIndex = 10;
            _nudCCDFOVUCAC4X.Value = new decimal(new int[] { 10, 0, 0, 0 });
            // 
            // _lblChartsSlew2
            // 
            _lblChartsSlew2.AutoSize = true;
            _lblChartsSlew2.Location = new System.Drawing.Point(698, 304);
            _lblChartsSlew2.Name = "_lblChartsSlew2";
            _lblChartsSlew2.Size = new System.Drawing.Size(120, 16);
            _lblChartsSlew2.TabIndex = 12;
            _lblChartsSlew2.Text = "degrees in altitude.";
            _lblChartsSlew2.Visible = false;
            // 
            // _nudStarChartSlewAlignMinAlt
            // 
            _nudStarChartSlewAlignMinAlt.Location = new System.Drawing.Point(653, 302);
            _nudStarChartSlewAlignMinAlt.Maximum = new decimal(new int[] { 85, 0, 0, 0 });
            _nudStarChartSlewAlignMinAlt.Minimum = new decimal(new int[] { 5, 0, 0, 0 });
            _nudStarChartSlewAlignMinAlt.Name = "_nudStarChartSlewAlignMinAlt";
            _nudStarChartSlewAlignMinAlt.ReadOnly = true;
            _nudStarChartSlewAlignMinAlt.Size = new System.Drawing.Size(42, 22);
            _nudStarChartSlewAlignMinAlt.TabIndex = 11;
            _nudStarChartSlewAlignMinAlt.Value = new decimal(new int[] { 15, 0, 0, 0 });
            _nudStarChartSlewAlignMinAlt.Visible = false;
            // 
            // _Label53
            // 
            _Label53.AutoSize = true;
            _Label53.Location = new System.Drawing.Point(443, 182);
            _Label53.Name = "_Label53";
            _Label53.Size = new System.Drawing.Size(62, 16);
            _Label53.TabIndex = 9;
            _Label53.Text = "seconds.";
            // 
            // _nudStarChartClockRefresh
            // 
            _nudStarChartClockRefresh.Location = new System.Drawing.Point(401, 180);
            _nudStarChartClockRefresh.Maximum = new decimal(new int[] { 60, 0, 0, 0 });
            _nudStarChartClockRefresh.Minimum = new decimal(new int[] { 1, 0, 0, 0 });
            _nudStarChartClockRefresh.Name = "_nudStarChartClockRefresh";
            _nudStarChartClockRefresh.ReadOnly = true;
            _nudStarChartClockRefresh.Size = new System.Drawing.Size(38, 22);
            _nudStarChartClockRefresh.TabIndex = 8;
            _nudStarChartClockRefresh.Value = new decimal(new int[] { 5, 0, 0, 0 });
            // 
            // _chkShowClocksOnStarCharts
            // 
            _chkShowClocksOnStarCharts.AutoSize = true;
            _chkShowClocksOnStarCharts.Location = new System.Drawing.Point(19, 181);
            _chkShowClocksOnStarCharts.Name = "_chkShowClocksOnStarCharts";
            _chkShowClocksOnStarCharts.Size = new System.Drawing.Size(379, 20);
            InitializeComponentPart2();
            InitializeComponentPart3();
            InitializeComponentPart4();
            InitializeComponentPart5();
        }
    }
}
