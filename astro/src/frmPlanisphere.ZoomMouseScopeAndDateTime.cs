/*
 * Drives the interactive planisphere chart: zooming, drag panning, clicks on objects, the
 * right-click menu, the telescope controls, the date and time, the magnitude limits, the display
 * layers, the reset menus, the option dialogs and the object finder. The sky is drawn into gBmp,
 * which is larger than the picture box, and the Paint handler copies it in at gImgCurrOffset.
 * Zooming and dragging change gZoomAmount, gPlanesphereCp and gImgCurrOffset, then call drawChart
 * to rebuild the bitmap from them. Clicks record the object under the pointer in
 * scopeTargetObject.LastObjectSelected, which the slew reads and which a successful slew copies
 * into LastObjectSlewedTo for the sync button. When a batch of layer changes is made,
 * gDeferChatDraw is raised before it and lowered after it, and the caller then draws once.
 */
using System;
using System.Collections;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using System.Reflection;
using System.Windows.Forms;
using DalnoLor;
using EvroRio;
using ObneFen;
using RalroMex;
using RenroNex;

namespace astro
{
    public partial class frmPlanisphere : Form
    {
        #region " Module"

        /// <summary>
        /// Pixels left between the horizon circle and the edge of the view for the azimuth and
        /// compass labels. Its value, 60, is also the minutes in an hour and the arcminutes in a
        /// degree that the comet time and the altitude rings reckon with.
        /// </summary>
        private const int gPlanesphereMargin = 60;
        /// <summary>
        /// Upper bound for gZoomAmount: the mouse wheel clamps to it, and the zoom label reports it
        /// as "of 30".
        /// </summary>
        private const double gMaxZoomAmount = 30.0;
        /// <summary>
        /// Above this zoom the RA/Dec grid is drawn at its finest steps.
        /// </summary>
        private const double gZoomDrawVeryFineGrid = 16.0;
        /// <summary>
        /// Azimuth ticks every 15 degrees; the alt/az grid has spokes at the same step and rings
        /// every 10 degrees of altitude.
        /// </summary>
        private readonly int gAzLineDegreesIntervalDefault = 15;
        private readonly int gAzLineDegreesInterval = 15;
        private readonly int gAltCircleDegreesInterval = 10;
        private readonly Font gNESWFont = new Font("Arial", 10f, FontStyle.Bold);

        /// <summary>
        /// gGraphics and gdco both draw on gBmp once createBitmap has pointed them at it; the
        /// finder's red mark is drawn through gGraphics.
        /// </summary>
        private readonly DrawGraphics gGraphics = new DrawGraphics();
        private readonly DrawConstObject gdco = new DrawConstObject();
        private readonly DrawGraphics gMoonGraphics = new DrawGraphics();
        private readonly DrawConstObject gMoondco = new DrawConstObject();
        /// <summary>
        /// Replaced and disposed by createBitmap; the Paint handler draws whatever bitmap is
        /// current and draws nothing while it is null.
        /// </summary>
        private Bitmap gBmp;
        private Bitmap gMoonBmp;

        /// <summary>
        /// The bitmap is three times the picture box each way; the view shows its middle third,
        /// so gImgCurrOffset is minus one picture size at rest and changes while dragging.
        /// </summary>
        private Point gBitmapPhysicalSize = new Point(0, 0);
        /// <summary>
        /// The picture box size times the zoom; the horizon circle's radius is worked out from it.
        /// </summary>
        private Point gBitmapVirtualSize = new Point(0, 0);
        /// <summary>
        /// Where the top-left corner of gBmp is placed in the picture box. With an 800 by 600 box
        /// it rests at (-800, -600), and a drag of 20 pixels to the right leaves it at (-780,
        /// -600).
        /// </summary>
        private Point gImgCurrOffset = new Point(0, 0);
        /// <summary>
        /// Pointer positions and the left-button flag kept while the mouse is used; MouseUp clears
        /// the flag for every button.
        /// </summary>
        private Point gImgMouseClickPos = new Point(0, 0);
        private Point gLeftMouseDown = new Point(0, 0);
        private bool gLeftMousePressed;
        /// <summary>
        /// How far the chart's centre moved in the last zoom step, and in all steps since the zoom
        /// was last reset.
        /// </summary>
        private Point gZoomShift = new Point(0, 0);
        private Point gZoomShiftTotal = new Point(0, 0);
        /// <summary>
        /// The zenith: the centre of the horizon circle, in bitmap pixels.
        /// </summary>
        private Point gPlanesphereCp = new Point(0, 0);
        /// <summary>
        /// Read by zoom as the radius before redrawing; while it is 0 the zoom leaves the centre
        /// where it is, so the ratio of radii is never divided by zero.
        /// </summary>
        private int gPlanesphereRadius;
        /// <summary>
        /// Set back to 0 by resetZoomAndRotation.
        /// </summary>
        private int gRotationDegrees;
        /// <summary>
        /// Kept between 1.0 and gMaxZoomAmount; each wheel notch moves it by
        /// globalSettings.StarChartsZoomFactor.
        /// </summary>
        private double gZoomAmount = 1.0;
        private int gfrmResizeOldpicPlanisphereWidth;
        private int gfrmResizeOldpicPlanisphereHeight;

        /// <summary>
        /// While true, ticking the sync-to-now box only starts tmrNow and does not call it at once.
        /// </summary>
        private bool gLoading = true;
        /// <summary>
        /// Raised around batches of checkbox changes; each handler in those batches would otherwise
        /// redraw on its own.
        /// </summary>
        private bool gDeferChatDraw;
        /// <summary>
        /// The objects drawn on the chart with their bitmap positions, for the pointer to find.
        /// </summary>
        private readonly ArrayList gChartObjects = new ArrayList();
        /// <summary>
        /// Space for 12 * 6 + 1 = 73 points.
        /// </summary>
        private readonly Point[] gSunEclipticPts = new Point[12 * 6 + 1];
        /// <summary>
        /// (-1, -1) means that no mount position has been drawn yet.
        /// </summary>
        private Point gLastScopePos = new Point(-1, -1);
        /// <summary>
        /// Sky position that the UCAC4 menu item falls back on when no object is current.
        /// </summary>
        private double gCurrRA;
        private double gCurrDec;
        private bool gDisplayCCDFOV;
        private double gCCDFOVRA;
        private double gCCDFOVDec;

        /// <summary>
        /// Shared helpers; radec converts the finder's RA and Dec to altitude and azimuth.
        /// </summary>
        private readonly RADecToAltAzType radec = new RADecToAltAzType();
        private readonly Calculatiions calc = new Calculatiions();
        private readonly PlanetsCalc planets = new PlanetsCalc();
        private readonly Comet comets = new Comet();
        private readonly DataAccessLayer dal = new DataAccessLayer();
        private readonly XMLHelper xmlh = new XMLHelper();
        private readonly telescopeMenu scopeMenu = new telescopeMenu();
        /// <summary>
        /// One reused record, refilled from the current object each time the details popup is
        /// opened.
        /// </summary>
        private readonly lastObject mObjectInfoData = new lastObject();

        #endregion

        /// <summary>
        /// Replaces the chart bitmap and points both drawing helpers at it.
        /// </summary>
        private void createBitmap(int pWidth, int pHeight)
        {
            // Any exception (for example, running out of memory on a very large bitmap) is shown
            // as a fatal message and is not passed on.
            try
            {
                if (gBmp != null)
                {
                    // The old bitmap is disposed before a new one is made, so repeated resizes do
                    // not hold on to the bitmaps they replace.
                    gBmp.Dispose();
                }
                // Premultiplied 32-bit ARGB.
                gBmp = new Bitmap(pWidth, pHeight, PixelFormat.Format32bppPArgb);
                // Both helpers are pointed at the new bitmap every time; if they were not, they
                // would keep drawing on the disposed one.
                gdco.SetGraphicsObject(gBmp, globalSettings.getDSOdrawingSizes());
                gGraphics.SetGraphicsObject(gBmp);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Redraws the chart at gZoomAmount. The circle's radius grows with the zoom; from the
        /// mouse wheel the centre moves so that the sky under the pointer stays under it. Zoomed
        /// fully out, the whole sky is centred in the view again.
        /// </summary>
        private void zoom(zoomDirection pDirection, int pMousePosX, int pMousePosY)
        {
            try
            {
                // Captured before drawChart runs, because the redraw sets the new radius.
                int oldRadius = gPlanesphereRadius;
                // For example, a 600-pixel-high box at zoom 2.5 gives a virtual height of 1500.
                gBitmapVirtualSize.X = (int)Math.Round(picPlanisphere.Width * gZoomAmount);
                gBitmapVirtualSize.Y = (int)Math.Round(picPlanisphere.Height * gZoomAmount);
                // Zooming out to 1.0 puts the view back in the middle third, with the zenith in
                // the middle of the bitmap, and clears the zoom shift total. resetZoomAndRotation
                // also takes this branch.
                if (pDirection == zoomDirection.zoomout && gZoomAmount <= 1.0)
                {
                    gImgCurrOffset.X = -picPlanisphere.Width;
                    gImgCurrOffset.Y = -picPlanisphere.Height;
                    gPlanesphereCp.X = (int)Math.Round(gBmp.Width / 2d);
                    gPlanesphereCp.Y = (int)Math.Round(gBmp.Height / 2d);
                    gZoomShiftTotal.X = 0;
                    gZoomShiftTotal.Y = 0;
                }
                else if (pMousePosX != globalConsts.gCalledFromResize && oldRadius > 0)
                {
                    // The same radius as drawPlanesphereCircle gives. Every point lies at a
                    // distance from the centre in proportion to the radius, so scaling the
                    // pointer's distance from the centre keeps the pointer's sky in place.
                    int newRadius = (int)Math.Round((gBmp.Height < gBmp.Width ? gBitmapVirtualSize.Y : gBitmapVirtualSize.X) / 2d - gPlanesphereMargin);
                    // Converts the pointer from picture-box coordinates to bitmap coordinates.
                    // With the offset at -800, a pointer at x = 400 is at bitmap x = 1200.
                    int mouseX = pMousePosX - gImgCurrOffset.X;
                    int mouseY = pMousePosY - gImgCurrOffset.Y;
                    // Worked example: the centre is at x = 1200, the pointer at 1300, and the
                    // radius goes from 240 to 540. The ratio minus 1 is 1.25, so the shift is -100
                    // * 1.25 = -125 and the centre moves to 1075. The pointer's sky, once 100
                    // pixels from the centre, is now 225 pixels away, which puts it back at 1300.
                    gZoomShift.X = (int)Math.Round((gPlanesphereCp.X - mouseX) * ((double)newRadius / oldRadius - 1d));
                    gZoomShift.Y = (int)Math.Round((gPlanesphereCp.Y - mouseY) * ((double)newRadius / oldRadius - 1d));
                    gZoomShiftTotal.X += gZoomShift.X;
                    gZoomShiftTotal.Y += gZoomShift.Y;
                    gPlanesphereCp.X += gZoomShift.X;
                    gPlanesphereCp.Y += gZoomShift.Y;
                }
                // Rebuilds the bitmap around the new centre and radius.
                drawChart();
                // The label shows the zoom truncated, so 2.5 shows as "Zoom: 2 of 30".
                lblZoomFactor.Text = "Zoom: " + Math.Truncate(gZoomAmount).ToString(CultureInfo.InvariantCulture) + " of " + gMaxZoomAmount.ToString(CultureInfo.InvariantCulture);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void picConstVis_MouseWheel(object sender, MouseEventArgs e)
        {
            try
            {
                // Forward wheel movement zooms in and backward movement zooms out. At either bound
                // nothing happens at all, and neither zoom nor drawChart is called.
                if (e.Delta > 0 && gZoomAmount < gMaxZoomAmount)
                {
                    // A step that would pass the maximum stops at exactly 30.
                    gZoomAmount = Math.Min(gZoomAmount + globalSettings.StarChartsZoomFactor, gMaxZoomAmount);
                    zoom(zoomDirection.zoomin, e.X, e.Y);
                }
                else if (e.Delta < 0 && gZoomAmount > 1.0)
                {
                    // A step that would go below 1.0 stops at exactly 1.0, so the zoom-out branch
                    // in zoom that recentres the chart runs.
                    gZoomAmount = Math.Max(gZoomAmount - globalSettings.StarChartsZoomFactor, 1.0);
                    zoom(zoomDirection.zoomout, e.X, e.Y);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void resetZoomAndRotation()
        {
            gZoomAmount = 1.0;
            gRotationDegrees = 0;
            // At zoom 1.0 the zoom-out branch recentres the chart whatever position is passed, and
            // drawChart then draws at rotation 0.
            zoom(zoomDirection.zoomout, globalConsts.gCalledFromResize, globalConsts.gCalledFromResize);
        }

        private void picPlanisphere_Paint(object sender, PaintEventArgs e)
        {
            try
            {
                if (gBmp != null)
                {
                    // The offset is usually negative, so only part of the larger bitmap shows.
                    // While a drag moves the offset, the old bitmap slides without being redrawn.
                    e.Graphics.DrawImage(gBmp, gImgCurrOffset.X, gImgCurrOffset.Y);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void picPlanisphere_MouseUp(object sender, MouseEventArgs e)
        {
            try
            {
                // Cleared for every button, so a drag ends even if the button released differs
                // from the one pressed.
                gLeftMousePressed = false;
                if (e.Button == MouseButtons.Left)
                {
                    // The end of a drag moves the chart's centre by the drag, and the view goes
                    // back to the middle of a newly drawn bitmap.
                    int dragX = gImgCurrOffset.X + picPlanisphere.Width;
                    int dragY = gImgCurrOffset.Y + picPlanisphere.Height;
                    // A click without movement leaves the offset at rest and does not redraw.
                    if (dragX != 0 || dragY != 0)
                    {
                        gPlanesphereCp.X += dragX;
                        gPlanesphereCp.Y += dragY;
                        gImgCurrOffset.X = -picPlanisphere.Width;
                        gImgCurrOffset.Y = -picPlanisphere.Height;
                        drawChart();
                    }
                }
                else if (e.Button == MouseButtons.Right)
                {
                    // A redraw since the pointer last moved leaves the last object drawn as the
                    // current one: the menu is for the object under the pointer.
                    picConstVis_MouseMove(sender, e);
                    bool isScopeConnected;
                    // A failure while querying the mount counts as no connection, so the menu
                    // still opens with the telescope items hidden.
                    try
                    {
                        isScopeConnected = scopeCtl.isConnected();
                    }
                    catch (Exception)
                    {
                        isScopeConnected = false;
                    }
                    // The object under the pointer, as left in currentDSOobject by the move
                    // handler.
                    bool isObject = currentDSOobject.chartCatalogueType != ChartObjectsDataSets.CatalogueType.noObject;
                    string objectName = "current object";
                    if (isObject)
                    {
                        // A right click on an object also makes it the slew target, as a left
                        // click does.
                        objectName = scopeCtl.GetCurrObjectName();
                        scopeTargetObject.LastObjectSelected.copyFromCurrentObject(objectName);
                        lblLastObjectSelected.Text = "Last Object Selected: " + objectName;
                    }
                    // The suffix is added only to the captions of disabled items.
                    string noObject = isObject ? "" : " (no current object)";
                    RightClickMenuCurrObjectDetails.Text = "Show details for " + objectName + noObject;
                    RightClickMenuCurrObjectDetails.Enabled = isObject;
                    RightClickAddCurrObjectTargetList.Text = "Add " + objectName + " to observation list" + noObject;
                    // An object already on the observation list is not added again.
                    RightClickAddCurrObjectTargetList.Enabled = isObject && currentDSOobject.chartCatalogueType != ChartObjectsDataSets.CatalogueType.observationListObject;
                    RightClickMenuTrackCurrObjectPos.Text = "Track " + objectName + " position" + noObject;
                    RightClickMenuTrackCurrObjectPos.Enabled = isObject;
                    // The slew and sync captions get no suffix; when there is no object these
                    // items are disabled, and they are hidden without a connection.
                    RightClickMenuSlewToCurrObject.Text = "Slew scope to " + objectName;
                    RightClickMenuSyncToCurrObject.Text = "Sync to selected object's position: " + objectName;
                    RightClickMenuSlewToCurrObject.Enabled = isObject;
                    RightClickMenuSyncToCurrObject.Enabled = isObject;
                    ToolStripSeparatorSlew.Visible = isScopeConnected;
                    RightClickMenuSlewToCurrObject.Visible = isScopeConnected;
                    RightClickMenuSyncToCurrObject.Visible = isScopeConnected;
                    // Opens at the pointer's position within the picture box.
                    RightClickMenu.Show(picPlanisphere, e.Location);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// A left click on an object makes it the object that the telescope slews to.
        /// </summary>
        private void picPlanisphere_MouseClick(object sender, MouseEventArgs e)
        {
            try
            {
                // Only a left click on an object changes the selection; a click on empty sky keeps
                // the previous target.
                if (e.Button == MouseButtons.Left && currentDSOobject.chartCatalogueType != ChartObjectsDataSets.CatalogueType.noObject)
                {
                    // The target that SlewScopeToSelectedObject later reads from
                    // LastObjectSelected.
                    string objectName = scopeCtl.GetCurrObjectName();
                    scopeTargetObject.LastObjectSelected.copyFromCurrentObject(objectName);
                    lblLastObjectSelected.Text = "Last Object Selected: " + objectName;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void RightClickMenuCurrObjectDetails_Click(object sender, EventArgs e)
        {
            try
            {
                // Without a current object the menu item is disabled; this return also covers any
                // other call.
                if (currentDSOobject.chartCatalogueType == ChartObjectsDataSets.CatalogueType.noObject)
                {
                    return;
                }
                FieldValidation.UtlChangeCursor(FieldValidation.Working);
                Image objectImage = null;
                string title = scopeCtl.GetCurrObjectName();
                // Catalogue types not listed here get no image and use the placeholder below.
                switch (currentDSOobject.chartCatalogueType)
                {
                    case ChartObjectsDataSets.CatalogueType.Messier:
                        objectImage = objectImages.getImage(currentDSOobject.nbr, objectImages.imageType.messier);
                        break;
                    case ChartObjectsDataSets.CatalogueType.Caldwell:
                        objectImage = objectImages.getImage(currentDSOobject.nbr, objectImages.imageType.caldwell);
                        break;
                    case ChartObjectsDataSets.CatalogueType.NGC2021:
                    case ChartObjectsDataSets.CatalogueType.NGCFinest:
                        // An NGCorIC value of "N" selects the NGC image set; any other value
                        // selects IC.
                        objectImage = objectImages.getImage(currentDSOobject.nbr, currentDSOobject.NGCorIC == "N" ? objectImages.imageType.ngc : objectImages.imageType.ic);
                        break;
                    case ChartObjectsDataSets.CatalogueType.Planet:
                        // Planet names are looked up in upper case.
                        objectImage = objectImages.getImage(currentDSOobject.nbr.ToUpper(CultureInfo.InvariantCulture), objectImages.imageType.planet);
                        break;
                }
                if (objectImage == null)
                {
                    objectImage = My.Resources.Resources.NoImageAvailable;
                }
                // Copies the object into the shared record before the popup reads it.
                mObjectInfoData.copyFromCurrentObject(title);
                // The popup is given the chart's date and time, not the current clock.
                My.MyProject.Forms.frmItemInfoPopup.displayItems(title, mObjectInfoData, objectImage, dtpDateLocal.Value, dtpTimeLocal.Value);
                My.MyProject.Forms.frmItemInfoPopup.Show();
                // The popup is shown without blocking and brought to the front, so the chart stays
                // usable.
                My.MyProject.Forms.frmItemInfoPopup.BringToFront();
                FieldValidation.UtlChangeCursor(FieldValidation.Normal);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void RightClickMenuShowUCAC4Stars_Click(object sender, EventArgs e)
        {
            try
            {
                // Centred on the object under the pointer, or else on the sky under it.
                float ra = (float)gCurrRA;
                float dec = (float)gCurrDec;
                if (currentDSOobject.chartCatalogueType != ChartObjectsDataSets.CatalogueType.noObject)
                {
                    // The object's catalogue position takes priority over the pointer's sky
                    // position.
                    ra = (float)currentDSOobject.raDouble;
                    dec = (float)currentDSOobject.decDouble;
                }
                UCAC4Utils.showUCAC4Form(ra, dec, dtpDateLocal.Value, dtpTimeLocal.Value, false, UCAC4Utils.invokeFrom.starChart);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void RightClickMenuSlewToCurrObject_Click(object sender, EventArgs e)
        {
            try
            {
                SlewScopeToSelectedObject();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Slews the mount to the last object selected and records it as the last object slewed
        /// to; a slew that fails clears that record.
        /// </summary>
        private void SlewScopeToSelectedObject()
        {
            try
            {
                // Without a connection only a message is shown, and the slew records are left as
                // they are.
                if (!scopeCtl.isConnected())
                {
                    AwbMsg.MsgOK("Scope is not connected", "");
                    return;
                }
                lastObject target = scopeTargetObject.LastObjectSelected;
                // A selection needs both a title and a catalogue type before it can be slewed to.
                if (string.IsNullOrEmpty(target.objectTitle) || target.objType == ChartObjectsDataSets.CatalogueType.noObject)
                {
                    AwbMsg.MsgOK("No current object selected to slew to, select an object in the chart", "");
                    return;
                }
                // Set before the slew call, so the label shows progress while the call runs.
                lblLastObjectSlewedTo.Text = "Slewing to target...";
                // The chart's date and time are passed as invariant-culture strings in
                // "dd/MM/yyyy" and "HH:mm:ss" form.
                if (scopeCtl.slewToRaDec(target.objectTitle, target.raDouble, target.decDouble, dtpDateLocal.Value.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), dtpTimeLocal.Value.ToString("HH:mm:ss", CultureInfo.InvariantCulture)))
                {
                    // Only a slew that reports success becomes the target that the sync button
                    // uses.
                    scopeTargetObject.LastObjectSlewedTo.copyFromLastObject(target, target.objectTitle);
                    lblLastObjectSlewedTo.Text = "Last object slewed to: " + target.objectTitle;
                }
                else
                {
                    // Only the type is cleared; the rest of the previous record stays.
                    scopeTargetObject.LastObjectSlewedTo.objType = ChartObjectsDataSets.CatalogueType.noObject;
                    lblLastObjectSlewedTo.Text = "Last object slewed to: None";
                }
                // Redrawn after the slew whether it succeeded or not.
                drawChart();
            }
            catch (Exception ex)
            {
                // An exception during the slew also clears the slewed-to record before the
                // message.
                scopeTargetObject.LastObjectSlewedTo.objType = ChartObjectsDataSets.CatalogueType.noObject;
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void btnSlewScope_Click(object sender, EventArgs e)
        {
            try
            {
                SlewScopeToSelectedObject();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void btnSyncSlope_Click(object sender, EventArgs e)
        {
            try
            {
                // Syncs to the last object slewed to, not to the current selection.
                scopeCtl.syncCoordinates(scopeTargetObject.LastObjectSlewedTo);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The Connect button: the connection dialog, then the telescope controls for the state
        /// it leaves.
        /// </summary>
        private void btnShowScopePosition_Click(object sender, EventArgs e)
        {
            try
            {
                // Modal, so the code below runs only once the dialog closes.
                My.MyProject.Forms.frmScopeConnection.ShowDialog();
                // Refreshes the telescope controls and the position straight away instead of
                // waiting for the next timer tick.
                tmrShowScopePosition_Tick(sender, e);
                drawChart();
            }
            catch (Exception ex)
            {
                // Any failure here is reported as a possible missing ASCOM platform, with the
                // exception text added.
                AwbMsg.MsgFatal("An error has been encountered attempting to access ASCOM components. Have you installed the ASCOM platform?" + "\r\n\r\n" + ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The slew, sync and go-to controls are offered while a mount is connected.
        /// </summary>
        private void showScopeControls(bool pConnected)
        {
            btnTelescopeMenu.Visible = pConnected;
            btnTelescopeMenu.Enabled = pConnected;
            btnSlewScope.Visible = pConnected;
            btnSlewScope.Enabled = pConnected;
            btnGotoSelectedObject.Visible = pConnected;
            btnGotoSelectedObject.Enabled = pConnected;
            btnSlewToRAdec.Visible = pConnected;
            btnSlewToRAdec.Enabled = pConnected;
            // The sync button's visibility is set here, but its Enabled state is not.
            btnSyncSlope.Visible = pConnected;
            lblLastObjectSelected.Visible = pConnected;
            lblLastObjectSlewedTo.Visible = pConnected;
            toolStripSeparatorScope2.Visible = pConnected;
            toolStripSeparatorScope3.Visible = pConnected;
        }

        /// <summary>
        /// Shows the mount's position, and redraws the chart once the mount has moved more than
        /// 2 pixels on it.
        /// </summary>
        private void tmrShowScopePosition_Tick(object sender, EventArgs e)
        {
            try
            {
                bool isScopeConnected;
                try
                {
                    // An exception while querying the mount counts as no connection.
                    isScopeConnected = scopeCtl.isConnected();
                }
                catch (Exception)
                {
                    isScopeConnected = false;
                }
                showScopeControls(isScopeConnected);
                if (!isScopeConnected)
                {
                    lblScopePosition.Text = "Scope: No connection";
                    return;
                }
                // Starts from the last drawn position and is passed by reference to
                // getScopeXYposition.
                int X = gLastScopePos.X;
                int Y = gLastScopePos.Y;
                getScopeXYposition(ref X, ref Y);
                // Only a move of more than 2 pixels on either axis redraws, and only while
                // ASCOMShowMountPosition is on. For example, (100, 100) to (103, 100) redraws, but
                // (102, 101) does not. When nothing is redrawn, gLastScopePos is also left
                // unchanged.
                if (globalSettings.ASCOMShowMountPosition && (Math.Abs(X - gLastScopePos.X) > 2 || Math.Abs(Y - gLastScopePos.Y) > 2))
                {
                    gLastScopePos.X = X;
                    gLastScopePos.Y = Y;
                    drawChart();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void chkSyncTimeToNow_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                // The timer runs exactly while the box is ticked.
                tmrNow.Enabled = chkSyncTimeToNow.Checked;
                if (chkSyncTimeToNow.Checked && !gLoading)
                {
                    // Moves the chart to now at once instead of waiting for the first tick.
                    tmrNow_Tick(sender, e);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void dtpDateLocal_ValueChanged(object sender, EventArgs e)
        {
            drawChart();
        }

        private void dtpTimeLocal_ValueChanged(object sender, EventArgs e)
        {
            drawChart();
        }

        private void btnDayMinusOne_Click(object sender, EventArgs e)
        {
            try
            {
                // Setting Value raises the ValueChanged handler above, which redraws.
                dtpDateLocal.Value = dtpDateLocal.Value.AddDays(-1.0);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void btnDayPlusOne_Click(object sender, EventArgs e)
        {
            try
            {
                dtpDateLocal.Value = dtpDateLocal.Value.AddDays(1.0);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Steps a magnitude limit by one, within -1 to 10, and redraws.
        /// </summary>
        private void stepMagLimit(ToolStripTextBox pLimit, int pStep)
        {
            try
            {
                // The text is read as an invariant-culture number and rounded before stepping.
                // Math.Round rounds halves to even, so "4.6" becomes 5 and "2.5" becomes 2. Text
                // that is not a number throws and is reported as a fatal message.
                int newVal = (int)Math.Round(Convert.ToSingle(pLimit.Text, CultureInfo.InvariantCulture)) + pStep;
                // A result outside -1 to 10 is dropped: the text stays and there is no redraw. For
                // example, 10 + 1 is refused.
                if (newVal >= -1 && newVal <= 10)
                {
                    pLimit.Text = newVal.ToString(CultureInfo.InvariantCulture);
                    drawChart();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void cmdStarsMagIncrement_Click(object sender, EventArgs e)
        {
            stepMagLimit(txtDisplayStarsToMag, 1);
        }

        private void cmdStarsMagDecrement_Click(object sender, EventArgs e)
        {
            stepMagLimit(txtDisplayStarsToMag, -1);
        }

        private void cmdStarNamesMagIncrement_Click(object sender, EventArgs e)
        {
            stepMagLimit(txtDisplayStarNamesToMag, 1);
        }

        private void cmdStarNamesMagDecrement_Click(object sender, EventArgs e)
        {
            stepMagLimit(txtDisplayStarNamesToMag, -1);
        }

        #region layers

        /// <summary>
        /// Each layer has a toolbar button and a Display menu item. A button only passes its state
        /// to its menu item; the menu item's handler passes it back and redraws, so one change
        /// draws once.
        /// </summary>
        private void chkDisplayLayer_CheckStateChanged(object sender, EventArgs e)
        {
            // One handler serves the menu items and copies every one of them to its button.
            // Setting a button raises its handler, which writes back the same value; WinForms
            // raises the change event only when a value actually changes, so the back-and-forth
            // stops there.
            btnShowStars.Checked = chkDisplayStars.Checked;
            btnShowStarNames.Checked = chkDisplayStarNames.Checked;
            btnShowConstellationNames.Checked = chkDisplayConstNames.Checked;
            btnShowConstellationShapes.Checked = chkDisplayConstShapes.Checked;
            btnShowRADecGrid.Checked = chkDisplayRADecGrid.Checked;
            btnShowMessier.Checked = chkDisplayMessier.Checked;
            btnShowCaldwell.Checked = chkDisplayCaldwell.Checked;
            btnShowNGC.Checked = chkDisplayNGC.Checked;
            btnShowPlanets.Checked = chkDisplayPlanets.Checked;
            btnShowMoon.Checked = chkDisplayMoon.Checked;
            drawChart();
        }

        private void btnShowStars_CheckStateChanged(object sender, EventArgs e)
        {
            chkDisplayStars.Checked = btnShowStars.Checked;
        }

        private void btnShowStarNames_CheckStateChanged(object sender, EventArgs e)
        {
            chkDisplayStarNames.Checked = btnShowStarNames.Checked;
        }

        private void btnShowConstellationNames_CheckStateChanged(object sender, EventArgs e)
        {
            chkDisplayConstNames.Checked = btnShowConstellationNames.Checked;
        }

        /// <summary>
        /// This button is wired through Click, which fires on user clicks only, so setting it from
        /// code does not reach the menu item.
        /// </summary>
        private void btnShowConstellationShapes_Click(object sender, EventArgs e)
        {
            chkDisplayConstShapes.Checked = btnShowConstellationShapes.Checked;
        }

        private void btnShowRADecGrid_CheckStateChanged(object sender, EventArgs e)
        {
            chkDisplayRADecGrid.Checked = btnShowRADecGrid.Checked;
        }

        private void btnShowMessier_CheckStateChanged(object sender, EventArgs e)
        {
            chkDisplayMessier.Checked = btnShowMessier.Checked;
        }

        private void btnShowCaldwell_CheckStateChanged(object sender, EventArgs e)
        {
            chkDisplayCaldwell.Checked = btnShowCaldwell.Checked;
        }

        private void btnShowNGC_CheckStateChanged(object sender, EventArgs e)
        {
            chkDisplayNGC.Checked = btnShowNGC.Checked;
        }

        private void btnShowPlanets_CheckStateChanged(object sender, EventArgs e)
        {
            chkDisplayPlanets.Checked = btnShowPlanets.Checked;
        }

        private void btnShowMoon_CheckStateChanged(object sender, EventArgs e)
        {
            chkDisplayMoon.Checked = btnShowMoon.Checked;
        }

        private void btnShowSkyScanAlignStars_CheckStateChanged(object sender, EventArgs e)
        {
            chkDisplaySkyscanAlign.Checked = btnShowSkyScanAlignStars.Checked;
        }

        private void chkDisplaySkyscanAlign_CheckStateChanged(object sender, EventArgs e)
        {
            // For layers that have their own pair of handlers, the menu item's handler redraws and
            // the button's does not.
            btnShowSkyScanAlignStars.Checked = chkDisplaySkyscanAlign.Checked;
            drawChart();
        }

        private void btnShowAltitudeLines_CheckStateChanged(object sender, EventArgs e)
        {
            chkDisplayAltAzLines.Checked = btnShowAzAltLines.Checked;
        }

        private void chkDisplayAltitudeLines_CheckStateChanged(object sender, EventArgs e)
        {
            btnShowAzAltLines.Checked = chkDisplayAltAzLines.Checked;
            drawChart();
        }

        private void btnShowAxis_CheckStateChanged(object sender, EventArgs e)
        {
            chkDisplayAxisGrid.Checked = btnShowAxis.Checked;
        }

        private void chkAxisGrid_CheckStateChanged(object sender, EventArgs e)
        {
            btnShowAxis.Checked = chkDisplayAxisGrid.Checked;
            drawChart();
        }

        /// <summary>
        /// The NGC best menu item reports Click, not CheckStateChanged, so here the button's
        /// handler is the one that redraws.
        /// </summary>
        private void btnShowNGCBest_CheckStateChanged(object sender, EventArgs e)
        {
            // Setting the menu item here raises nothing, because it reports Click; so this handler
            // redraws.
            chkDisplayNGCBest.Checked = btnShowNGCBest.Checked;
            drawChart();
        }

        private void nGCBestToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Copies the menu item to the button; the button's handler above then redraws.
            btnShowNGCBest.Checked = chkDisplayNGCBest.Checked;
        }

        private void btnShowMyObjects_CheckStateChanged(object sender, EventArgs e)
        {
            chkDisplayMyObjects.Checked = btnShowMyObjects.Checked;
        }

        private void chkDisplayMyObjects_CheckStateChanged(object sender, EventArgs e)
        {
            btnShowMyObjects.Checked = chkDisplayMyObjects.Checked;
            drawChart();
        }

        private void btnShowEclipticAndSun_CheckStateChanged(object sender, EventArgs e)
        {
            chkDisplaySun.Checked = btnShowSun.Checked;
        }

        private void chkDisplayEclipticAndSun_CheckStateChanged(object sender, EventArgs e)
        {
            btnShowSun.Checked = chkDisplaySun.Checked;
            drawChart();
        }

        private void chkDisplayEclipticAndSun_Click(object sender, EventArgs e)
        {
        }

        private void btnShowEcliptic_CheckStateChanged(object sender, EventArgs e)
        {
            chkDisplayEcliptic.Checked = btnShowEcliptic.Checked;
        }

        private void chkDisplayEcliptic_CheckStateChanged(object sender, EventArgs e)
        {
            btnShowEcliptic.Checked = chkDisplayEcliptic.Checked;
            drawChart();
        }

        private void btnShowComets_CheckStateChanged(object sender, EventArgs e)
        {
            chkDisplayComets.Checked = btnShowComets.Checked;
        }

        private void chkDisplayComets_CheckStateChanged(object sender, EventArgs e)
        {
            btnShowComets.Checked = chkDisplayComets.Checked;
            drawChart();
        }

        /// <summary>
        /// Menu items with no toolbar button only redraw.
        /// </summary>
        private void chkDisplayBrightQuasars_CheckStateChanged(object sender, EventArgs e)
        {
            drawChart();
        }

        private void chkDisplayG2Vstars_CheckStateChanged(object sender, EventArgs e)
        {
            drawChart();
        }

        private void chkDisplayMilkyWay_CheckStateChanged(object sender, EventArgs e)
        {
            drawChart();
        }

        private void btnBlackOnWhite_Click(object sender, EventArgs e)
        {
            chkDisplayBlackOnWhite.Checked = btnBlackOnWhite.Checked;
        }

        private void chkDisplayBlackOnWhite_CheckStateChanged(object sender, EventArgs e)
        {
            try
            {
                // The toolbar button follows the menu item; the button's Click handler sets the
                // menu item back to the same value.
                btnBlackOnWhite.Checked = chkDisplayBlackOnWhite.Checked;
                globalSettings.setBWOrCurrentColours(chkDisplayBlackOnWhite.Checked);
                if (chkDisplayBlackOnWhite.Checked)
                {
                    // The drawing helper's colours are switched to match the setting just stored.
                    gdco.SetBlackOnWhiteColours();
                }
                else
                {
                    gdco.SetDefaultColours();
                }
                // The picture box background shows around the bitmap, so it is set as well.
                picPlanisphere.BackColor = globalSettings.ColourChartBackground;
                drawChart();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The layers and magnitude limits that the chart opens with. Redraws wait until all are
        /// set; the caller draws.
        /// </summary>
        private void SetStartupOptions()
        {
            gDeferChatDraw = true;
            // Magnitude limits of 5 for stars and 2 for star names.
            txtDisplayStarsToMag.Text = "5";
            txtDisplayStarNamesToMag.Text = "2";
            chkDisplayStars.Checked = true;
            chkDisplayStarNames.Checked = true;
            chkDisplaySkyscanAlign.Checked = false;
            chkDisplayConstNames.Checked = true;
            chkDisplayConstShapes.Checked = true;
            chkDisplayAltAzLines.Checked = false;
            chkDisplayRADecGrid.Checked = false;
            chkDisplayAxisGrid.Checked = true;
            chkDisplayMessier.Checked = true;
            chkDisplayCaldwell.Checked = false;
            chkDisplayNGC.Checked = false;
            // NGC best is set through its button, whose handler copies the value to the menu item.
            btnShowNGCBest.Checked = false;
            chkDisplayMyObjects.Checked = false;
            chkDisplayPlanets.Checked = true;
            chkDisplayMoon.Checked = true;
            chkDisplaySun.Checked = true;
            chkDisplayEcliptic.Checked = true;
            chkDisplayCelestialEquator.Checked = false;
            chkDisplayCelestialPoles.Checked = false;
            chkDisplayComets.Checked = false;
            chkDisplayG2Vstars.Checked = false;
            chkDisplayBrightQuasars.Checked = false;
            chkDisplayMilkyWay.Checked = false;
            chkDisplayMeteorShowers.Checked = false;
            // Releases the deep-sky-only button, so the startup layers count as not deep sky only.
            btnShowDeepSkyOnly.Checked = false;
            // The flag is lowered without drawing.
            gDeferChatDraw = false;
        }

        /// <summary>
        /// Turns every layer off, but not the colours, the size and magnitude marks and the
        /// panels; the caller draws.
        /// </summary>
        private void ClearAllDisplayOptions()
        {
            gDeferChatDraw = true;
            // Walks the Display menu and skips separators and other items that are not menu items.
            foreach (ToolStripItem item in RightClickMenuDisplayObjects.DropDownItems)
            {
                // Five items are left as they are: black on white, the size and magnitude marks,
                // the object image, the Moon presence panel and the ASCOM status panel.
                if (item is ToolStripMenuItem menuItem && menuItem != chkDisplayBlackOnWhite && menuItem != chkDisplaySizeMagDSO && menuItem != chkDisplayObjectImage && menuItem != chkDisplayMoonPresence && menuItem != chkDisplayASCOMScopeStatus)
                {
                    menuItem.Checked = false;
                }
            }
            // These two toolbar buttons are cleared directly.
            btnShowNGCBest.Checked = false;
            btnShowDeepSkyOnly.Checked = false;
            gDeferChatDraw = false;
        }

        /// <summary>
        /// Pressed, only the deep sky catalogues and the grids stay; released, the startup layers
        /// come back.
        /// </summary>
        private void btnShowDeepSkyOnly_Click(object sender, EventArgs e)
        {
            try
            {
                if (btnShowDeepSkyOnly.Checked)
                {
                    // The catalogue layers and the grid and line layers are not touched here, so
                    // they keep their current state.
                    gDeferChatDraw = true;
                    chkDisplayStars.Checked = false;
                    chkDisplayStarNames.Checked = false;
                    chkDisplaySkyscanAlign.Checked = false;
                    chkDisplayConstNames.Checked = false;
                    chkDisplayConstShapes.Checked = false;
                    chkDisplayPlanets.Checked = false;
                    chkDisplayMoon.Checked = false;
                    chkDisplaySun.Checked = false;
                    chkDisplayEcliptic.Checked = false;
                    chkDisplayComets.Checked = false;
                    chkDisplayG2Vstars.Checked = false;
                    chkDisplayMilkyWay.Checked = false;
                    gDeferChatDraw = false;
                }
                else
                {
                    // Releasing the button restores the startup set rather than the layers that
                    // were on before it was pressed.
                    SetStartupOptions();
                }
                // One redraw for either branch.
                drawChart();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        #endregion

        #region reset menus

        private void mnuResetZoomAndRotaion_Click(object sender, EventArgs e)
        {
            try
            {
                // Zoom back to 1.0 with no rotation, recentred, and drawn once.
                resetZoomAndRotation();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void RightClickMenuZoomAndRotationClear_Click(object sender, EventArgs e)
        {
            mnuResetZoomAndRotaion_Click(sender, e);
        }

        /// <summary>
        /// The startup layers, colours and panels, the current date and time, no zoom and no
        /// rotation.
        /// </summary>
        private void ToStartupToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                // SetStartupOptions lowers gDeferChatDraw when it finishes, so the flag is raised
                // again here for the next batch of changes.
                SetStartupOptions();
                gDeferChatDraw = true;
                chkDisplaySizeMagDSO.Checked = false;
                chkDisplayBlackOnWhite.Checked = false;
                chkDisplayObjectImage.Checked = true;
                chkDisplayMoonPresence.Checked = true;
                // Resets the date and time while redraws are still held back.
                cmdReset_Click(sender, e);
                // Lowered before the zoom reset, so that reset does the one redraw for everything
                // above.
                gDeferChatDraw = false;
                resetZoomAndRotation();
            }
            catch (Exception ex)
            {
                // Cleared on failure, so later changes are not kept from redrawing.
                gDeferChatDraw = false;
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void RightClickMenuToStartupViewReset_Click(object sender, EventArgs e)
        {
            ToStartupToolStripMenuItem_Click(sender, e);
        }

        private void mnuResetClearAll_Click(object sender, EventArgs e)
        {
            try
            {
                // The clear does not draw, so the chart is drawn once afterwards.
                ClearAllDisplayOptions();
                drawChart();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void RightClickMenuClearEverything_Click(object sender, EventArgs e)
        {
            mnuResetClearAll_Click(sender, e);
        }

        #endregion

        #region preferences and lists

        private void showPreferencesTab(int pTabIndex)
        {
            // The dialog is shown modally, opens at the given tab index, and is disposed when it
            // closes.
            using (var frm = new frmPreferences())
            {
                frm.tabPreferences.SelectedIndex = pTabIndex;
                frm.ShowDialog();
            }
            // Redrawn after the dialog closes, so that changed preferences take effect on the
            // chart.
            drawChart();
        }

        private void NGCToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                showPreferencesTab(6);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void UCAC4ToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                showPreferencesTab(8);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The comet list, where each comet is marked for display on the charts.
        /// </summary>
        private void CometsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                using (var frm = new frmComets())
                {
                    frm.ShowDialog();
                }
                // Redrawn after the list closes, so that comets marked or unmarked there are shown
                // or hidden.
                drawChart();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void G2VStarsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                using (var frm = new frmG2Stars())
                {
                    frm.ShowDialog();
                }
                // Redrawn after the dialog closes so its changes appear.
                drawChart();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Finds an object: its altitude and azimuth for the chart's date and time, and a red mark
        /// on it while it is above the horizon (the next redraw removes the mark).
        /// </summary>
        private void btnFindObject_Click(object sender, EventArgs e)
        {
            try
            {
                using (var frm = new FrmChartFindOrGotoObj())
                {
                    // The same dialog also serves go-to requests; this mode asks it to find an
                    // object.
                    frm.CallingMode = "FIND";
                    frm.ShowDialog();
                    // An empty object number, as when nothing was chosen, ends the search without
                    // any message.
                    if (string.IsNullOrEmpty(frm.findObjectNbr))
                    {
                        return;
                    }
                    // Location and local time are built from the chart's date and time pickers,
                    // not from the clock.
                    var localcoords = GetDateTimeLocation.GetCurrentDateTimeLatLong(dtpDateLocal.Value, dtpTimeLocal.Value);
                    RADecToAltAzType.RADecResult pos = radec.RADecToAltAz(frm.findObjectRA, frm.findObjectDec, localcoords.longitudeDegrees, localcoords.latitudeRads, localcoords.localDay, localcoords.localMonth, localcoords.localYear, localcoords.localTime, localcoords.daylightSaving, localcoords.timeZone);
                    // Altitude and azimuth are shown rounded to whole degrees.
                    string result = frm.findObjecttype + " " + frm.findObjectNbr + "\r\n\r\nAltitude = " + Math.Round(pos.Alt).ToString(CultureInfo.InvariantCulture) + ", Azimuth = " + Math.Round(pos.Az).ToString(CultureInfo.InvariantCulture);
                    // A negative altitude puts the object below the horizon, so no mark is drawn.
                    if (pos.Alt < 0.0)
                    {
                        result += "\r\n\r\nBELOW HORIZON.";
                    }
                    else
                    {
                        // The chart position for the altitude and azimuth, in bitmap pixels.
                        var (X, Y) = calcPlanesphereXYfromAltAZ(pos.Alt, pos.Az);
                        // Circles of radius 10 and 30 and a cross 80 pixels wide, drawn straight
                        // onto the bitmap without a redraw.
                        gGraphics.ValrilinDrawCircle(X, Y, 10, Color.Red);
                        gGraphics.ValrilinDrawCircle(X, Y, 30, Color.Red);
                        gGraphics.ValrilinDrawLine(X - 40, Y, X + 40, Y, Color.Red);
                        gGraphics.ValrilinDrawLine(X, Y - 40, X, Y + 40, Color.Red);
                        // Paints now, so the mark is already visible while the modal message box
                        // below waits.
                        picPlanisphere.Refresh();
                    }
                    AwbMsg.MsgOK(result);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        #endregion
    }
}
