using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace astro
{
    public partial class frmPreferences : Form
    {
        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        // True until the form is loaded and while startup() fills the controls from the
        // settings, so the change handlers neither redraw nor validate half-filled controls.
        private bool gStartup = true;

        private readonly DataAccessLayer dal = new DataAccessLayer();

        public frmPreferences()
        {
            InitializeComponent();
        }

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

        [AccessedThroughProperty("Label65")]
        private Label _Label65;

        [AccessedThroughProperty("Label64")]
        private Label _Label64;

        [AccessedThroughProperty("cbNGCExcludeIfDimmerThan")]
        private CheckBox _cbNGCExcludeIfDimmerThan;

        [AccessedThroughProperty("cbNGCExcludeIfSmallerThan")]
        private CheckBox _cbNGCExcludeIfSmallerThan;

        [AccessedThroughProperty("ToolTip1")]
        private ToolTip _ToolTip1;

        [AccessedThroughProperty("tabPreferences")]
        private TabControl _tabPreferences;

        [AccessedThroughProperty("tabBehaviour")]
        private TabPage _tabBehaviour;

        [AccessedThroughProperty("chkAltAzMaximisedAtStartup")]
        private CheckBox _chkAltAzMaximisedAtStartup;

        [AccessedThroughProperty("chkPlanisphereMaximisedAtStartup")]
        private CheckBox _chkPlanisphereMaximisedAtStartup;

        [AccessedThroughProperty("chkShowAzimuthAltitudeScreen")]
        private CheckBox _chkShowAzimuthAltitudeScreen;

        [AccessedThroughProperty("chkConstViewMaximisedAtStartup")]
        private CheckBox _chkConstViewMaximisedAtStartup;

        [AccessedThroughProperty("chkMDIMaximisedAtStartup")]
        private CheckBox _chkMDIMaximisedAtStartup;

        [AccessedThroughProperty("chkShowPlanisphereScreen")]
        private CheckBox _chkShowPlanisphereScreen;

        [AccessedThroughProperty("Frame11")]
        private GroupBox _Frame11;

        [AccessedThroughProperty("label1gradmdiend")]
        private Label _label1gradmdiend;

        [AccessedThroughProperty("btnColourMDIGradientEnd")]
        private Button _btnColourMDIGradientEnd;

        [AccessedThroughProperty("btnColourMDIGradientStart")]
        private Button _btnColourMDIGradientStart;

        [AccessedThroughProperty("rgGradiant")]
        private RadioButton _rgGradiant;

        [AccessedThroughProperty("CmdMDIBackgroundColour")]
        private Button _CmdMDIBackgroundColour;

        [AccessedThroughProperty("rgSolid")]
        private RadioButton _rgSolid;

        [AccessedThroughProperty("TabStarCharts")]
        private TabPage _TabStarCharts;

        [AccessedThroughProperty("tbZoomStepSize")]
        private TrackBar _tbZoomStepSize;

        [AccessedThroughProperty("labelSlewSpeed")]
        private Label _labelSlewSpeed;

        [AccessedThroughProperty("label173")]
        private Label _label173;

        [AccessedThroughProperty("chkSyncToSystemStarCharts")]
        private CheckBox _chkSyncToSystemStarCharts;

        [AccessedThroughProperty("chkShowStarNamesAndBayer")]
        private CheckBox _chkShowStarNamesAndBayer;

        [AccessedThroughProperty("lblChartsSlew5")]
        private Label _lblChartsSlew5;

        [AccessedThroughProperty("nudCCDFOVUCAC4Y")]
        private NumericUpDown _nudCCDFOVUCAC4Y;

        [AccessedThroughProperty("lblChartsSlew6")]
        private Label _lblChartsSlew6;

        [AccessedThroughProperty("nudStarChartSlewDSOMinAlt")]
        private NumericUpDown _nudStarChartSlewDSOMinAlt;

        [AccessedThroughProperty("lblChartsSlew3")]
        private Label _lblChartsSlew3;

        [AccessedThroughProperty("Label17")]
        private Label _Label17;

        [AccessedThroughProperty("lblChartsSlew4")]
        private Label _lblChartsSlew4;

        [AccessedThroughProperty("nudStarChartSlewSolarSystemMinAlt")]
        private NumericUpDown _nudStarChartSlewSolarSystemMinAlt;

        [AccessedThroughProperty("lblChartsSlew1")]
        private Label _lblChartsSlew1;

        [AccessedThroughProperty("chkShowCCDFOVinUCAC4")]
        private CheckBox _chkShowCCDFOVinUCAC4;

        [AccessedThroughProperty("nudCCDFOVUCAC4X")]
        private NumericUpDown _nudCCDFOVUCAC4X;

        [AccessedThroughProperty("lblChartsSlew2")]
        private Label _lblChartsSlew2;

        [AccessedThroughProperty("nudStarChartSlewAlignMinAlt")]
        private NumericUpDown _nudStarChartSlewAlignMinAlt;

        [AccessedThroughProperty("Label53")]
        private Label _Label53;

        [AccessedThroughProperty("nudStarChartClockRefresh")]
        private NumericUpDown _nudStarChartClockRefresh;

        [AccessedThroughProperty("chkShowClocksOnStarCharts")]
        private CheckBox _chkShowClocksOnStarCharts;

        [AccessedThroughProperty("picStarChartDSOSizeCircle")]
        private PictureBox _picStarChartDSOSizeCircle;

        [AccessedThroughProperty("chkAutoIncreaseGridOnHighZoom")]
        private CheckBox _chkAutoIncreaseGridOnHighZoom;

        [AccessedThroughProperty("Label32")]
        private Label _Label32;

        [AccessedThroughProperty("Label30")]
        private Label _Label30;

        [AccessedThroughProperty("Label56")]
        private Label _Label56;

        [AccessedThroughProperty("nudStarChartMinuteIncrement")]
        private NumericUpDown _nudStarChartMinuteIncrement;

        [AccessedThroughProperty("nudStarChartsRefreshSecs")]
        private NumericUpDown _nudStarChartsRefreshSecs;

        [AccessedThroughProperty("Label55")]
        private Label _Label55;

        [AccessedThroughProperty("TabStars")]
        private TabPage _TabStars;

        [AccessedThroughProperty("gbBestDoubleStars")]
        private GroupBox _gbBestDoubleStars;

        [AccessedThroughProperty("cbDelayWDSloading")]
        private CheckBox _cbDelayWDSloading;

        [AccessedThroughProperty("lblwdsAck")]
        private Label _lblwdsAck;

        [AccessedThroughProperty("nudWDSmagLimit")]
        private NumericUpDown _nudWDSmagLimit;

        [AccessedThroughProperty("label148")]
        private Label _label148;

        [AccessedThroughProperty("Label13")]
        private Label _Label13;

        [AccessedThroughProperty("Label12")]
        private Label _Label12;

        [AccessedThroughProperty("nudSizeDblStarBrighterMag3")]
        private NumericUpDown _nudSizeDblStarBrighterMag3;

        [AccessedThroughProperty("picDblStarBrighterMag3")]
        private PictureBox _picDblStarBrighterMag3;

        [AccessedThroughProperty("nudSizeDblStarDimmerMag3")]
        private NumericUpDown _nudSizeDblStarDimmerMag3;

        [AccessedThroughProperty("picDblStarDimmerMag3")]
        private PictureBox _picDblStarDimmerMag3;

        [AccessedThroughProperty("gbG2VStars")]
        private GroupBox _gbG2VStars;

        [AccessedThroughProperty("Label27")]
        private Label _Label27;

        [AccessedThroughProperty("nudG2StarSize")]
        private NumericUpDown _nudG2StarSize;

        [AccessedThroughProperty("txtChartG2StarMagLimit")]
        private TextBox _txtChartG2StarMagLimit;

        [AccessedThroughProperty("picG2Star")]
        private PictureBox _picG2Star;

        [AccessedThroughProperty("btnG2VFilter")]
        private Button _btnG2VFilter;

        [AccessedThroughProperty("groupBox1")]
        private GroupBox _groupBox1;

        [AccessedThroughProperty("cbDelayGCVSloading")]
        private CheckBox _cbDelayGCVSloading;

        [AccessedThroughProperty("label156")]
        private Label _label156;

        [AccessedThroughProperty("picVarStarDimmerMag8")]
        private PictureBox _picVarStarDimmerMag8;

        [AccessedThroughProperty("nudSizeVarStarDimmerMag8")]
        private NumericUpDown _nudSizeVarStarDimmerMag8;

        [AccessedThroughProperty("label34")]
        private Label _label34;

        [AccessedThroughProperty("nudGCVSmaglimit")]
        private NumericUpDown _nudGCVSmaglimit;

        [AccessedThroughProperty("labelGCVS")]
        private Label _labelGCVS;

        [AccessedThroughProperty("Label9")]
        private Label _Label9;

        [AccessedThroughProperty("Label8")]
        private Label _Label8;

        [AccessedThroughProperty("picVarStarDimmerMag5")]
        private PictureBox _picVarStarDimmerMag5;

        [AccessedThroughProperty("picVarStarBrighterMag5")]
        private PictureBox _picVarStarBrighterMag5;

        [AccessedThroughProperty("nudSizeVarStarBrighterMag5")]
        private NumericUpDown _nudSizeVarStarBrighterMag5;

        [AccessedThroughProperty("nudSizeVarStarDimmerMag5")]
        private NumericUpDown _nudSizeVarStarDimmerMag5;

        [AccessedThroughProperty("label1")]
        private Label _label1;

        [AccessedThroughProperty("picSpectralColour")]
        private PictureBox _picSpectralColour;

        [AccessedThroughProperty("chkUseSpectralColour")]
        private CheckBox _chkUseSpectralColour;

        [AccessedThroughProperty("picStars")]
        private PictureBox _picStars;

        [AccessedThroughProperty("Label41")]
        private Label _Label41;

        [AccessedThroughProperty("TabDeepSky")]
        private TabPage _TabDeepSky;

        [AccessedThroughProperty("frame13")]
        private GroupBox _frame13;

        [AccessedThroughProperty("Button1")]
        private Button _Button1;

        [AccessedThroughProperty("picBigTest")]
        private PictureBox _picBigTest;

        [AccessedThroughProperty("picDSOQuasar")]
        private PictureBox _picDSOQuasar;

        [AccessedThroughProperty("picDSOMeteorShowerRadiant")]
        private PictureBox _picDSOMeteorShowerRadiant;

        [AccessedThroughProperty("picDSONGCOther")]
        private PictureBox _picDSONGCOther;

        [AccessedThroughProperty("picDSOComet")]
        private PictureBox _picDSOComet;

        [AccessedThroughProperty("nudNGCSize")]
        private NumericUpDown _nudNGCSize;

        [AccessedThroughProperty("nudCometSize")]
        private NumericUpDown _nudCometSize;

        [AccessedThroughProperty("nudMeteorRadiantSize")]
        private NumericUpDown _nudMeteorRadiantSize;

        [AccessedThroughProperty("Label48")]
        private Label _Label48;

        [AccessedThroughProperty("Label47")]
        private Label _Label47;

        [AccessedThroughProperty("Label46")]
        private Label _Label46;

        [AccessedThroughProperty("nudNebulaeSize")]
        private NumericUpDown _nudNebulaeSize;

        [AccessedThroughProperty("nudPlanetaryNebSize")]
        private NumericUpDown _nudPlanetaryNebSize;

        [AccessedThroughProperty("NudQuasarSize")]
        private NumericUpDown _NudQuasarSize;

        [AccessedThroughProperty("nudOpenClusterSize")]
        private NumericUpDown _nudOpenClusterSize;

        [AccessedThroughProperty("nudGlobClusterSize")]
        private NumericUpDown _nudGlobClusterSize;

        [AccessedThroughProperty("nudGalaxySize")]
        private NumericUpDown _nudGalaxySize;

        [AccessedThroughProperty("Label42")]
        private Label _Label42;

        [AccessedThroughProperty("Label33")]
        private Label _Label33;

        [AccessedThroughProperty("Label34")]
        private Label _Label34;

        [AccessedThroughProperty("nudShowQuasarToMag")]
        private NumericUpDown _nudShowQuasarToMag;

        [AccessedThroughProperty("PicDSONebulae")]
        private PictureBox _PicDSONebulae;

        [AccessedThroughProperty("PicDSOPlanetaryNeb")]
        private PictureBox _PicDSOPlanetaryNeb;

        [AccessedThroughProperty("PicDSOOpenCluster")]
        private PictureBox _PicDSOOpenCluster;

        [AccessedThroughProperty("PicDSOGlobCluster")]
        private PictureBox _PicDSOGlobCluster;

        [AccessedThroughProperty("PicDSOGalaxy")]
        private PictureBox _PicDSOGalaxy;

        [AccessedThroughProperty("Label39")]
        private Label _Label39;

        [AccessedThroughProperty("Label38")]
        private Label _Label38;

        [AccessedThroughProperty("Label37")]
        private Label _Label37;

        [AccessedThroughProperty("Label36")]
        private Label _Label36;

        [AccessedThroughProperty("Label35")]
        private Label _Label35;

        [AccessedThroughProperty("TabSolarSystem")]
        private TabPage _TabSolarSystem;

        [AccessedThroughProperty("Label45")]
        private Label _Label45;

        [AccessedThroughProperty("NudPlanetSize")]
        private NumericUpDown _NudPlanetSize;

        [AccessedThroughProperty("PicDSOPlanet")]
        private PictureBox _PicDSOPlanet;

        [AccessedThroughProperty("chkShowSunPlanetsBelowHorizon")]
        private CheckBox _chkShowSunPlanetsBelowHorizon;

        [AccessedThroughProperty("TabColoursFonts")]
        private TabPage _TabColoursFonts;

        [AccessedThroughProperty("TabControlColoursFonts")]
        private TabControl _TabControlColoursFonts;

        [AccessedThroughProperty("TabColoursFontsLinesAndNames")]
        private TabPage _TabColoursFontsLinesAndNames;

        [AccessedThroughProperty("Label19")]
        private Label _Label19;

        [AccessedThroughProperty("Label52")]
        private Label _Label52;

        [AccessedThroughProperty("cmdCelestialEquatorLineColour")]
        private Button _cmdCelestialEquatorLineColour;

        [AccessedThroughProperty("Label4")]
        private Label _Label4;

        [AccessedThroughProperty("cmdColourConstBorder")]
        private Button _cmdColourConstBorder;

        [AccessedThroughProperty("CmdBackgroundColourConstNames")]
        private Button _CmdBackgroundColourConstNames;

        [AccessedThroughProperty("cmdFontConstNames")]
        private Button _cmdFontConstNames;

        [AccessedThroughProperty("txtFontConstNames")]
        private TextBox _txtFontConstNames;

        [AccessedThroughProperty("txtFontObjectNames")]
        private TextBox _txtFontObjectNames;

        [AccessedThroughProperty("Label5")]
        private Label _Label5;

        [AccessedThroughProperty("CmdBackgroundColourObjectNames")]
        private Button _CmdBackgroundColourObjectNames;

        [AccessedThroughProperty("cmdEclipticLineColour")]
        private Button _cmdEclipticLineColour;

        [AccessedThroughProperty("Label43")]
        private Label _Label43;

        [AccessedThroughProperty("Label18")]
        private Label _Label18;

        [AccessedThroughProperty("CmdBackgroundColourConstShapes")]
        private Button _CmdBackgroundColourConstShapes;

        [AccessedThroughProperty("CmdFontObjectNames")]
        private Button _CmdFontObjectNames;

        [AccessedThroughProperty("TabColoursFontsChartGrids")]
        private TabPage _TabColoursFontsChartGrids;

        [AccessedThroughProperty("CmdFontGridLineAltAzLabels")]
        private Button _CmdFontGridLineAltAzLabels;

        [AccessedThroughProperty("txtFontGridLineAltAzLabels")]
        private TextBox _txtFontGridLineAltAzLabels;

        [AccessedThroughProperty("cmdGridLinesAltAzColour")]
        private Button _cmdGridLinesAltAzColour;

        [AccessedThroughProperty("CmdFontGridLineAxisLabels")]
        private Button _CmdFontGridLineAxisLabels;

        [AccessedThroughProperty("Label57")]
        private Label _Label57;

        [AccessedThroughProperty("Label3")]
        private Label _Label3;

        [AccessedThroughProperty("cmdGridLinesAxisColour")]
        private Button _cmdGridLinesAxisColour;

        [AccessedThroughProperty("CmdFontGridLineRADecLabels")]
        private Button _CmdFontGridLineRADecLabels;

        [AccessedThroughProperty("txtFontGridLineAxisLabels")]
        private TextBox _txtFontGridLineAxisLabels;

        [AccessedThroughProperty("txtFontGridLineRADecLabels")]
        private TextBox _txtFontGridLineRADecLabels;

        [AccessedThroughProperty("cmdGridLinesRADecColour")]
        private Button _cmdGridLinesRADecColour;

        [AccessedThroughProperty("Label40")]
        private Label _Label40;

        [AccessedThroughProperty("TabColursFontsMilkyWay")]
        private TabPage _TabColursFontsMilkyWay;

        [AccessedThroughProperty("rbMilkyWayDrawAsArea")]
        private RadioButton _rbMilkyWayDrawAsArea;

        [AccessedThroughProperty("cmdMilkyWayInnerColour")]
        private Button _cmdMilkyWayInnerColour;

        [AccessedThroughProperty("rbMilkyWayDrawAsLine")]
        private RadioButton _rbMilkyWayDrawAsLine;

        [AccessedThroughProperty("Label54")]
        private Label _Label54;

        [AccessedThroughProperty("cmdMilkyWayOuterColour")]
        private Button _cmdMilkyWayOuterColour;

        [AccessedThroughProperty("cbDrawMilkyWayInnerRegion")]
        private CheckBox _cbDrawMilkyWayInnerRegion;

        [AccessedThroughProperty("cbDrawMilkyWayOuterRegion")]
        private CheckBox _cbDrawMilkyWayOuterRegion;

        [AccessedThroughProperty("TabColousFontsAltAzCharts")]
        private TabPage _TabColousFontsAltAzCharts;

        [AccessedThroughProperty("btnAltAzColourLabels")]
        private Button _btnAltAzColourLabels;

        [AccessedThroughProperty("btnAltAzColourNight")]
        private Button _btnAltAzColourNight;

        [AccessedThroughProperty("btnAltAzColourGradientEnd")]
        private Button _btnAltAzColourGradientEnd;

        [AccessedThroughProperty("btnAltAzColourGradientStart")]
        private Button _btnAltAzColourGradientStart;

        [AccessedThroughProperty("btnAltAzColour3DBorder")]
        private Button _btnAltAzColour3DBorder;

        [AccessedThroughProperty("btnAltAzColourDataLines")]
        private Button _btnAltAzColourDataLines;

        [AccessedThroughProperty("btnAltAzColourBackground")]
        private Button _btnAltAzColourBackground;

        [AccessedThroughProperty("picAltAzDemo")]
        private PictureBox _picAltAzDemo;

        [AccessedThroughProperty("label8")]
        private Label _label8;

        [AccessedThroughProperty("label7")]
        private Label _label7;

        [AccessedThroughProperty("label6")]
        private Label _label6;

        [AccessedThroughProperty("label5")]
        private Label _label5;

        [AccessedThroughProperty("label4")]
        private Label _label4;

        [AccessedThroughProperty("label3")]
        private Label _label3;

        [AccessedThroughProperty("label2")]
        private Label _label2;

        [AccessedThroughProperty("labelAz1")]
        private Label _labelAz1;

        [AccessedThroughProperty("btnAltAzColourBorderLine")]
        private Button _btnAltAzColourBorderLine;

        [AccessedThroughProperty("Label6")]
        private Label _Label6;

        [AccessedThroughProperty("picColourDemo")]
        private PictureBox _picColourDemo;

        [AccessedThroughProperty("TabNGCFilter")]
        private TabPage _TabNGCFilter;

        [AccessedThroughProperty("gbShowNGCICBoth")]
        private GroupBox _gbShowNGCICBoth;

        [AccessedThroughProperty("rgNGCFilterShownNGCandIC")]
        private RadioButton _rgNGCFilterShownNGCandIC;

        [AccessedThroughProperty("rgNGCFilterShownICOnly")]
        private RadioButton _rgNGCFilterShownICOnly;

        [AccessedThroughProperty("rgNGCFilterShownNGCOnly")]
        private RadioButton _rgNGCFilterShownNGCOnly;

        [AccessedThroughProperty("Frame8")]
        private GroupBox _Frame8;

        [AccessedThroughProperty("txtEstimateICPcnt")]
        private TextBox _txtEstimateICPcnt;

        [AccessedThroughProperty("txtEstimateICTotal")]
        private TextBox _txtEstimateICTotal;

        [AccessedThroughProperty("Label69")]
        private Label _Label69;

        [AccessedThroughProperty("Label70")]
        private Label _Label70;

        [AccessedThroughProperty("txtEstimateNGCPcnt")]
        private TextBox _txtEstimateNGCPcnt;

        [AccessedThroughProperty("txtEstimateNGCTotal")]
        private TextBox _txtEstimateNGCTotal;

        [AccessedThroughProperty("Label67")]
        private Label _Label67;

        [AccessedThroughProperty("Label68")]
        private Label _Label68;

        [AccessedThroughProperty("Label66")]
        private Label _Label66;

        [AccessedThroughProperty("txtEstimateTotalPcnt")]
        private TextBox _txtEstimateTotalPcnt;

        [AccessedThroughProperty("txtEstimateTotal")]
        private TextBox _txtEstimateTotal;

        [AccessedThroughProperty("CmdEstimateNGCTotal")]
        private Button _CmdEstimateNGCTotal;

        [AccessedThroughProperty("Label25")]
        private Label _Label25;

        [AccessedThroughProperty("Label26")]
        private Label _Label26;

        [AccessedThroughProperty("gbShowNGCMagThreshold")]
        private GroupBox _gbShowNGCMagThreshold;

        [AccessedThroughProperty("ChkNGCExcludeUnknownBrightness")]
        private CheckBox _ChkNGCExcludeUnknownBrightness;

        [AccessedThroughProperty("txtNGCBrightness")]
        private TextBox _txtNGCBrightness;

        [AccessedThroughProperty("sldNGCBrightness")]
        private TrackBar _sldNGCBrightness;

        [AccessedThroughProperty("gbShowNGCSizeThreshold")]
        private GroupBox _gbShowNGCSizeThreshold;

        [AccessedThroughProperty("txtNGCSize")]
        private TextBox _txtNGCSize;

        [AccessedThroughProperty("ChkNGCExcludeUnknownSize")]
        private CheckBox _ChkNGCExcludeUnknownSize;

        [AccessedThroughProperty("SldNGCSize")]
        private TrackBar _SldNGCSize;

        [AccessedThroughProperty("Frame5")]
        private GroupBox _Frame5;

        [AccessedThroughProperty("RgNGCFilterOff")]
        private RadioButton _RgNGCFilterOff;

        [AccessedThroughProperty("RgNGCFilterOn")]
        private RadioButton _RgNGCFilterOn;

        [AccessedThroughProperty("Label7")]
        private Label _Label7;

        [AccessedThroughProperty("gbShowNGCTypes")]
        private GroupBox _gbShowNGCTypes;

        [AccessedThroughProperty("chkNGCFilterShowGalaxies")]
        private CheckBox _chkNGCFilterShowGalaxies;

        [AccessedThroughProperty("chkNGCFilterShowGC")]
        private CheckBox _chkNGCFilterShowGC;

        [AccessedThroughProperty("chkNGCFilterShowOC")]
        private CheckBox _chkNGCFilterShowOC;

        [AccessedThroughProperty("chkNGCFilterShowPN")]
        private CheckBox _chkNGCFilterShowPN;

        [AccessedThroughProperty("chkNGCFilterShowNeb")]
        private CheckBox _chkNGCFilterShowNeb;

        [AccessedThroughProperty("chkNGCFilterShowStars")]
        private CheckBox _chkNGCFilterShowStars;

        [AccessedThroughProperty("chkNGCFilterShowOther")]
        private CheckBox _chkNGCFilterShowOther;

        [AccessedThroughProperty("TabNGCBestFilter")]
        private TabPage _TabNGCBestFilter;

        [AccessedThroughProperty("chkNGCBestDisplayCaldwell")]
        private CheckBox _chkNGCBestDisplayCaldwell;

        [AccessedThroughProperty("chkNGCBestDisplayMessier")]
        private CheckBox _chkNGCBestDisplayMessier;

        [AccessedThroughProperty("Label51")]
        private Label _Label51;

        [AccessedThroughProperty("TabUCAC4Stars")]
        private TabPage _TabUCAC4Stars;

        [AccessedThroughProperty("btnUCAC4Validate")]
        private Button _btnUCAC4Validate;

        [AccessedThroughProperty("txtUCAC4Description")]
        private TextBox _txtUCAC4Description;

        [AccessedThroughProperty("gbUCAC4")]
        private GroupBox _gbUCAC4;

        [AccessedThroughProperty("Label16")]
        private Label _Label16;

        [AccessedThroughProperty("btnUCAC4DataPathBrowse")]
        private Button _btnUCAC4DataPathBrowse;

        [AccessedThroughProperty("txtUCAC4DataPath")]
        private TextBox _txtUCAC4DataPath;

        [AccessedThroughProperty("Label15")]
        private Label _Label15;

        [AccessedThroughProperty("Label14")]
        private Label _Label14;

        [AccessedThroughProperty("nudUCAC4FOVDegrees")]
        private NumericUpDown _nudUCAC4FOVDegrees;

        [AccessedThroughProperty("chkUseUCAC4Stars")]
        private CheckBox _chkUseUCAC4Stars;

        [AccessedThroughProperty("TabHperLedaPGC")]
        private TabPage _TabHperLedaPGC;

        [AccessedThroughProperty("labelPGC12")]
        private Label _labelPGC12;

        [AccessedThroughProperty("chkHyperLedaExcludeOther")]
        private CheckBox _chkHyperLedaExcludeOther;

        [AccessedThroughProperty("chkHyperLedaShowOtherDSO")]
        private CheckBox _chkHyperLedaShowOtherDSO;

        [AccessedThroughProperty("chkHyperLedaShowQuasars")]
        private CheckBox _chkHyperLedaShowQuasars;

        [AccessedThroughProperty("chkHyperLedaShowStars")]
        private CheckBox _chkHyperLedaShowStars;

        [AccessedThroughProperty("chkHyperLedaShowGalaxyVariations")]
        private CheckBox _chkHyperLedaShowGalaxyVariations;

        [AccessedThroughProperty("chkHyperLedaShowGalaxies")]
        private CheckBox _chkHyperLedaShowGalaxies;

        [AccessedThroughProperty("txtHperLedaPGCDescription")]
        private TextBox _txtHperLedaPGCDescription;

        [AccessedThroughProperty("TabMountAscom")]
        private TabPage _TabMountAscom;

        [AccessedThroughProperty("Label24")]
        private Label _Label24;

        [AccessedThroughProperty("gbMountSettings")]
        private GroupBox _gbMountSettings;

        [AccessedThroughProperty("lblASCOMSlew4")]
        private Label _lblASCOMSlew4;

        [AccessedThroughProperty("chkASCOMZeroAltStop")]
        private CheckBox _chkASCOMZeroAltStop;

        [AccessedThroughProperty("chkASCOMSystemDtmComparisonWarning")]
        private CheckBox _chkASCOMSystemDtmComparisonWarning;

        [AccessedThroughProperty("lblASCOMSlew1")]
        private Label _lblASCOMSlew1;

        [AccessedThroughProperty("chkASCOMAltWarning")]
        private CheckBox _chkASCOMAltWarning;

        [AccessedThroughProperty("GroupBox3")]
        private GroupBox _GroupBox3;

        [AccessedThroughProperty("nudScopePosSize")]
        private NumericUpDown _nudScopePosSize;

        [AccessedThroughProperty("Label29")]
        private Label _Label29;

        [AccessedThroughProperty("Label28")]
        private Label _Label28;

        [AccessedThroughProperty("nudScopeLineThickness")]
        private NumericUpDown _nudScopeLineThickness;

        [AccessedThroughProperty("btnScopePosColour")]
        private Button _btnScopePosColour;

        [AccessedThroughProperty("rbScopeBullsEye2")]
        private RadioButton _rbScopeBullsEye2;

        [AccessedThroughProperty("rbScopeBullsEye1")]
        private RadioButton _rbScopeBullsEye1;

        [AccessedThroughProperty("rbScopeCross")]
        private RadioButton _rbScopeCross;

        [AccessedThroughProperty("pbScopePosDisplay")]
        private PictureBox _pbScopePosDisplay;

        [AccessedThroughProperty("chkASCOMChartDtmComparisonWarning")]
        private CheckBox _chkASCOMChartDtmComparisonWarning;

        [AccessedThroughProperty("lblASCOMSlew3")]
        private Label _lblASCOMSlew3;

        [AccessedThroughProperty("lblASCOMSlew2")]
        private Label _lblASCOMSlew2;

        [AccessedThroughProperty("nudMountSlewAltitudeWarning")]
        private NumericUpDown _nudMountSlewAltitudeWarning;

        [AccessedThroughProperty("btnASCOMMountConnection")]
        private Button _btnASCOMMountConnection;

        [AccessedThroughProperty("Label23")]
        private Label _Label23;

        [AccessedThroughProperty("nudMountPositionRefreshSecs")]
        private NumericUpDown _nudMountPositionRefreshSecs;

        [AccessedThroughProperty("chkASCOMDisplayScopePosOnCharts")]
        private CheckBox _chkASCOMDisplayScopePosOnCharts;

        [AccessedThroughProperty("chkEnableMountASCOM")]
        private CheckBox _chkEnableMountASCOM;

        [AccessedThroughProperty("Label21")]
        private Label _Label21;

        [AccessedThroughProperty("FolderBrowserDialog1")]
        private FolderBrowserDialog _FolderBrowserDialog1;

        [AccessedThroughProperty("ColorDialog1")]
        private ColorDialog _ColorDialog1;

        [AccessedThroughProperty("FontDialog1")]
        private FontDialog _FontDialog1;

        [AccessedThroughProperty("OpenFileDialog1")]
        private OpenFileDialog _OpenFileDialog1;

        [AccessedThroughProperty("cbTimeZones")]
        private ComboBox _cbTimeZones;

        [AccessedThroughProperty("groupBox2")]
        private GroupBox _groupBox2;

        [AccessedThroughProperty("btnSelectLatLongByCity")]
        private Button _btnSelectLatLongByCity;

        [AccessedThroughProperty("txtCalcLatitude")]
        private TextBox _txtCalcLatitude;

        [AccessedThroughProperty("txtCalcLongitude")]
        private TextBox _txtCalcLongitude;

        [AccessedThroughProperty("txtLatitudeSecs")]
        private TextBox _txtLatitudeSecs;

        [AccessedThroughProperty("txtLatitudeMins")]
        private TextBox _txtLatitudeMins;

        [AccessedThroughProperty("cbLatNorthSouth")]
        private ComboBox _cbLatNorthSouth;

        [AccessedThroughProperty("txtLongitudeSecs")]
        private TextBox _txtLongitudeSecs;

        [AccessedThroughProperty("txtLongitudeMins")]
        private TextBox _txtLongitudeMins;

        [AccessedThroughProperty("cbLongEastWest")]
        private ComboBox _cbLongEastWest;

        [AccessedThroughProperty("Label10")]
        private Label _Label10;

        [AccessedThroughProperty("txtLongitudeDegs")]
        private TextBox _txtLongitudeDegs;

        [AccessedThroughProperty("txtLatitudeDegs")]
        private TextBox _txtLatitudeDegs;

        [AccessedThroughProperty("Label11")]
        private Label _Label11;

        [AccessedThroughProperty("btnResetAll")]
        private Button _btnResetAll;
        internal virtual Label Label65
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label65;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label65 = value;
            }
        }

        internal virtual Label Label64
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label64;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label64 = value;
            }
        }

        internal virtual CheckBox cbNGCExcludeIfDimmerThan
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _cbNGCExcludeIfDimmerThan;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _cbNGCExcludeIfDimmerThan = value;
            }
        }

        internal virtual CheckBox cbNGCExcludeIfSmallerThan
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _cbNGCExcludeIfSmallerThan;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _cbNGCExcludeIfSmallerThan = value;
            }
        }

        internal virtual ToolTip ToolTip1
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _ToolTip1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ToolTip1 = value;
            }
        }

        internal virtual TabControl tabPreferences
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _tabPreferences;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _tabPreferences = value;
            }
        }

        internal virtual TabPage tabBehaviour
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _tabBehaviour;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _tabBehaviour = value;
            }
        }

        internal virtual CheckBox chkAltAzMaximisedAtStartup
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkAltAzMaximisedAtStartup;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkAltAzMaximisedAtStartup = value;
            }
        }

        internal virtual CheckBox chkPlanisphereMaximisedAtStartup
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkPlanisphereMaximisedAtStartup;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkPlanisphereMaximisedAtStartup = value;
            }
        }

        internal virtual CheckBox chkShowAzimuthAltitudeScreen
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkShowAzimuthAltitudeScreen;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkShowAzimuthAltitudeScreen = value;
            }
        }

        internal virtual CheckBox chkConstViewMaximisedAtStartup
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkConstViewMaximisedAtStartup;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkConstViewMaximisedAtStartup = value;
            }
        }

        internal virtual CheckBox chkShowPlanisphereScreen
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkShowPlanisphereScreen;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkShowPlanisphereScreen = value;
            }
        }

        internal virtual GroupBox Frame11
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Frame11;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Frame11 = value;
            }
        }

        internal virtual Label label1gradmdiend
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _label1gradmdiend;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _label1gradmdiend = value;
            }
        }

        internal virtual Button btnColourMDIGradientEnd
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _btnColourMDIGradientEnd;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _btnColourMDIGradientEnd = value;
            }
        }

        internal virtual Button btnColourMDIGradientStart
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _btnColourMDIGradientStart;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _btnColourMDIGradientStart = value;
            }
        }

        internal virtual RadioButton rgGradiant
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _rgGradiant;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _rgGradiant = value;
            }
        }

        internal virtual Button CmdMDIBackgroundColour
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _CmdMDIBackgroundColour;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _CmdMDIBackgroundColour = value;
            }
        }

        internal virtual RadioButton rgSolid
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _rgSolid;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _rgSolid = value;
            }
        }

        internal virtual TrackBar tbZoomStepSize
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _tbZoomStepSize;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _tbZoomStepSize = value;
            }
        }

        internal virtual Label labelSlewSpeed
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _labelSlewSpeed;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _labelSlewSpeed = value;
            }
        }

        internal virtual Label label173
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _label173;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _label173 = value;
            }
        }

        internal virtual CheckBox chkSyncToSystemStarCharts
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkSyncToSystemStarCharts;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkSyncToSystemStarCharts = value;
            }
        }

        internal virtual CheckBox chkShowStarNamesAndBayer
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkShowStarNamesAndBayer;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkShowStarNamesAndBayer = value;
            }
        }

        internal virtual NumericUpDown nudCCDFOVUCAC4Y
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudCCDFOVUCAC4Y;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _nudCCDFOVUCAC4Y = value;
            }
        }

        internal virtual Label Label17
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label17;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label17 = value;
            }
        }

        internal virtual CheckBox chkShowCCDFOVinUCAC4
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkShowCCDFOVinUCAC4;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkShowCCDFOVinUCAC4 = value;
            }
        }

        internal virtual NumericUpDown nudCCDFOVUCAC4X
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudCCDFOVUCAC4X;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _nudCCDFOVUCAC4X = value;
            }
        }

        internal virtual GroupBox gbBestDoubleStars
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _gbBestDoubleStars;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _gbBestDoubleStars = value;
            }
        }

        internal virtual CheckBox cbDelayWDSloading
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _cbDelayWDSloading;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _cbDelayWDSloading = value;
            }
        }

        internal virtual Label lblwdsAck
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _lblwdsAck;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _lblwdsAck = value;
            }
        }

        internal virtual NumericUpDown nudWDSmagLimit
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudWDSmagLimit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _nudWDSmagLimit = value;
            }
        }

        internal virtual Label label148
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _label148;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _label148 = value;
            }
        }

        internal virtual GroupBox gbG2VStars
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _gbG2VStars;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _gbG2VStars = value;
            }
        }

        internal virtual TextBox txtChartG2StarMagLimit
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _txtChartG2StarMagLimit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _txtChartG2StarMagLimit = value;
            }
        }

        internal virtual GroupBox groupBox1
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _groupBox1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _groupBox1 = value;
            }
        }

        internal virtual CheckBox cbDelayGCVSloading
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _cbDelayGCVSloading;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _cbDelayGCVSloading = value;
            }
        }

        internal virtual Label label156
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _label156;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _label156 = value;
            }
        }

        internal virtual PictureBox picVarStarDimmerMag8
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _picVarStarDimmerMag8;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _picVarStarDimmerMag8 = value;
            }
        }

        internal virtual NumericUpDown nudSizeVarStarDimmerMag8
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudSizeVarStarDimmerMag8;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _nudSizeVarStarDimmerMag8 = value;
            }
        }

        internal virtual Label label34
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _label34;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _label34 = value;
            }
        }

        internal virtual NumericUpDown nudGCVSmaglimit
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudGCVSmaglimit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _nudGCVSmaglimit = value;
            }
        }

        internal virtual Label labelGCVS
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _labelGCVS;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _labelGCVS = value;
            }
        }

        internal virtual TabPage TabDeepSky
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _TabDeepSky;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TabDeepSky = value;
            }
        }

        internal virtual GroupBox frame13
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _frame13;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _frame13 = value;
            }
        }

        internal virtual Label Label42
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label42;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label42 = value;
            }
        }

        internal virtual Label Label33
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label33;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label33 = value;
            }
        }

        internal virtual Label Label34
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label34;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label34 = value;
            }
        }

        internal virtual NumericUpDown nudShowQuasarToMag
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudShowQuasarToMag;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _nudShowQuasarToMag = value;
            }
        }

        internal virtual PictureBox PicDSONebulae
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _PicDSONebulae;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PicDSONebulae = value;
            }
        }

        internal virtual PictureBox PicDSOPlanetaryNeb
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _PicDSOPlanetaryNeb;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PicDSOPlanetaryNeb = value;
            }
        }

        internal virtual PictureBox PicDSOOpenCluster
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _PicDSOOpenCluster;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PicDSOOpenCluster = value;
            }
        }

        internal virtual PictureBox PicDSOGlobCluster
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _PicDSOGlobCluster;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PicDSOGlobCluster = value;
            }
        }

        internal virtual PictureBox PicDSOGalaxy
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _PicDSOGalaxy;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PicDSOGalaxy = value;
            }
        }

        internal virtual Label Label39
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label39;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label39 = value;
            }
        }

        internal virtual Label Label38
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label38;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label38 = value;
            }
        }

        internal virtual Label Label37
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label37;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label37 = value;
            }
        }

        internal virtual Label Label36
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label36;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label36 = value;
            }
        }

        internal virtual Label Label35
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label35;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label35 = value;
            }
        }

        internal virtual TabPage TabSolarSystem
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _TabSolarSystem;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TabSolarSystem = value;
            }
        }

        internal virtual CheckBox chkShowSunPlanetsBelowHorizon
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkShowSunPlanetsBelowHorizon;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkShowSunPlanetsBelowHorizon = value;
            }
        }

        internal virtual TabPage TabColoursFonts
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _TabColoursFonts;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TabColoursFonts = value;
            }
        }

        internal virtual Label Label19
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label19;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label19 = value;
            }
        }

        internal virtual Label Label4
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label4;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label4 = value;
            }
        }

        internal virtual Button cmdColourConstBorder
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _cmdColourConstBorder;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _cmdColourConstBorder = value;
            }
        }

        internal virtual Button CmdBackgroundColourConstNames
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _CmdBackgroundColourConstNames;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _CmdBackgroundColourConstNames = value;
            }
        }

        internal virtual Button cmdFontConstNames
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _cmdFontConstNames;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _cmdFontConstNames = value;
            }
        }

        internal virtual TextBox txtFontConstNames
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _txtFontConstNames;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _txtFontConstNames = value;
            }
        }

        internal virtual TextBox txtFontObjectNames
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _txtFontObjectNames;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _txtFontObjectNames = value;
            }
        }

        internal virtual Label Label5
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label5;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label5 = value;
            }
        }

        internal virtual Button CmdBackgroundColourObjectNames
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _CmdBackgroundColourObjectNames;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _CmdBackgroundColourObjectNames = value;
            }
        }

        internal virtual Button cmdEclipticLineColour
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _cmdEclipticLineColour;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _cmdEclipticLineColour = value;
            }
        }

        internal virtual Label Label43
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label43;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label43 = value;
            }
        }

        internal virtual Label Label18
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label18;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label18 = value;
            }
        }

        internal virtual Button CmdBackgroundColourConstShapes
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _CmdBackgroundColourConstShapes;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _CmdBackgroundColourConstShapes = value;
            }
        }

        internal virtual Button CmdFontObjectNames
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _CmdFontObjectNames;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _CmdFontObjectNames = value;
            }
        }

        internal virtual Button CmdFontGridLineAxisLabels
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _CmdFontGridLineAxisLabels;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _CmdFontGridLineAxisLabels = value;
            }
        }

        internal virtual Label Label3
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label3;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label3 = value;
            }
        }

        internal virtual Button cmdGridLinesAxisColour
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _cmdGridLinesAxisColour;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _cmdGridLinesAxisColour = value;
            }
        }

        internal virtual TextBox txtFontGridLineAxisLabels
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _txtFontGridLineAxisLabels;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _txtFontGridLineAxisLabels = value;
            }
        }

        internal virtual TabPage TabColousFontsAltAzCharts
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _TabColousFontsAltAzCharts;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TabColousFontsAltAzCharts = value;
            }
        }

        internal virtual Button btnAltAzColourLabels
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _btnAltAzColourLabels;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _btnAltAzColourLabels = value;
            }
        }

        internal virtual Button btnAltAzColourNight
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _btnAltAzColourNight;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _btnAltAzColourNight = value;
            }
        }

        internal virtual Button btnAltAzColourGradientEnd
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _btnAltAzColourGradientEnd;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _btnAltAzColourGradientEnd = value;
            }
        }

        internal virtual Button btnAltAzColourGradientStart
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _btnAltAzColourGradientStart;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _btnAltAzColourGradientStart = value;
            }
        }

        internal virtual Button btnAltAzColour3DBorder
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _btnAltAzColour3DBorder;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _btnAltAzColour3DBorder = value;
            }
        }

        internal virtual Button btnAltAzColourDataLines
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _btnAltAzColourDataLines;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _btnAltAzColourDataLines = value;
            }
        }

        internal virtual Button btnAltAzColourBackground
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _btnAltAzColourBackground;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _btnAltAzColourBackground = value;
            }
        }

        internal virtual PictureBox picAltAzDemo
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _picAltAzDemo;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _picAltAzDemo = value;
            }
        }

        internal virtual Label label8
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _label8;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _label8 = value;
            }
        }

        internal virtual Label label7
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _label7;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _label7 = value;
            }
        }

        internal virtual Label label6
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _label6;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _label6 = value;
            }
        }

        internal virtual Label label5
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _label5;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _label5 = value;
            }
        }

        internal virtual Label label4
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _label4;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _label4 = value;
            }
        }

        internal virtual Label label3
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _label3;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _label3 = value;
            }
        }

        internal virtual Label label2
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _label2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _label2 = value;
            }
        }

        internal virtual Label labelAz1
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _labelAz1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _labelAz1 = value;
            }
        }

        internal virtual Button btnAltAzColourBorderLine
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _btnAltAzColourBorderLine;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _btnAltAzColourBorderLine = value;
            }
        }

        internal virtual Label Label6
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label6;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label6 = value;
            }
        }

        internal virtual PictureBox picColourDemo
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _picColourDemo;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _picColourDemo = value;
            }
        }

        internal virtual TabPage TabNGCFilter
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _TabNGCFilter;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TabNGCFilter = value;
            }
        }

        internal virtual GroupBox Frame8
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Frame8;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Frame8 = value;
            }
        }

        internal virtual TextBox txtEstimateTotalPcnt
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _txtEstimateTotalPcnt;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _txtEstimateTotalPcnt = value;
            }
        }

        internal virtual TextBox txtEstimateTotal
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _txtEstimateTotal;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _txtEstimateTotal = value;
            }
        }

        internal virtual Button CmdEstimateNGCTotal
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _CmdEstimateNGCTotal;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _CmdEstimateNGCTotal = value;
            }
        }

        internal virtual Label Label25
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label25;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label25 = value;
            }
        }

        internal virtual Label Label26
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label26;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label26 = value;
            }
        }

        internal virtual GroupBox gbShowNGCMagThreshold
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _gbShowNGCMagThreshold;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _gbShowNGCMagThreshold = value;
            }
        }

        internal virtual CheckBox ChkNGCExcludeUnknownBrightness
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _ChkNGCExcludeUnknownBrightness;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ChkNGCExcludeUnknownBrightness = value;
            }
        }

        internal virtual TextBox txtNGCBrightness
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _txtNGCBrightness;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _txtNGCBrightness = value;
            }
        }

        internal virtual TrackBar sldNGCBrightness
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _sldNGCBrightness;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _sldNGCBrightness = value;
            }
        }

        internal virtual GroupBox gbShowNGCSizeThreshold
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _gbShowNGCSizeThreshold;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _gbShowNGCSizeThreshold = value;
            }
        }

        internal virtual TextBox txtNGCSize
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _txtNGCSize;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _txtNGCSize = value;
            }
        }

        internal virtual CheckBox ChkNGCExcludeUnknownSize
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _ChkNGCExcludeUnknownSize;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ChkNGCExcludeUnknownSize = value;
            }
        }

        internal virtual TrackBar SldNGCSize
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _SldNGCSize;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _SldNGCSize = value;
            }
        }

        internal virtual GroupBox Frame5
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Frame5;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Frame5 = value;
            }
        }

        internal virtual RadioButton RgNGCFilterOff
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _RgNGCFilterOff;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RgNGCFilterOff = value;
            }
        }

        internal virtual RadioButton RgNGCFilterOn
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _RgNGCFilterOn;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RgNGCFilterOn = value;
            }
        }

        internal virtual Label Label7
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label7;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label7 = value;
            }
        }

        internal virtual GroupBox gbShowNGCTypes
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _gbShowNGCTypes;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _gbShowNGCTypes = value;
            }
        }

        internal virtual CheckBox chkNGCFilterShowGalaxies
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkNGCFilterShowGalaxies;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkNGCFilterShowGalaxies = value;
            }
        }

        internal virtual CheckBox chkNGCFilterShowGC
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkNGCFilterShowGC;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkNGCFilterShowGC = value;
            }
        }

        internal virtual CheckBox chkNGCFilterShowOC
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkNGCFilterShowOC;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkNGCFilterShowOC = value;
            }
        }

        internal virtual CheckBox chkNGCFilterShowPN
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkNGCFilterShowPN;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkNGCFilterShowPN = value;
            }
        }

        internal virtual CheckBox chkNGCFilterShowNeb
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkNGCFilterShowNeb;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkNGCFilterShowNeb = value;
            }
        }

        internal virtual CheckBox chkNGCFilterShowStars
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkNGCFilterShowStars;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkNGCFilterShowStars = value;
            }
        }

        internal virtual CheckBox chkNGCFilterShowOther
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkNGCFilterShowOther;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkNGCFilterShowOther = value;
            }
        }

        internal virtual TabPage TabUCAC4Stars
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _TabUCAC4Stars;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TabUCAC4Stars = value;
            }
        }

        internal virtual Button btnUCAC4Validate
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _btnUCAC4Validate;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _btnUCAC4Validate = value;
            }
        }

        internal virtual TextBox txtUCAC4Description
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _txtUCAC4Description;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _txtUCAC4Description = value;
            }
        }

        internal virtual GroupBox gbUCAC4
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _gbUCAC4;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _gbUCAC4 = value;
            }
        }

        internal virtual Label Label16
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label16;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label16 = value;
            }
        }

        internal virtual Button btnUCAC4DataPathBrowse
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _btnUCAC4DataPathBrowse;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _btnUCAC4DataPathBrowse = value;
            }
        }

        internal virtual TextBox txtUCAC4DataPath
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _txtUCAC4DataPath;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _txtUCAC4DataPath = value;
            }
        }

        internal virtual Label Label15
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label15;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label15 = value;
            }
        }

        internal virtual Label Label14
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label14;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label14 = value;
            }
        }

        internal virtual NumericUpDown nudUCAC4FOVDegrees
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudUCAC4FOVDegrees;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _nudUCAC4FOVDegrees = value;
            }
        }

        internal virtual CheckBox chkUseUCAC4Stars
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkUseUCAC4Stars;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkUseUCAC4Stars = value;
            }
        }

        internal virtual TabPage TabHperLedaPGC
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _TabHperLedaPGC;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TabHperLedaPGC = value;
            }
        }

        internal virtual Label labelPGC12
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _labelPGC12;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _labelPGC12 = value;
            }
        }

        internal virtual CheckBox chkHyperLedaExcludeOther
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkHyperLedaExcludeOther;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkHyperLedaExcludeOther = value;
            }
        }

        internal virtual CheckBox chkHyperLedaShowOtherDSO
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkHyperLedaShowOtherDSO;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkHyperLedaShowOtherDSO = value;
            }
        }

        internal virtual CheckBox chkHyperLedaShowQuasars
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkHyperLedaShowQuasars;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkHyperLedaShowQuasars = value;
            }
        }

        internal virtual CheckBox chkHyperLedaShowStars
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkHyperLedaShowStars;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkHyperLedaShowStars = value;
            }
        }

        internal virtual CheckBox chkHyperLedaShowGalaxyVariations
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkHyperLedaShowGalaxyVariations;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkHyperLedaShowGalaxyVariations = value;
            }
        }

        internal virtual CheckBox chkHyperLedaShowGalaxies
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkHyperLedaShowGalaxies;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkHyperLedaShowGalaxies = value;
            }
        }

        internal virtual TextBox txtHperLedaPGCDescription
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _txtHperLedaPGCDescription;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _txtHperLedaPGCDescription = value;
            }
        }

        internal virtual TabPage TabMountAscom
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _TabMountAscom;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TabMountAscom = value;
            }
        }

        internal virtual Label Label24
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label24;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label24 = value;
            }
        }

        internal virtual GroupBox gbMountSettings
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _gbMountSettings;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _gbMountSettings = value;
            }
        }

        internal virtual Label lblASCOMSlew4
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _lblASCOMSlew4;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _lblASCOMSlew4 = value;
            }
        }

        internal virtual CheckBox chkASCOMZeroAltStop
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkASCOMZeroAltStop;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkASCOMZeroAltStop = value;
            }
        }

        internal virtual NumericUpDown nudScopePosSize
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudScopePosSize;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _nudScopePosSize = value;
            }
        }

        internal virtual Label Label29
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label29;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label29 = value;
            }
        }

        internal virtual Label Label28
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label28;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label28 = value;
            }
        }

        internal virtual NumericUpDown nudScopeLineThickness
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudScopeLineThickness;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _nudScopeLineThickness = value;
            }
        }

        internal virtual Button btnScopePosColour
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _btnScopePosColour;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _btnScopePosColour = value;
            }
        }

        internal virtual RadioButton rbScopeBullsEye2
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _rbScopeBullsEye2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _rbScopeBullsEye2 = value;
            }
        }

        internal virtual RadioButton rbScopeBullsEye1
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _rbScopeBullsEye1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _rbScopeBullsEye1 = value;
            }
        }

        internal virtual RadioButton rbScopeCross
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _rbScopeCross;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _rbScopeCross = value;
            }
        }

        internal virtual PictureBox pbScopePosDisplay
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _pbScopePosDisplay;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _pbScopePosDisplay = value;
            }
        }

        internal virtual Label lblASCOMSlew2
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _lblASCOMSlew2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _lblASCOMSlew2 = value;
            }
        }

        internal virtual NumericUpDown nudMountSlewAltitudeWarning
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudMountSlewAltitudeWarning;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _nudMountSlewAltitudeWarning = value;
            }
        }

        internal virtual Button btnASCOMMountConnection
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _btnASCOMMountConnection;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _btnASCOMMountConnection = value;
            }
        }

        internal virtual Label Label23
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label23;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label23 = value;
            }
        }

        internal virtual NumericUpDown nudMountPositionRefreshSecs
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudMountPositionRefreshSecs;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _nudMountPositionRefreshSecs = value;
            }
        }

        internal virtual CheckBox chkASCOMDisplayScopePosOnCharts
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkASCOMDisplayScopePosOnCharts;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkASCOMDisplayScopePosOnCharts = value;
            }
        }

        internal virtual CheckBox chkEnableMountASCOM
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkEnableMountASCOM;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkEnableMountASCOM = value;
            }
        }

        internal virtual Label Label21
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label21;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label21 = value;
            }
        }

        internal virtual FolderBrowserDialog FolderBrowserDialog1
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _FolderBrowserDialog1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _FolderBrowserDialog1 = value;
            }
        }

        internal virtual ColorDialog ColorDialog1
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _ColorDialog1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ColorDialog1 = value;
            }
        }

        internal virtual FontDialog FontDialog1
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _FontDialog1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _FontDialog1 = value;
            }
        }

        internal virtual OpenFileDialog OpenFileDialog1
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _OpenFileDialog1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _OpenFileDialog1 = value;
            }
        }

        internal virtual ComboBox cbTimeZones
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _cbTimeZones;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _cbTimeZones = value;
            }
        }

        internal virtual GroupBox groupBox2
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _groupBox2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _groupBox2 = value;
            }
        }

        internal virtual TextBox txtCalcLatitude
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _txtCalcLatitude;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _txtCalcLatitude = value;
            }
        }

        internal virtual TextBox txtCalcLongitude
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _txtCalcLongitude;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _txtCalcLongitude = value;
            }
        }

        internal virtual TextBox txtLatitudeSecs
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _txtLatitudeSecs;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _txtLatitudeSecs = value;
            }
        }

        internal virtual TextBox txtLatitudeMins
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _txtLatitudeMins;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _txtLatitudeMins = value;
            }
        }

        internal virtual ComboBox cbLatNorthSouth
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _cbLatNorthSouth;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _cbLatNorthSouth = value;
            }
        }

        internal virtual TextBox txtLongitudeSecs
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _txtLongitudeSecs;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _txtLongitudeSecs = value;
            }
        }

        internal virtual TextBox txtLongitudeMins
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _txtLongitudeMins;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _txtLongitudeMins = value;
            }
        }

        internal virtual ComboBox cbLongEastWest
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _cbLongEastWest;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _cbLongEastWest = value;
            }
        }

        internal virtual Label Label10
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label10;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label10 = value;
            }
        }

        internal virtual TextBox txtLongitudeDegs
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _txtLongitudeDegs;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _txtLongitudeDegs = value;
            }
        }

        internal virtual TextBox txtLatitudeDegs
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _txtLatitudeDegs;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _txtLatitudeDegs = value;
            }
        }

        internal virtual Label Label11
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label11;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label11 = value;
            }
        }

        internal virtual Button btnResetAll
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _btnResetAll;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _btnResetAll = value;
            }
        }
    }
}
