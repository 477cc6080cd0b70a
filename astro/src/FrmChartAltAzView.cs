/*
 * Partial Windows Forms window that shows an alt-azimuth sky chart, with telescope, date/time and
 * display-filter controls around a picture box. The fields hold the designer's controls together
 * with the chart's working state: projection radius and zoom limits, visible azimuth span,
 * observer latitude and longitude, current RA/Dec, mouse-drag positions, and shared helper objects
 * for drawing and coordinate conversion. The constructor builds the controls and then attaches
 * form-level close, paint and resize handlers. Each event-bearing control sits behind an internal
 * property whose setter takes the handlers off the old control before storing the new one and
 * putting them on it. Reassigning a control therefore moves its subscriptions rather than adding a
 * second set.
 */
using System;
using System.Collections;
using System.Drawing;
using System.Windows.Forms;
using ObneFen;
using static RalroMex.ChartObjectsDataSets;
using DalnoLor;
using EvroRio;

namespace astro
{
    public partial class FrmChartAltAzView : System.Windows.Forms.Form
    {
        /// <summary>
        /// Container for designer-created components; Dispose releases it only when it is non-null
        /// and disposal is explicit.
        /// </summary>
        private System.ComponentModel.IContainer components;
        private PictureBox _picAltAzChart;
        private CheckBox _chkSyncTimeToNow;
        private GroupBox _frame2;
        private Timer _tmrNow;
        private ToolStrip _toolStrip;
        private ToolStripButton _lookLeft;
        private ToolStripButton _lookRight;
        private ToolStripComboBox _nESWview;
        private ToolStripLabel _toolStripLabel1;
        private TextBox _txtRADec;
        private TextBox _txtItemDescription;
        private TextBox _txtAltAz;
        private Button _btnResetDateTime;
        private Button _btnDayMinusOne;
        private Button _btnDayPlusOne;
        private DateTimePicker _dtpTimeLocal;
        private DateTimePicker _dtpDateLocal;
        private ToolStrip _toolStripBtns;
        private ToolStripButton _btnConnectScope;
        private ToolStripButton _btnSlewScope;
        private ToolStripButton _btnSyncScope;
        private ToolStripButton _btnFindObject;
        private ToolStripButton _showStars;
        private ToolStripButton _showStarNames;
        private ToolStripButton _showAltAzGrid;
        private ToolStripButton _showRADecGrid;
        private ToolStripButton _showConstBorder;
        private ToolStripButton _showConstShape;
        private ToolStripSeparator _toolStripSeparatorScopeControls;
        private ToolStripButton _showPlanets;
        private ToolStripSeparator _toolStripSeparator7;
        private ToolStripButton _btnShowMessier;
        private ToolStripButton _btnShowCaldwell;
        private ToolStripButton _btnShowNGC;
        private ToolStripButton _btnShowNGCBest;
        private ToolStripButton _btnShowDeepSkyOnly;
        private ToolStripSeparator _toolStripSeparator9;
        private StatusStrip _statusStrip;
        private ToolStripStatusLabel _lblScopePosition;
        private ToolStripStatusLabel _lblLastObjectSelected;
        private ToolStripStatusLabel _lblLastObjectSlewedTo;
        private Timer _tmrShowScopePosition;
        private ToolStripButton _btnShowSun;
        private ToolStripButton _btnShowEcliptic;
        private ToolStripLabel _ToolStripLabel2;
        private ToolStripComboBox _cbFOV;
        private ToolStripSeparator _ToolStripSeparator3;
        private ToolStripSeparator _ToolStripSeparator1;
        private ToolStripSeparator _ToolStripSeparator2;
        private ToolStripSeparator _ToolStripSeparator4;
        private ToolStripButton _btnShowMyObjects;
        private GroupBox _gbDSOImage;
        private PictureBox _picObjectImage;
        private ToolStripButton _cmdStarsMagDecrement;
        private ToolStripTextBox _txtDisplayStarsToMag;
        private ToolStripButton _cmdStarsMagIncrement;
        private ToolStripButton _cmdStarNamesMagDecrement;
        private ToolStripTextBox _txtDisplayStarNamesToMag;
        private ToolStripButton _cmdStarNamesMagIncrement;
        private ToolStripDropDownButton _ToolStripDropDownButton3;
        private ToolStripDropDownButton _menuDisplayObjects;
        private ToolStripDropDownButton _ToolStripDropDownButton2;
        private ToolStripMenuItem _ResetViewToolStripMenuItem;
        private ToolStripMenuItem _NGCFilterToolStripMenuItem;
        private ToolStripMenuItem _UCAC4ToolStripMenuItem;
        private ToolStripMenuItem _menuDisplayStars;
        private ToolStripMenuItem _menuDisplayStarNames;
        private ToolStripMenuItem _menuDisplayConstBorder;
        private ToolStripMenuItem _menuDisplayConstShape;
        private ToolStripMenuItem _menuDisplayAltAzGrid;
        private ToolStripMenuItem _menuDisplayRADecGrid;
        private ToolStripMenuItem _menuDisplayEcliptic;
        private ToolStripSeparator _ToolStripSeparator5;
        private ToolStripSeparator _ToolStripSeparator6;
        private ToolStripSeparator _ToolStripSeparator8;
        private ToolStripMenuItem _menuDisplayMessier;
        private ToolStripMenuItem _menuDisplayCaldwell;
        private ToolStripMenuItem _menuDisplayNGC;
        private ToolStripMenuItem _menuDisplayNGCBest;
        private ToolStripMenuItem _menuDisplayMyObjects;
        private ToolStripMenuItem _menuDisplayQuasars;
        private ToolStripSeparator _ToolStripSeparator10;
        private ToolStripMenuItem _menuDisplaySun;
        private ToolStripMenuItem _menuDisplayPlanets;
        private ToolStripMenuItem _menuDisplayG2VStars;
        private GroupBox _GroupBox1;
        private ToolStripMenuItem _menuDisplaySkyScanAlignStars;
        private ToolStripMenuItem _menuDisplayConstNames;
        private ContextMenuStrip _RightClickMenu;
        private ToolStripMenuItem _RightClickMenuCurrObjectDetails;
        private ToolStripMenuItem _RightClickMenuShowUCAC4Stars;
        private ToolStripSeparator _ToolStripSeparator14;
        private ToolStripMenuItem _RightClickMenuSlewToCurrObject;
        private ToolStripMenuItem _RightClickMenuSyncToCurrObject;
        private ToolStripSeparator _ToolStripSeparatorSlew;
        private ToolStripMenuItem _RightClickMenuResetView;
        private ToolStripMenuItem _RightClickMenuToStartupViewReset;
        private ToolStripMenuItem _RightClickAddCurrObjectTargetList;
        private ToolStripSeparator _ToolStripSeparator11;
        private ToolStripMenuItem _RightClickMenuDisplayObjects;
        private ToolStripMenuItem _NGCBestToolStripMenuItem;
        private Button _btnMinusMinutes;
        private Button _btnAddMinutes;
        private ToolStripMenuItem _chkDisplaySizeMagDSO;
        private ToolStripSeparator _ToolStripSeparator12;
        private ToolStripMenuItem _chkDisplayObjectImage;
        private ToolStripSeparator _ToolStripSeparator13;
        private ToolStripMenuItem _chkDisplayBlackOnWhite;
        private ToolStripButton _btnBlackOnWhite;
        private ToolStripSeparator _ToolStripSeparator15;
        private ToolStripMenuItem _RightClickMenuTrackCurrObjectPos;
        private TextBox _txtDebug;
        private ToolStripButton _btnShowMoon;
        private ToolStripMenuItem _menuDisplayMoon;
        private ToolStripMenuItem _menuDisplayCelestialEquator;
        private TextBox _txtDebug2;
        private UCclocks _UCclocks;
        private UCASCOMscopeSummary _UCASCOMSummary;
        private ToolStripMenuItem _chkDisplayASCOMScopeStatus;
        private ToolStripButton btnGotoSelectedObject;
        private ToolStripButton btnSlewToRAdec;
        private ToolStripMenuItem _menuDisplayCelestialPoles;
        private ToolStripStatusLabel lblZoomFactor;
        private Label LblNoImageAvailable;
        private Label LblImgMagSize;
        private ToolTip _toolTip1;

        #region " Module"

        /// <summary>
        /// Chart geometry and projection state; the radius fields are doubles while pixel positions
        /// and azimuth bounds stay integers.
        /// </summary>
        private int g90DegreeAltYPos;
        private const int g90DegreeYmargin = 30;
        private double gStereoSphereRadius;
        /// <summary>
        /// Kept apart from gStereoSphereRadius so a radius change before the next redraw does not
        /// alter what the current on-screen chart used.
        /// </summary>
        private double gDrawnStereoSphereRadius;  // the radius the chart on screen was drawn with
        private const double gRScaleFactor = 0.47; // the radius angular scale value for sky_alt
        /// <summary>
        /// Radius scale bounds: from gStereoRMin 100 to gStereoRMax 10000 in steps of gStereoRStep
        /// 100 is 99 steps, so values reached this way stay multiples of 100.
        /// </summary>
        private const int gStereoRStep = 100;
        private const int gStereoRMin = 100;     // minimum scale
        private const int gStereoRMax = 10000;   // maximum scale
        /// <summary>
        /// Integer azimuth bounds in degrees; being ints, they cannot hold fractional degrees.
        /// </summary>
        private int gAzDegreesFrom;
        private int gAzDegreesTo;
        private double gCurrMouseAltitude;
        private double gCurrMouseAzimuth;
        /// <summary>
        /// Off-screen bitmap for the chart. gBitmapToPictureboxRatio below is a fixed integer, so
        /// it cannot change at run time.
        /// </summary>
        private Bitmap gbmp;
        private const int gBitmapToPictureboxRatio = 3;
        /// <summary>
        /// Mouse-drag state: gLeftMouseDown records the press position and gLeftMousePressed flags
        /// that the left button is still down.
        /// </summary>
        private Point gLeftMouseDown;
        private bool gLeftMousePressed;
        private const double gZoomForFineGrid = 5.0;
        /// <summary>
        /// Observer location in degrees as doubles; the alt-az positions worked out from RA/Dec
        /// depend on these values.
        /// </summary>
        private double gObserversLatitude;
        private double gObserversLongitude;
        private const int TEXT_OFF = 12;
        /// <summary>
        /// RA/Dec of the current chart point or selection, stored as doubles.
        /// </summary>
        private double gCurrRA;
        private double gCurrDec;
        private AllChartObjects newObject;
        /// <summary>
        /// Starts at 240, two thirds of a full 360-degree circle.
        /// </summary>
        private int gFOVdegrees = 240;       // circumference degrees around azimuth at the edge of the circle
        /// <summary>
        /// Starts at 180 degrees, the opposite side of the circle from azimuth 0.
        /// </summary>
        private int gAzDegreesCentreLine = 180;
        /// <summary>
        /// Created once per form instance and reused, so drawing does not allocate a new font on
        /// each call.
        /// </summary>
        private readonly System.Drawing.Font gFont = new System.Drawing.Font("Arial", 8.0f, System.Drawing.FontStyle.Regular);
        /// <summary>
        /// Helper objects are readonly and created with the form: each form has its own instances,
        /// and the references cannot be swapped after construction.
        /// </summary>
        private readonly DrawGraphics gGraphics = new DrawGraphics();
        private readonly DrawConstObject gdco = new DrawConstObject();
        /// <summary>
        /// Bitmap size and drag offset, kept as Points with X and Y both starting at zero until
        /// set.
        /// </summary>
        private Point gBitmapVirtualSize = new Point(0, 0);
        private Point gBitmapPhysicalSize = new Point(0, 0);
        private Point gEndOfDragOffset = new Point(0, 0);
        private readonly RADecToAltAzType gradec = new RADecToAltAzType();
        private readonly Coordinates gcoord = new Coordinates();
        private readonly Calculatiions gCalc = new Calculatiions();
        private readonly PlanetsCalc gPlanets = new PlanetsCalc();
        private readonly SiderialTime lst = new SiderialTime();
        private readonly XMLHelper xmlh = new XMLHelper();
        /// <summary>
        /// 72 intervals at 5 degrees each span 360 degrees; the 73rd slot lets the final point
        /// repeat angle 0 so the ecliptic curve closes.
        /// </summary>
        private readonly Point[] gSunEclipticPts = new Point[72+1];   // angles 0=360 is a full 360 degree circle
        /// <summary>
        /// Mouse click position and running image offset; both start at the origin.
        /// </summary>
        private Point gImgMouseClickPos = new Point(0, 0);
        private Point gImgCurrOffset = new Point(0, 0);
        /// <summary>
        /// Zoom factor; 1.0 is unscaled, and gZoomForFineGrid (5.0) is the level that constant
        /// names for switching to a finer grid.
        /// </summary>
        private double gZoomAmount = 1.0;
        /// <summary>
        /// Untyped ArrayList, so each element must be cast to its real type when read back.
        /// </summary>
        private readonly ArrayList gChartObjects = new ArrayList();
        /// <summary>
        /// Fixed array of 89 entries, valid indexes 0 to 88; the reference is readonly but the
        /// entries can still be changed.
        /// </summary>
        private readonly typeConstPosition[] gConstPos = new typeConstPosition[89];
        /// <summary>
        /// Both flags start true while the form is being built, so handlers that fire during setup
        /// can see that loading is still in progress.
        /// </summary>
        private bool gFormStarting = true;
        private bool gLoading = true;
        /// <summary>
        /// (-1,-1) cannot be a real pixel position in a bitmap, so the first scope position read
        /// always differs from it.
        /// </summary>
        private Point gLastScopePos = new Point(-1, -1);
        private readonly lastObject mObjectInfoData = new lastObject();

        #endregion

        /// <summary>
        /// InitializeComponent runs first because it assigns the controls through the wrapper
        /// properties, which also hooks their events. The form-level handlers are attached after
        /// that, once the child controls exist.
        /// </summary>
        public FrmChartAltAzView()
        {
            InitializeComponent();
            this.FormClosed += new FormClosedEventHandler(frmConstStereoGraphic_FormClosed);
            this.Paint += new PaintEventHandler(FrmChartAltAzView_Paint);
            this.Resize += new System.EventHandler(frmChartAltAzView_Resize);
        }

        /// <summary>
        /// The standard WinForms dispose pattern: managed components are released only on an
        /// explicit Dispose (disposing true), never from a finalizer pass, and the base class
        /// always runs last.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // components can be null if the designer created no components that need a container.
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region "controls with events"

        /// <summary>
        /// Wraps the chart picture box and routes its seven mouse, paint and click events. The
        /// pattern below repeats for every event-bearing control in this class.
        /// </summary>
        internal virtual PictureBox picAltAzChart
        {
            get { return _picAltAzChart; }
            set
            {
                // Unsubscribe from the old control first; otherwise both the old and new box would
                // keep calling these handlers.
                if (_picAltAzChart != null)
                {
                    // Removal names exactly the same methods that are added below, so a detach
                    // followed by an attach leaves exactly one subscription of each.
                    _picAltAzChart.MouseMove -= img_MouseMove;
                    _picAltAzChart.MouseDown -= img_MouseDown;
                    _picAltAzChart.MouseWheel -= img_MouseWheel;
                    _picAltAzChart.MouseUp -= picAltAzChart_MouseUp;
                    _picAltAzChart.Paint -= picAltAzChart_Paint;
                    _picAltAzChart.MouseClick -= picAltAzChart_MouseClick;
                    _picAltAzChart.Click -= picAltAzChart_Click;
                }
                // Assigning null takes every handler off the old box and attaches none, leaving
                // the property empty.
                _picAltAzChart = value;
                if (_picAltAzChart != null)
                {
                    // MouseClick and Click are both hooked; WinForms raises both for the same
                    // mouse click, so each handler runs.
                    _picAltAzChart.MouseMove += img_MouseMove;
                    _picAltAzChart.MouseDown += img_MouseDown;
                    _picAltAzChart.MouseWheel += img_MouseWheel;
                    _picAltAzChart.MouseUp += picAltAzChart_MouseUp;
                    _picAltAzChart.Paint += picAltAzChart_Paint;
                    _picAltAzChart.MouseClick += picAltAzChart_MouseClick;
                    _picAltAzChart.Click += picAltAzChart_Click;
                }
            }
        }

        /// <summary>
        /// The checkbox's CheckedChanged is routed to checkAnimateNow_CheckedChanged, a handler
        /// whose name differs from the control's.
        /// </summary>
        internal virtual CheckBox chkSyncTimeToNow
        {
            get { return _chkSyncTimeToNow; }
            set
            {
                if (_chkSyncTimeToNow != null)
                {
                    // Detaching before the new control is stored, as above, keeps one subscription
                    // per handler.
                    _chkSyncTimeToNow.CheckedChanged -= checkAnimateNow_CheckedChanged;
                }
                _chkSyncTimeToNow = value;
                if (_chkSyncTimeToNow != null)
                {
                    _chkSyncTimeToNow.CheckedChanged += checkAnimateNow_CheckedChanged;
                }
            }
        }

        /// <summary>
        /// Plain accessor with no events to rewire, so the setter only stores the reference.
        /// </summary>
        internal virtual GroupBox frame2
        {
            get { return _frame2; }
            set { _frame2 = value; }
        }

        /// <summary>
        /// Each Tick of this timer calls tmrNow_Tick for as long as the timer is enabled.
        /// </summary>
        internal virtual Timer tmrNow
        {
            get { return _tmrNow; }
            set
            {
                if (_tmrNow != null)
                {
                    // The old timer's Tick handler is removed so a replaced timer no longer drives
                    // the form.
                    _tmrNow.Tick -= tmrNow_Tick;
                }
                _tmrNow = value;
                if (_tmrNow != null)
                {
                    _tmrNow.Tick += tmrNow_Tick;
                }
            }
        }

        /// <summary>
        /// Container toolstrip; it raises no events here, so nothing is rewired.
        /// </summary>
        internal virtual ToolStrip toolStrip
        {
            get { return _toolStrip; }
            set { _toolStrip = value; }
        }

        /// <summary>
        /// Look-left button; its Click goes to lookLeft_Click.
        /// </summary>
        internal virtual ToolStripButton lookLeft
        {
            get { return _lookLeft; }
            set
            {
                if (_lookLeft != null)
                {
                    _lookLeft.Click -= lookLeft_Click;
                }
                _lookLeft = value;
                if (_lookLeft != null)
                {
                    _lookLeft.Click += lookLeft_Click;
                }
            }
        }

        /// <summary>
        /// Mirror of lookLeft, with Click routed to lookRight_Click.
        /// </summary>
        internal virtual ToolStripButton lookRight
        {
            get { return _lookRight; }
            set
            {
                if (_lookRight != null)
                {
                    _lookRight.Click -= lookRight_Click;
                }
                _lookRight = value;
                if (_lookRight != null)
                {
                    _lookRight.Click += lookRight_Click;
                }
            }
        }

        /// <summary>
        /// The view combo box carries three subscriptions: KeyPress, SelectedIndexChanged and
        /// Click. All three are removed and re-added together, so none is left attached to a
        /// replaced control.
        /// </summary>
        internal virtual ToolStripComboBox nESWview
        {
            get { return _nESWview; }
            set
            {
                if (_nESWview != null)
                {
                    // The three removals match the three additions one for one.
                    _nESWview.KeyPress -= nESWview_KeyPress;
                    _nESWview.SelectedIndexChanged -= nESWview_SelectedIndexChanged;
                    _nESWview.Click -= nESWview_Click;
                }
                _nESWview = value;
                if (_nESWview != null)
                {
                    _nESWview.KeyPress += nESWview_KeyPress;
                    _nESWview.SelectedIndexChanged += nESWview_SelectedIndexChanged;
                    _nESWview.Click += nESWview_Click;
                }
            }
        }

        /// <summary>
        /// Plain label and text box accessors below have no event wiring.
        /// </summary>
        internal virtual ToolStripLabel toolStripLabel1
        {
            get { return _toolStripLabel1; }
            set { _toolStripLabel1 = value; }
        }

        internal virtual TextBox txtRADec
        {
            get { return _txtRADec; }
            set { _txtRADec = value; }
        }

        internal virtual TextBox txtItemDescription
        {
            get { return _txtItemDescription; }
            set { _txtItemDescription = value; }
        }

        internal virtual TextBox txtAltAz
        {
            get { return _txtAltAz; }
            set { _txtAltAz = value; }
        }

        /// <summary>
        /// Reset button; Click runs btnResetDateTime_Click.
        /// </summary>
        internal virtual Button btnResetDateTime
        {
            get { return _btnResetDateTime; }
            set
            {
                if (_btnResetDateTime != null)
                {
                    _btnResetDateTime.Click -= btnResetDateTime_Click;
                }
                _btnResetDateTime = value;
                if (_btnResetDateTime != null)
                {
                    _btnResetDateTime.Click += btnResetDateTime_Click;
                }
            }
        }

        /// <summary>
        /// The day-minus and day-plus buttons follow the same wiring, each with its own Click
        /// handler.
        /// </summary>
        internal virtual Button btnDayMinusOne
        {
            get { return _btnDayMinusOne; }
            set
            {
                if (_btnDayMinusOne != null)
                {
                    _btnDayMinusOne.Click -= btnDayMinusOne_Click;
                }
                _btnDayMinusOne = value;
                if (_btnDayMinusOne != null)
                {
                    _btnDayMinusOne.Click += btnDayMinusOne_Click;
                }
            }
        }

        /// <summary>
        /// Mirror of btnDayMinusOne, routed to btnDayPlusOne_Click.
        /// </summary>
        internal virtual Button btnDayPlusOne
        {
            get { return _btnDayPlusOne; }
            set
            {
                if (_btnDayPlusOne != null)
                {
                    _btnDayPlusOne.Click -= btnDayPlusOne_Click;
                }
                _btnDayPlusOne = value;
                if (_btnDayPlusOne != null)
                {
                    _btnDayPlusOne.Click += btnDayPlusOne_Click;
                }
            }
        }

        /// <summary>
        /// DateTimePicker raises ValueChanged when Value is set from code as well as by the user,
        /// so any code that sets this picker also runs dtpTimeLocal_ValueChanged.
        /// </summary>
        internal virtual DateTimePicker dtpTimeLocal
        {
            get { return _dtpTimeLocal; }
            set
            {
                if (_dtpTimeLocal != null)
                {
                    _dtpTimeLocal.ValueChanged -= dtpTimeLocal_ValueChanged;
                }
                _dtpTimeLocal = value;
                if (_dtpTimeLocal != null)
                {
                    _dtpTimeLocal.ValueChanged += dtpTimeLocal_ValueChanged;
                }
            }
        }

        /// <summary>
        /// Date picker wired the same way; writing its Value from code likewise triggers
        /// dtpDateLocal_ValueChanged.
        /// </summary>
        internal virtual DateTimePicker dtpDateLocal
        {
            get { return _dtpDateLocal; }
            set
            {
                if (_dtpDateLocal != null)
                {
                    _dtpDateLocal.ValueChanged -= dtpDateLocal_ValueChanged;
                }
                _dtpDateLocal = value;
                if (_dtpDateLocal != null)
                {
                    _dtpDateLocal.ValueChanged += dtpDateLocal_ValueChanged;
                }
            }
        }

        /// <summary>
        /// Toolstrip holding the scope and display buttons; there are no events on the strip
        /// itself.
        /// </summary>
        internal virtual ToolStrip toolStripBtns
        {
            get { return _toolStripBtns; }
            set { _toolStripBtns = value; }
        }

        /// <summary>
        /// The scope buttons below (connect, slew, sync) each route Click to their own handler
        /// through the same detach-then-attach setter.
        /// </summary>
        internal virtual ToolStripButton btnConnectScope
        {
            get { return _btnConnectScope; }
            set
            {
                if (_btnConnectScope != null)
                {
                    _btnConnectScope.Click -= btnConnectScope_Click;
                }
                _btnConnectScope = value;
                if (_btnConnectScope != null)
                {
                    _btnConnectScope.Click += btnConnectScope_Click;
                }
            }
        }

        /// <summary>
        /// Slew button; Click runs btnSlewScope_Click.
        /// </summary>
        internal virtual ToolStripButton btnSlewScope
        {
            get { return _btnSlewScope; }
            set
            {
                if (_btnSlewScope != null)
                {
                    _btnSlewScope.Click -= btnSlewScope_Click;
                }
                _btnSlewScope = value;
                if (_btnSlewScope != null)
                {
                    _btnSlewScope.Click += btnSlewScope_Click;
                }
            }
        }

        /// <summary>
        /// Sync button; Click runs btnSyncScope_Click.
        /// </summary>
        internal virtual ToolStripButton btnSyncScope
        {
            get { return _btnSyncScope; }
            set
            {
                if (_btnSyncScope != null)
                {
                    _btnSyncScope.Click -= btnSyncScope_Click;
                }
                _btnSyncScope = value;
                if (_btnSyncScope != null)
                {
                    _btnSyncScope.Click += btnSyncScope_Click;
                }
            }
        }

        /// <summary>
        /// The find button's Click goes to btnFindObject_Click_1, the name this setter uses for
        /// both removal and addition.
        /// </summary>
        internal virtual ToolStripButton btnFindObject
        {
            get { return _btnFindObject; }
            set
            {
                if (_btnFindObject != null)
                {
                    _btnFindObject.Click -= btnFindObject_Click_1;
                }
                _btnFindObject = value;
                if (_btnFindObject != null)
                {
                    _btnFindObject.Click += btnFindObject_Click_1;
                }
            }
        }

        /// <summary>
        /// Clicking showStars runs showRADec_Click, a handler whose name differs from the button's.
        /// </summary>
        internal virtual ToolStripButton showStars
        {
            get { return _showStars; }
            set
            {
                if (_showStars != null)
                {
                    // Old button detached before reassignment, as in the other setters.
                    _showStars.Click -= showRADec_Click;
                }
                _showStars = value;
                if (_showStars != null)
                {
                    _showStars.Click += showRADec_Click;
                }
            }
        }

        #endregion
    }
}
