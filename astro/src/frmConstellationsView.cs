/*
 * Windows Forms star-chart viewer that shows one sky region at a time. It combines a grid of
 * constellations, a picture box holding the chart, toolbar and menu toggles for each object layer,
 * printing, and optional telescope controls. Load sets up colours, creates the off-screen bitmap,
 * reads the chart catalogues through the data access layer and fills the constellation grid.
 * createBitmap must run before drawChart, because the drawing helpers gdco and gGraphics both
 * paint into the gbmp bitmap it creates. drawChart stores the region in gCurrConst, computes the
 * grid parameters, clears the bitmap, paints each checked layer in a fixed order, and then
 * refreshes the picture box and the object counts.
 */
using EvroRio;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.Globalization;
using System.Reflection;
using System.Windows.Forms;

namespace astro
{
    [DesignerGenerated()]
    public partial class frmConstellationsView : Form
    {
        #region System varables

        /// <summary>
        /// gGraphics and gdco both paint onto gbmp; createBitmap rebinds both of them each time it
        /// makes a new bitmap, right after disposing the old one.
        /// </summary>
        ObneFen.DrawGraphics gGraphics = new ObneFen.DrawGraphics();
        readonly ObneFen.DrawConstObject gdco = new ObneFen.DrawConstObject();
        readonly BasDataGridUtils dataGrid = new BasDataGridUtils();
        readonly XMLHelper xmlh = new XMLHelper();

        /// <summary>
        /// Off-screen image the chart is drawn into; createBitmap sizes it from the picture box
        /// times gBitmapToPictureboxRatio, not from the virtual size.
        /// </summary>
        Bitmap gbmp;
        /// <summary>
        /// Pixel size of gbmp; createBitmap sets it to the picture box size times
        /// gBitmapToPictureboxRatio.
        /// </summary>
        Point gBitmapPhysicalSize = new Point(0, 0);
        /// <summary>
        /// Logical chart size passed to calcConstGridParameters in drawChart; it comes from
        /// createBitmap's arguments and can differ from gBitmapPhysicalSize.
        /// </summary>
        Point gBitmapVirtualSize = new Point(0, 0);
        const int gBitmapToPictureboxRatio = 3;     // the physical bitmap is drawn this many times bigger than the constellation view picture box
        Point gImgCurrOffset = new Point(0, 0);          // current x,y offset for dragging constellation around within picture box.
        Point gImgMouseLeftClickOffset = new Point(0, 0);
        Point gEndOfDragOffset = new Point(0, 0);
        readonly Calculatiions calc = new Calculatiions();
        readonly RADecToAltAzType radectoaltaz = new RADecToAltAzType();
        readonly DataAccessLayer dal = new DataAccessLayer();

        public ArrayList lstConstellations;

        /// <summary>
        /// Stays true until frmConstellations_Load reaches the end of its try block; an exception
        /// earlier in Load leaves it true.
        /// </summary>
        bool gLoading = true;
        /// <summary>
        /// Per-category object tallies; initObjectCounts zeroes the ones it lists at the start of
        /// every drawChart.
        /// </summary>
        private int StarsCt = 0;
        private int StarsG2VCt = 0;
        private int QuasarCt = 0;
        private int NGCCt = 0;
        private int NGCFinestCt = 0;
        private int MessierCt = 0;
        private int CaldwellCt = 0;
        private int Herschel400Ct = 0;
        private int MyObjectCt = 0;
        private int BestDoubleStarsCt = 0;
        private int BestVarStarsCt = 0;
        private int SkyScanAlignStarsCt = 0;
        private int GCVSCt = 0;

        /// <summary>
        /// Zoom factor, starting at 1; Load multiplies the picture box size by it to get the
        /// virtual bitmap size, so an 800×600 box at zoom 1 gives an 800×600 virtual size.
        /// </summary>
        double gZoomAmount = 1d;
        Point gZoomShift = new Point(0, 0);
        Point gZoomShiftTotal = new Point(0, 0);

        double[] gConstBoundaryRAPoints;
        double[] gConstBoundaryDecPoints;
        int gConstBoundaryNbrPoints;

        /// <summary>
        /// Region currently drawn; drawChart fills it from its arguments and then passes it by ref
        /// to the grid calculations, which can change it.
        /// </summary>
        constDataItems.currConst gCurrConst;

        Point gLeftMouseClickPos;
        bool gLeftMousePressed;
        readonly PrintDialog prtDialog = new PrintDialog();
        readonly PrintPreviewDialog prtPreview = new PrintPreviewDialog();
        readonly ArrayList gChartObjects = new ArrayList();
        /// <summary>
        /// Last mount marker position, (-1,-1) until a connected scope is first drawn; drawChart
        /// passes it in as the starting value to getScopeXYposition and stores what comes back.
        /// </summary>
        Point gLastScopePos = new Point(-1, -1);
        readonly lastObject mObjectInfoData = new lastObject();
        private const double gHighZoomForAutoGrid = 2;     // auto set grid on if constellation is displayed bigger than this zoom level.
        private PrintDocument pd;
        private Bitmap prtFormImage;

        public PageSetupDialog prtPageSetup;
        private double gCurrRA;
        private double gCurrDec;

        #endregion

        #region Controls

        private IContainer components;
        internal ToolStripContainer ToolStripContainer;
        internal ToolStrip ToolStripOptions;
        internal PictureBox picConstVis;
        internal GroupBox groupBoxObjects;
        internal Label lblCurrObjNGC;
        internal Label lblCurrObjCaldwell;
        internal Label lblCurrObjMessier;
        internal Label lblCurrObjBrightStars;
        internal ToolTip ToolTip1;
        internal Label lblCurrObjectsSkyScanAlignStars;
        internal ToolStripButton btnFindObject;
        internal ToolStripButton btnListObjects;
        internal Label lblCurrObjGVCS;
        internal Label lblMyObject;
        internal ToolStripSplitButton btnPrint;
        internal ToolStripMenuItem PageSetupToolStripMenuItem;
        internal ToolStripMenuItem ScalePageToFitToolStripMenuItem;
        internal ToolStripMenuItem PrintPreviewToolStripMenuItem;
        internal ToolStripMenuItem PrintToolStripMenuItem;
        internal GroupBox GroupBox1;
        internal TextBox txtRADec;
        internal TextBox txtItemDescription;
        internal ToolStrip showOptions;
        internal ToolStripButton showStars;
        internal ToolStripButton showStarNames;
        internal ToolStripButton showGCVSvariableStars;
        internal ToolStripButton showBestDoubleStars;
        internal ToolStripButton showSkyScanAlignmentStars;
        internal ToolStripSeparator ToolStripSeparator8;
        internal ToolStripButton btnShowNGC;
        internal ToolStripButton btnShowHerscell400;
        internal ToolStripButton btnShowCaldwell;
        internal ToolStripButton btnShowMessier;
        internal ToolStripButton btnShowMyObjects;
        internal ToolStripSeparator ToolStripSeparator4;
        internal ToolStripButton showConstBorders;
        internal ToolStripButton showConstShapes;
        internal ToolStripButton showRAandDecGrid;
        internal ToolStripButton btnBlackOnWhite;
        internal ToolStripSeparator ToolStripSeparator9;
        private DataSet _DataSetConstellations;
        internal DataGridView dgvConstellations;
        internal ToolStripButton btnShowNGCBest;
        internal ToolStripSeparator ToolStripSeparator2;
        internal ToolStripButton btnConnectScope;
        internal ToolStripButton btnSlewScope;
        internal ToolStripButton btnSyncScope;
        internal ToolStripSeparator ToolStripSeparator10;
        internal StatusStrip StatusStrip1;
        internal ToolStripStatusLabel lblScopePosition;
        internal ToolStripStatusLabel lblLastObjectSelected;
        internal ToolStripStatusLabel lblLastObjectSlewedTo;
        internal Timer tmrShowScopePosition;
        internal Label Label1;
        internal GroupBox gbDSOImage;
        internal PictureBox picObjectImage;
        internal ToolStripButton cmdStarsMagDecrement;
        internal ToolStripTextBox txtDisplayStarsToMag;
        internal ToolStripButton cmdStarsMagIncrement;
        internal ToolStripSeparator ToolStripSeparator1;
        internal ToolStripButton cmdStarNamesMagDecrement;
        internal ToolStripTextBox txtDisplayStarNamesToMag;
        internal ToolStripButton cmdStarNamesMagIncrement;
        internal ToolStripSeparator ToolStripSeparator3;
        internal ToolStripDropDownButton btnDisplayObjectsFilters;
        internal ToolStripDropDownButton menuDisplayObjects;
        internal ToolStripMenuItem NGCToolStripMenuItem;
        internal ToolStripMenuItem UCAC4StarsToolStripMenuItem;
        internal ToolStripDropDownButton ToolStripDropDownResetView;
        internal ToolStripMenuItem ZoomToolStripMenuItem;
        internal ToolStripMenuItem ToStartupToolStripMenuItem;
        internal ToolStripMenuItem ClearEverythingToolStripMenuItem;
        internal ToolStripMenuItem menuDisplayStars;
        internal ToolStripMenuItem menuDisplayStarNames;
        internal ToolStripMenuItem menuDisplayGCVSVariableStars;
        internal ToolStripMenuItem menuDisplayDoubleStars;
        internal ToolStripMenuItem menuDisplaySkyscanAlignStars;
        internal ToolStripSeparator ToolStripSeparator5;
        internal ToolStripMenuItem menuDisplayConstShape;
        internal ToolStripMenuItem menuDisplayConstBorder;
        internal ToolStripSeparator ToolStripSeparator6;
        internal ToolStripMenuItem menuDisplayMessier;
        internal ToolStripMenuItem menuDisplayCaldwell;
        internal ToolStripMenuItem menuDisplayNGC;
        internal ToolStripMenuItem menuDisplayNGCBest;
        internal ToolStripMenuItem menuDisplayQuasars;
        internal ToolStripMenuItem menuDisplayMyObjects;
        internal ToolStripMenuItem menuDisplayRADecGrid;
        internal ToolStripMenuItem menuDisplayG2VStars;
        internal ToolStripMenuItem G2VStarsToolStripMenuItem;
        internal ContextMenuStrip RightClickMenu;
        internal ToolStripMenuItem RightClickMenuCurrObjectDetails;
        internal ToolStripMenuItem RightClickMenuShowUCAC4Stars;
        internal ToolStripSeparator ToolStripSeparator14;
        internal ToolStripMenuItem RightClickMenuSlewToCurrObject;
        internal ToolStripMenuItem RightClickMenuSyncToCurrObject;
        internal ToolStripSeparator ToolStripSeparatorSlew;
        internal ToolStripMenuItem RightClickMenuResetView;
        internal ToolStripMenuItem RightClickMenuZoomAndRotationClear;
        internal ToolStripMenuItem RightClickMenuToStartupViewReset;
        internal ToolStripMenuItem RightClickMenuClearEverything;
        internal TextBox txtAltAz;
        internal ToolStripMenuItem RightClickAddCurrObjectTargetList;
        internal ToolStripSeparator ToolStripSeparator7;
        internal ToolStripMenuItem RightClickMenuDisplayObjects;
        internal ToolStripMenuItem NGCBestToolStripMenuItem;
        internal ToolStripMenuItem chkDisplaySizeMagDSO;
        internal ToolStripMenuItem chkDisplayObjectImage;
        internal ToolStripSeparator ToolStripSeparator11;
        internal ToolStripSeparator ToolStripSeparator12;
        internal ToolStripMenuItem chkDisplayBlackOnWhite;
        internal ToolStripMenuItem RightClickMenuTrackCurrObjectPos;
        internal Label lblConstName;
        internal TextBox txtDebug;
        internal Label lblConstArea;
        internal UCclocks UCclocks;
        internal UCASCOMscopeSummary UCASCOMSummary;
        internal ToolStripMenuItem chkDisplayASCOMScopeStatus;
        private ToolStripMenuItem GCVSToolStripMenuItem;
        private ToolStripMenuItem gCVSToolStripMenuItem;
        private ToolStripMenuItem menuDisplayVarStarsBest;
        private ToolStripButton btnGotoSelectedObject;
        private ToolStripButton btnSlewToRAdec;
        private Label LblNoImageAvailable;
        private Label LblImgMagSize;

        #endregion

        #region Windows management



        public frmConstellationsView()
        {
            pd = new PrintDocument(); ;
            // InitializeComponent creates dgvConstellations and picConstVis, so it has to run
            // before the handlers below are attached to them.
            InitializeComponent();
            // Page Setup, preview and print all share pd; pdPrintPage draws its one page.
            pd.PrintPage += pdPrintPage;
            // Mono sends the mouse wheel to the focused control (the grid), not to the chart under
            // the pointer, so the grid hands it on to the chart's zoom when the pointer is there.
            dgvConstellations.MouseWheel += (s, e) => { var p = picConstVis.PointToClient(Cursor.Position); if (picConstVis.ClientRectangle.Contains(p)) picConstVis_MouseWheel(picConstVis, new MouseEventArgs(e.Button, e.Clicks, p.X, p.Y, e.Delta)); };
            DataSetConstellations = _DataSetConstellations;
        }
        private void frmConstellations_Load(object sender, EventArgs e)
        {
            // Any exception during start-up goes to AwbMsg.MsgFatal, and the steps after the
            // failing one are skipped.
            try
            {
                txtItemDescription.BorderStyle = BorderStyle.None;         // setting the border in the IDE makes iot 3D - doesnt look good
                // This block runs only when ASCOM is off, and it also hides the status strip and
                // stops the position timer, which the block below does not touch.
                if (!globalSettings.ASCOMEnabled)
                {
                    btnConnectScope.Visible = false;
                    btnSlewScope.Visible = false;
                    btnSlewToRAdec.Visible = false;
                    btnGotoSelectedObject.Visible = false;
                    btnSyncScope.Visible = false;
                    StatusStrip1.Visible = false;
                    tmrShowScopePosition.Enabled = false;
                }
                gbDSOImage.Visible = true;

                // These slew and sync buttons and the last-object status labels are hidden whether
                // ASCOM is enabled or not.
                btnSlewScope.Enabled = false;
                btnSlewScope.Visible = false;
                btnSyncScope.Visible = false;
                btnSyncScope.Visible = false;
                btnSlewToRAdec.Visible = false;
                btnGotoSelectedObject.Visible = false;
                lblLastObjectSelected.Visible = false;
                lblLastObjectSlewedTo.Visible = false;
                ToolStripSeparatorSlew.Visible = false;
                // The setting is in seconds; for example, 2.5 s gives Math.Round(2500.0) = 2500
                // ms.
                tmrShowScopePosition.Interval = (int)Math.Round(globalSettings.ASCOMDisplayMountRefreshSecs * 1000d);

                // The drawing object switches to black-on-white before the global colour set is
                // chosen, and both follow the same menu check.
                if (chkDisplayBlackOnWhite.Checked)
                {
                    gdco.SetBlackOnWhiteColours();
                }
                globalSettings.setBWOrCurrentColours(chkDisplayBlackOnWhite.Checked);

                // At load gZoomAmount is 1, so the virtual size equals the picture box size; this
                // also binds gdco, which the catalogue loads below need according to their note.
                createBitmap((int)Math.Round(picConstVis.Width * gZoomAmount), (int)Math.Round(picConstVis.Height * gZoomAmount));

                // Print initialisation.
                prtPageSetup = new PageSetupDialog
                {
                    PageSettings = new PageSettings()
                };

                // The wait cursor covers maximising, the catalogue loads and filling the grid, and
                // it is set back to default near the end of the try block.
                Cursor.Current = Cursors.WaitCursor;

                if (globalSettings.StartupConstViewMaximised)
                {
                    WindowState = FormWindowState.Maximized;
                }

                // Repaints the form before the catalogue loads begin.
                Refresh();

                // Default magnitude limits; drawChart writes the same values back if either box is
                // later left empty.
                txtDisplayStarsToMag.Text = "5";
                txtDisplayStarNamesToMag.Text = "3";

                picConstVis.BackColor = globalSettings.ColourChartBackground;
                lblConstName.BackColor = globalSettings.ColourChartBackground;
                lblConstArea.BackColor = globalSettings.ColourChartBackground;
                dal.GetAllChartDataExceptGCVSandWDS();   // do this after the gdco is initialized or crashes update colours - just as if it had not been initialized
                dal.getAllherschel400AsChartData();      // the Herschel 400 list (read once; herschel400Loaded)

                // Only load the GCVS and WDS if we settings is to load them immediately
                if ((!globalSettings.StarsDelayGCVSloading) || (!globalSettings.StarsDelayWDSloading))
                {
                    dal.GetWDSandGCVSChartData();
                }

                populateConstGrid();
                picConstVis.Refresh();

                if (globalSettings.StarChartsShowClocks)
                {
                    UCclocks.Visible = true;
                    UCclocks.init();
                    UCclocks.tmrClocks.Enabled = true;
                    // The seconds setting is multiplied as an int, so 5 s gives a 5000 ms
                    // interval.
                    UCclocks.tmrClocks.Interval = globalSettings.StarchartsShowClocksRefreshSecs * 1000;
                }
                else
                {
                    UCclocks.Visible = false;
                    UCclocks.tmrClocks.Enabled = false;
                }
                if (chkDisplayASCOMScopeStatus.Checked)
                {
                    UCASCOMSummary.Visible = true;
                    UCASCOMSummary.init();
                }
                else
                {
                    UCASCOMSummary.Visible = false;
                }

                Cursor.Current = Cursors.Default;
                // Loading is marked as done before the grid takes focus and the cell in column 1
                // of the first row becomes current.
                gLoading = false;
                dgvConstellations.Focus();
                dgvConstellations.CurrentCell = dgvConstellations[1, 0];
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
        #endregion

        #region Bitmap Functions
        /// <summary>
        /// Replaces gbmp by disposing the previous bitmap, recording the virtual size from the
        /// arguments and sizing the physical bitmap from the picture box alone, so pWidth and
        /// pHeight never change its pixel count. For example, an 800×600 picture box gives a
        /// 2400×1800 bitmap whatever size is passed in.
        /// </summary>
        private void createBitmap(int pWidth, int pHeight)
        {
            try
            {
                if (gbmp != null)
                {
                    // The old bitmap is released first; gdco and gGraphics are rebound to the new
                    // one below.
                    gbmp.Dispose();
                }
                gBitmapVirtualSize.X = pWidth;
                gBitmapVirtualSize.Y = pHeight;
                // we want the virtual bitmap size to be fixed, but it might be drawn bigger to the gbmp physical bitmap image size.
                gBitmapPhysicalSize.X = picConstVis.Width * gBitmapToPictureboxRatio;
                gBitmapPhysicalSize.Y = picConstVis.Height * gBitmapToPictureboxRatio;
                // Premultiplied 32-bit ARGB; a very large picture box can make this allocation
                // throw, and the catch then reports it as fatal.
                gbmp = new Bitmap(gBitmapPhysicalSize.X, gBitmapPhysicalSize.Y, PixelFormat.Format32bppPArgb);
                // Both drawing helpers have to point at the new bitmap, and gdco also takes the
                // current DSO drawing sizes from settings at this moment.
                gdco.SetGraphicsObject(gbmp, globalSettings.getDSOdrawingSizes());
                gGraphics.SetGraphicsObject(gbmp);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Redraws the whole chart for one region into gbmp. The start and end RA and Dec bound the
        /// star-type layers, the centre values set the grid centre, and a pDrawShape of "POLAR"
        /// adds the polar grid calculation. pEndOfDragOp zeroes the drag offset before drawing.
        /// </summary>
        private void drawChart(string pCode, string pName, string pSpanRA0HrYN, int pdrawChartStartDec, int pdrawChartEndDec, int pdrawChartStartRA, int pdrawChartEndRA,
                               string pDrawShape, double pCurrConstCentreRA, double pCurrConstCentreDec,
                               int pBitmapVirtualWidth, int pBitmapVirtualHeight, bool pEndOfDragOp = false)
        {
            // Draw the chart to the gBitmap
            try
            {
                // UtlChangeCursor(1) is also called in finally, so the cursor is restored even
                // when drawing throws.
                FieldValidation.UtlChangeCursor(0);

                initObjectCounts();      // reset all constellation objects counts.
                // The list is emptied so that entries from the previous chart do not remain.
                gChartObjects.Clear();
                if (pEndOfDragOp)
                {
                    gImgCurrOffset.X = 0;
                    gImgCurrOffset.Y = 0; // when this is changed in the move function
                }
                // Empty boxes fall back to 5 and 3; text that is not a whole number, such as
                // "5.5", makes Convert.ToInt32 throw, and the catch reports it as fatal.
                if (string.IsNullOrEmpty(txtDisplayStarsToMag.Text))
                    txtDisplayStarsToMag.Text = "5";
                if (string.IsNullOrEmpty(txtDisplayStarNamesToMag.Text))
                    txtDisplayStarNamesToMag.Text = "3";
                int displayStarsToMag = Convert.ToInt32(txtDisplayStarsToMag.Text, CultureInfo.InvariantCulture);
                int displayStarNamesToMag = Convert.ToInt32(txtDisplayStarNamesToMag.Text, CultureInfo.InvariantCulture);

                // NOTE:  We are working on two sets of constellations.
                //        One is the current constellation area defined in gCurrConst, the other is the physical bitmap of the includes the zoom and drag amounts

                gCurrConst.code = pCode;
                // The region arguments are copied into gCurrConst before the grid calculation,
                // which receives it by ref.
                gCurrConst.name = pName;
                gCurrConst.spanRA0HrYN = pSpanRA0HrYN;
                gCurrConst.gridCentreRA = pCurrConstCentreRA;       // calculated by constellation or rra/decc centre
                gCurrConst.gridCentreDec = pCurrConstCentreDec;
                gCurrConst.endRA = pdrawChartEndRA;
                gCurrConst.startRA = pdrawChartStartRA;
                gCurrConst.endDec = pdrawChartEndDec;
                gCurrConst.startDec = pdrawChartStartDec;
                gCurrConst.drawShape = pDrawShape;
                // Only an exact "Y" sets span0hrs; "y", "N" or null all leave it false.
                if (pSpanRA0HrYN == "Y")
                {
                    gCurrConst.span0hrs = true;
                }
                else
                {
                    gCurrConst.span0hrs = false;
                }

                // Boundary points are fetched on every draw, even when borders are hidden.
                getBoundaryPoints(pCode);

                // The bitmap is cleared to the background colour before any layer is painted.
                gGraphics.ValrilinClear(globalSettings.ColourChartBackground);
                // The grid is sized from gBitmapVirtualSize, not from pBitmapVirtualWidth and
                // pBitmapVirtualHeight; those two arguments are used only by the polar
                // recalculation that follows for POLAR charts.
                calcConstGridParameters(gBitmapVirtualSize.X, gBitmapVirtualSize.Y, ref gCurrConst);
                if (gCurrConst.drawShape  == "POLAR")
                {
                    // recalc the grid parameters for the typical polar set up.
                    plr.calcPolarConstGridParameters(pBitmapVirtualWidth, pBitmapVirtualHeight, ref gCurrConst);
                }

                // The image panel's visibility follows the menu check on every redraw.
                if (chkDisplayObjectImage.Checked)
                {
                    gbDSOImage.Visible = true;
                }
                else
                {
                    gbDSOImage.Visible = false;
                }

                // Layers are painted in this order, each over the previous: border, stars, double,
                // variable, G2V, quasar and best variable stars, figure lines, Messier, Caldwell,
                // own objects, NGC/IC, finest NGC, then the grid and the mount marker.
                if (showConstBorders.Checked)
                {
                    drawConstBoundary(pCode);
                }

                // Stars are drawn when either star toggle is on; the single | evaluates both bools
                // but gives the same result as ||.
                if (showStars.Checked | showSkyScanAlignmentStars.Checked)
                {
                    // Star-type layers are selected by the RA/Dec box in gCurrConst after any
                    // polar adjustment, while the Messier, Caldwell, own-object and NGC layers
                    // below are selected by constellation code.
                    drawStars(gCurrConst.startRA, gCurrConst.endRA, gCurrConst.startDec, gCurrConst.endDec, displayStarsToMag, displayStarNamesToMag);
                }
                if (showBestDoubleStars.Checked)
                {
                    drawBestDoubleStars(gCurrConst.startRA, gCurrConst.endRA, gCurrConst.startDec, gCurrConst.endDec);
                }
                if (showGCVSvariableStars.Checked)
                {
                    drawGCVSVStars(gCurrConst.startRA, gCurrConst.endRA, gCurrConst.startDec, gCurrConst.endDec, globalSettings.StarsVarMagDisplayLimit);
                }
                if (menuDisplayG2VStars.Checked)
                {
                    drawG2VStars(gCurrConst.startRA, gCurrConst.endRA, gCurrConst.startDec, gCurrConst.endDec, globalSettings.StarsG2StarMagLimit);
                }
                if (menuDisplayQuasars.Checked)
                {
                    drawQuasars(gCurrConst.startRA, gCurrConst.endRA, gCurrConst.startDec, gCurrConst.endDec, globalSettings.DSOQuasarsToMag);
                }
                if (menuDisplayVarStarsBest.Checked)
                {
                    drawVarStarsBest(gCurrConst.startRA, gCurrConst.endRA, gCurrConst.startDec, gCurrConst.endDec);
                }
                if (showConstShapes.Checked)
                {
                    drawConstFigure(pCode);
                }
                if (btnShowMessier.Checked)
                {
                    drawMessierObjects(pCode);
                }
                if (btnShowCaldwell.Checked)
                {
                    drawCaldwellObjects(pCode);
                }
                if (btnShowMyObjects.Checked)
                {
                    drawMyObjects(pCode);
                }
                if (btnShowNGC.Checked)
                {
                    drawNGCandICobjects(pCode);
                }
                if (btnShowNGCBest.Checked)
                {
                    drawNGCFinestObjects(pCode);
                }

                // The grid routine runs on every draw with the toggle as its argument, so what
                // happens when the grid is off is decided inside it.
                drawRADecGrid(showRAandDecGrid.Checked);

                // For example, startRA 3, endRA 5, startDec -10 and endDec 15 give "RA: 03 to 05
                // hrs  Dec: -10" and "+15", each followed by gDeg; the "+00;-00" format prints
                // zero as +00.
                lblConstName.Text = gCurrConst.name + " (" + gCurrConst.code + ")";
                lblConstArea.Text = "RA: " + gCurrConst.startRA.ToString("00", CultureInfo.InvariantCulture) + " to " + gCurrConst.endRA.ToString("00", CultureInfo.InvariantCulture)
                     + " hrs  Dec: " + gCurrConst.startDec.ToString("+00;-00", CultureInfo.InvariantCulture) + globalConsts.gDeg + " to " + gCurrConst.endDec.ToString("+00;-00", CultureInfo.InvariantCulture) + globalConsts.gDeg;

                // update the visual scope position overlay
                if (globalSettings.ASCOMShowMountPosition & scopeCtl.isConnected())
                {
                    // The overlay needs both the setting and a connected scope, and the single &
                    // means isConnected is called even when the setting is off. Point.X and
                    // Point.Y are properties and cannot be passed by ref, so the position goes
                    // through locals and is copied back.
                    int pX = gLastScopePos.X, pY = gLastScopePos.Y;
                    getScopeXYposition(ref pX, ref pY);
                    gLastScopePos.X = pX;
                    gLastScopePos.Y = pY;
                    // The mount marker is drawn last, over every layer, using the mount display
                    // settings.
                    scopeCtl.drawScopePosition(gGraphics, gLastScopePos.X, gLastScopePos.Y, globalSettings.ASCOMmountDisplayType, globalSettings.ASCOMmountDisplaySize, globalSettings.ASCOMmountDisplayLineSize, globalSettings.ASCOMmountDisplayColour);
                }

                // Forces the picture box to repaint once the bitmap is complete.
                picConstVis.Refresh();

                FieldValidation.UtlChangeCursor(1);

                // Counts are shown only after every checked layer has been drawn on top of the
                // zeroing done at the start.
                showObjectCounts();
                return;
            }
            catch (Exception ex)
            {
                // On error the bitmap keeps whatever was drawn so far, and the picture box refresh
                // and the count display are skipped.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
                return;
            }
            finally
            {
                FieldValidation.UtlChangeCursor(1);
            }

        }
        /// <summary>
        /// Sets each counter it lists to zero; drawChart calls it first in every redraw.
        /// </summary>
        private void initObjectCounts()
        {
            try
            {
                StarsCt = 0;
                NGCCt = 0;
                NGCFinestCt = 0;
                MessierCt = 0;
                CaldwellCt = 0;
                Herschel400Ct = 0;
                MyObjectCt = 0;
                BestDoubleStarsCt = 0;
                BestVarStarsCt = 0;
                SkyScanAlignStarsCt = 0;
                GCVSCt = 0;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
        #endregion
    }
}
