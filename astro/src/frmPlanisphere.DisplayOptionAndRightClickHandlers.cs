/*
 * Responds to the planisphere form's display check boxes, time-step buttons, toolbar buttons and
 * right-click menu, and sets the form up in its Load handler. Most check-box handlers only call
 * drawChart, so the chart is redrawn after an option changes. Telescope actions are passed on to
 * scopeCtl, scopeMenu and xmlh, and several of them skip their work when the current object comes
 * from the UCAC4 star catalogue. The Load handler has to finish before any drawing: it sizes the
 * off-screen bitmap, prepares the moon bitmap, loads chart data and colours, and only then draws
 * the first chart. drawCCDFOV outlines a frame on the chart at the RA/Dec that was captured when
 * the right-click CCD option was last clicked.
 */
using EvroRio;

namespace astro
{
    using Microsoft.VisualBasic.CompilerServices;
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Windows.Forms;
    using ObneFen;

    public partial class frmPlanisphere : Form
    {
        /// <summary>
        /// Redraws the chart after the meteor-shower box changes. Like most handlers here, it
        /// reports any exception through AwbMsg.MsgFatal together with the handler's own method
        /// name, so the form stays open.
        /// </summary>
        private void chkDisplayMeteorShowers_CheckStateChanged(object sender, EventArgs e)
        {
            try
            {
                drawChart();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void RightClickMenuSyncToCurrObject_Click(object sender, EventArgs e)
        {
            try
            {
                // Passes the object last picked on the chart, together with the flag true, to the
                // scope controller's sync routine.
                scopeCtl.syncCoordinates(scopeTargetObject.LastObjectSelected, true);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void RightClickAddCurrObjectTargetList_Click(object sender, EventArgs e)
        {
            try
            {
                  // just in case this event is triggered from the right-click menu in a catalogue not the default DSO catalogue (e.g. UCAC4)
                  if (currentDSOobject.chartCatalogueType != RalroMex.ChartObjectsDataSets.CatalogueType.UCAC4Star)
                {
                    // For a UCAC4 star the list is left unchanged and no message is shown; the XML
                    // helper works from the current object itself, so no object is passed in.
                    xmlh.AddCurrentObjectToObsListXMLFile();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void NGCBestToolStripMenuItem_Click_1(object sender, EventArgs e)
        {
            try
            {
                // The using block disposes the preferences form after the modal ShowDialog
                // returns.
                using (var f = new frmPreferences())
                {
                    // Opens the dialog with its eighth tab (index 7) already selected.
                    f.tabPreferences.SelectedIndex = 7;
                    f.ShowDialog();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Redraws the chart after the object-image box changes.
        /// </summary>
        private void chkDisplayObjectImage_CheckStateChanged(object sender, EventArgs e)
        {
            try
            {
                drawChart();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Redraws the chart after the moon-presence box changes.
        /// </summary>
        private void chkDisplayMoonPresence_CheckStateChanged(object sender, EventArgs e)
        {
            try
            {
                drawChart();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void btnAddMinutes_Click(object sender, EventArgs e)
        {
            try
            {
                // Builds one DateTime from the date picker's day and the time picker's clock time,
                // because the two pickers each hold only half of the chart moment.
                var t = new DateTime(dtpDateLocal.Value.Year, dtpDateLocal.Value.Month, dtpDateLocal.Value.Day, dtpTimeLocal.Value.Hour, dtpTimeLocal.Value.Minute, dtpTimeLocal.Value.Second);
                // Example with a 15-minute increment: 23:50 on the 4th becomes 00:05 on the 5th,
                // so the day can roll over.
                t = t.AddMinutes(globalSettings.StarChartTimeButtonMinuteIncrement);
                // The date picker takes the new date, so a step past midnight also moves the day.
                dtpDateLocal.Value = t.Date;
                // The time is rebuilt by formatting the date and time as text and parsing them
                // back with the current culture, which keeps the seconds that ToLongTimeString
                // includes.
                dtpTimeLocal.Value = Convert.ToDateTime(t.ToShortDateString() + " " + t.ToLongTimeString());
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void btnMinusMinutes_Click(object sender, EventArgs e)
        {
            try
            {
                var t = new DateTime(dtpDateLocal.Value.Year, dtpDateLocal.Value.Month, dtpDateLocal.Value.Day, dtpTimeLocal.Value.Hour, dtpTimeLocal.Value.Minute, dtpTimeLocal.Value.Second);
                // Same steps as btnAddMinutes_Click with the increment negated; for example, 00:05
                // minus 15 minutes moves back to 23:50 on the previous day.
                t = t.AddMinutes(-globalSettings.StarChartTimeButtonMinuteIncrement);
                dtpDateLocal.Value = t.Date;
                dtpTimeLocal.Value = Convert.ToDateTime(t.ToShortDateString() + " " + t.ToLongTimeString());
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Redraws the chart after the DSO size/magnitude box changes.
        /// </summary>
        private void chkDisplaySizeMagDSO_CheckStateChanged(object sender, EventArgs e)
        {
            try
            {
                drawChart();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void btnShowSun_Click(object sender, EventArgs e)
        {
        }

        private void chkDisplayObjectImage_Click(object sender, EventArgs e)
        {
        }

        private void RightClickMenuTrackCurrObjectPos_Click(object sender, EventArgs e)
        {
            try
            {
                // The tracking window is opened only for objects outside the UCAC4 star catalogue;
                // for a UCAC4 star nothing happens.
                if (currentDSOobject.chartCatalogueType != RalroMex.ChartObjectsDataSets.CatalogueType.UCAC4Star)
                {
                    // The new window gets the current object's name from the scope controller and
                    // its RA and Dec from currentDSOobject.
                    var frmPTrack = new frmTrackCurrObjPosition() { objectName = scopeCtl.GetCurrObjectName(), ObjectRA = currentDSOobject.raDouble, ObjectDec = currentDSOobject.decDouble };
                    // Show opens the window without blocking, so the chart stays usable while the
                    // object's position is tracked.
                    frmPTrack.Show();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Redraws the chart after the celestial-equator box changes.
        /// </summary>
        private void chkDisplayCelestialEquator_CheckStateChanged(object sender, EventArgs e)
        {
            try
            {
                drawChart();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void picPlanisphere_Click(object sender, EventArgs e)
        {
        }

        private void btnTelescopeMenu_Click(object sender, EventArgs e)
        {
            try
            {
                // The object name stays empty for UCAC4 stars, so the menu is built without a
                // named target in that case.
                string s = "";
                if (currentDSOobject.chartCatalogueType != RalroMex.ChartObjectsDataSets.CatalogueType.UCAC4Star)
                {
                    s = scopeCtl.GetCurrObjectName();
                }

                // The button is copied into a local because createMenuOptions takes it by ref;
                // whatever comes back is stored in btnTelescopeMenu afterwards.
                ToolStripDropDownButton menuButton = btnTelescopeMenu;
                // DateTime.Now is passed for both time arguments, so the menu is built for the
                // present moment rather than the chart's picker time.
                scopeMenu.createMenuOptions(ref menuButton, DateTime.Now, DateTime.Now, scopeTargetObject.LastObjectSelected.objType, currentDSOobject.chartCatalogueType, s, false, true);
                btnTelescopeMenu = menuButton;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void btnShowCaldwell_Click(object sender, EventArgs e)
        {
        }

        private void menubutton_Paint(object sender, PaintEventArgs e)
        {
            try
            {
                // The cast fails for any sender that is not a ToolStripButton, and that failure is
                // reported through the catch block.
                var btnSender = (ToolStripButton)sender;
                // The rectangle starts at 0,0 and uses the button's own size, so the border
                // follows the button's edges.
                var borderRectangle = new Rectangle(0, 0, btnSender.Width, btnSender.Height);
                // Draws a solid black one-pixel border around the button.
                ControlPaint.DrawBorder(e.Graphics, borderRectangle, Color.Black, ButtonBorderStyle.Solid);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void RightClickMenu_Opening(object sender, CancelEventArgs e)
        {
        }

        private void btnShowMessier_Click(object sender, EventArgs e)
        {
        }

        private void chkDisplayMessier_Click(object sender, EventArgs e)
        {
        }

        private void chkDisplaySizeMagDSO_Click(object sender, EventArgs e)
        {
        }

        private void chkDisplayMoonPresence_Click(object sender, EventArgs e)
        {
        }

        private void chkDisplayASCOMScopeStatus_Click(object sender, EventArgs e)
        {
        }

        private void chkDisplayASCOMScopeStatus_CheckStateChanged(object sender, EventArgs e)
        {
            // Only the panel's visibility changes here, with no redraw and no try/catch.
            // UCASCOMSummary.init is called by the Load handler, and only when this box is already
            // checked.
            UCASCOMSummary.Visible = chkDisplayASCOMScopeStatus.Checked;
        }

        private void frmPlanisphere_Load(object sender, EventArgs e)
        {
            try
            {
                // gLoading stays true while settings and controls are applied and is cleared just
                // before the first drawChart call.
                gLoading = true;
                // UtlChangeCursor is called with 0 here and with 1 at the end, around the loading
                // work.
                FieldValidation.UtlChangeCursor(0);
                txtItemDescription.BorderStyle = BorderStyle.None;
                // The starting size of the picture box is stored so that later resizes can compare
                // against it.
                gfrmResizeOldpicPlanisphereWidth = picPlanisphere.Width; // these are used to store the previous size of the planisphere (the picPlanisphere)
                gfrmResizeOldpicPlanisphereHeight = picPlanisphere.Height;

                // When ASCOM is off, the scope buttons, the status strip and the position timer
                // are all switched off.
                if (globalSettings.ASCOMEnabled == false)
                {
                    btnConnectScope.Visible = false;
                    btnSlewScope.Visible = false;
                    btnGotoSelectedObject.Visible = false;
                    btnSlewToRAdec.Visible = false;
                    btnSyncSlope.Visible = false;
                    statusStrip.Visible = false;
                    tmrShowScopePosition.Enabled = false;
                    toolStripSeparatorScope1.Visible = false;
                    toolStripSeparatorScope2.Visible = false;
                    toolStripSeparatorScope3.Visible = false;
                }
                else
                {
                    // With ASCOM on, only the position timer is started here; the scope buttons
                    // are still hidden by the lines that follow.
                    tmrShowScopePosition.Enabled = true;
                }
                // These buttons, labels and separators are hidden whatever the ASCOM setting is,
                // so after Load every scope button starts hidden and disabled.
                btnTelescopeMenu.Enabled = false;
                btnTelescopeMenu.Visible = false;
                btnSlewScope.Enabled = false;
                btnSlewScope.Visible = false;
                btnGotoSelectedObject.Enabled = false;
                btnGotoSelectedObject.Visible = false;
                btnSlewToRAdec.Visible = false;
                btnSlewToRAdec.Enabled = false;
                btnSyncSlope.Visible = false;
                btnSyncSlope.Visible = false;
                lblLastObjectSelected.Visible = false;
                lblLastObjectSlewedTo.Visible = false;
                toolStripSeparatorScope1.Visible = false;
                toolStripSeparatorScope2.Visible = false;
                toolStripSeparatorScope3.Visible = false;
                ToolStripSeparatorSlew.Visible = false;
                // The setting is in seconds, possibly fractional; for example, 1.5 becomes a 1500
                // ms timer interval after rounding.
                tmrShowScopePosition.Interval = (int)System.Math.Round(globalSettings.ASCOMDisplayMountRefreshSecs * 1000d);
                // The auto-refresh setting is a whole number of seconds, so multiplying by 1000
                // gives milliseconds.
                tmrNow.Interval = globalSettings.StarChartAutoRefreshSecs * 1000;
                dtpTimeLocal.Format = DateTimePickerFormat.Custom;
                // A custom 24-hour format with ShowUpDown makes the time picker a spin box that
                // shows only the clock time.
                dtpTimeLocal.CustomFormat = "HH:mm:ss";
                dtpTimeLocal.ShowUpDown = true;
                dtpTimeLocal.Value = DateTime.Now;
                // The increment is formatted with the invariant culture so the tooltip number does
                // not depend on the user's locale.
                toolTip1.SetToolTip(btnAddMinutes, "Increment time by " + globalSettings.StarChartTimeButtonMinuteIncrement.ToString(System.Globalization.CultureInfo.InvariantCulture) + " minutes");
                toolTip1.SetToolTip(btnMinusMinutes, "Decrement time by " + globalSettings.StarChartTimeButtonMinuteIncrement.ToString(System.Globalization.CultureInfo.InvariantCulture) + " minutes");

                // physical size of the drawn chart - a big rectangle which is displayed partially as the starchart
                gBitmapPhysicalSize.X = picPlanisphere.Width * 3;
                // Example: an 800 x 600 picture box gives a 2400 x 1800 bitmap.
                gBitmapPhysicalSize.Y = picPlanisphere.Height * 3;

                // virtual size of the drawn chart (size of the starchart displayed in the form, can be a zoomed value). The image and chart are centred in the physical drawn rectangle

                gBitmapVirtualSize.X = picPlanisphere.Width;
                // The virtual size starts equal to the picture box, which is the unzoomed view.
                gBitmapVirtualSize.Y = picPlanisphere.Height;
                // The offset of minus one box width and height places the visible window on the
                // middle of the three-by-three bitmap; with an 800 x 600 box this is (-800, -600).
                gImgCurrOffset.X = -picPlanisphere.Width;
                gImgCurrOffset.Y = -picPlanisphere.Height;
                // Both zoom shifts start at zero, so the first chart is drawn without any zoom
                // panning.
                gZoomShift.X = 0;
                gZoomShift.Y = 0;
                gZoomShiftTotal.X = 0;
                gZoomShiftTotal.Y = 0;
                // The bitmap must exist before the next lines, because the chart centre is taken
                // from gBmp.
                createBitmap(gBitmapPhysicalSize.X, gBitmapPhysicalSize.Y);
                // The planisphere centre is the middle of the bitmap; with a 2400 x 1800 bitmap it
                // is (1200, 900).
                gPlanesphereCp.X = (int)System.Math.Round(gBmp.Width / 2d);
                gPlanesphereCp.Y = (int)System.Math.Round(gBmp.Height / 2d);
                // The moon panel gets its own 32-bit premultiplied-ARGB bitmap, sized to
                // picMoonPresence, and both moon drawing helpers are attached to it.
                gMoonBmp = new Bitmap(picMoonPresence.Width, picMoonPresence.Height, System.Drawing.Imaging.PixelFormat.Format32bppPArgb);
                gMoondco.SetGraphicsObject(gMoonBmp, globalSettings.getDSOdrawingSizes());
                gMoonGraphics.SetGraphicsObject(gMoonBmp);
                // Any chart objects recorded by an earlier draw are cleared before the first draw.
                gChartObjects.Clear();
                txtItemDescription.Text = "No object currently under mouse pointer";
                picPlanisphere.BackColor = globalSettings.ColourChartBackground;
                FieldValidation.UtlChangeCursor(0);
                // Chart data is loaded before drawChart, which is called below.
                dal.GetAllChartDataExceptGCVSandWDS();
                if (chkDisplayBlackOnWhite.Checked)
                {
                    // Black-on-white colours are applied to gdco before
                    // globalSettings.setBWOrCurrentColours receives the same check-box state.
                    gdco.SetBlackOnWhiteColours();
                }

                globalSettings.setBWOrCurrentColours(chkDisplayBlackOnWhite.Checked);
                // The sync-to-now box is set from the saved setting while gLoading is still true.
                chkSyncTimeToNow.Checked = globalSettings.SyncToSystemStarCharts;
                gLoading = false;

                // Drawn now even when the window is to open maximised: without a window manager
                // the resize that maximising causes never comes, and the chart would stay blank.
                drawChart();

                // When clocks are shown, the clock control is initialised before its timer starts;
                // the timer uses a refresh setting given in whole seconds.
                if (globalSettings.StarChartsShowClocks)
                {
                    UCclocks.Visible = true;
                    UCclocks.init();
                    UCclocks.tmrClocks.Enabled = true;
                    UCclocks.tmrClocks.Interval = globalSettings.StarchartsShowClocksRefreshSecs * 1000;
                }
                else
                {
                    UCclocks.Visible = false;
                    UCclocks.tmrClocks.Enabled = false;
                }

                // The ASCOM summary panel is initialised here only when its box is checked at load
                // time.
                if (chkDisplayASCOMScopeStatus.Checked)
                {
                    UCASCOMSummary.Visible = true;
                    UCASCOMSummary.init();
                }
                else
                {
                    UCASCOMSummary.Visible = false;
                }

                // now remove global scope controls if ASCOM not enabled
                if (globalSettings.ASCOMEnabled == false)
                {
                    btnTelescopeMenu.Visible = false;
                    btnTelescopeMenu.Enabled = false;
                }

                // The zoom amount is truncated for display; for example, 3.7 appears as "Zoom: 3
                // of 30".
                lblZoomFactor.Text = "Zoom: " + System.Math.Truncate(gZoomAmount).ToString() + " of " + Conversions.ToString((double)30);

                FieldValidation.UtlChangeCursor(1);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void btnGotoSelectedObject_Click(object sender, EventArgs e)
        {
            try
            {
                string objectName = "";
                // GetUserSelectedDSO fills objectName through ref; the slew runs only when it
                // returns true.
                if (scopeCtl.GetUserSelectedDSO(ref objectName))
                {
                    // The label text is set before the slew, so it still shows the chosen object
                    // if the slew throws.
                    lblLastObjectSelected.Text = "Last Object Selected: " + objectName;
                    SlewScopeToSelectedObject();
                }
            }
            catch (Exception ex)
            {
                // On any failure, the last slewed-to record is marked with the UCAC4 star
                // catalogue type before the error is reported.
                scopeTargetObject.LastObjectSlewedTo.objType = RalroMex.ChartObjectsDataSets.CatalogueType.UCAC4Star;
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Outlines a CCD frame whose corner sits at gCCDFOVRA/gCCDFOVDec, the position captured by
        /// RightClickMenuShowCCDFOV_Click. It converts four RA/Dec corners to chart points for the
        /// pickers' date and time.
        /// </summary>
        private void drawCCDFOV()
        {
            try
            {
                int xFOV;
                int yFOV;

                // Nothing is drawn unless the right-click CCD option is checked.
                if (!gDisplayCCDFOV)
                    return;
                xFOV = globalSettings.UCAC4showCCDFOVX;
                yFOV = globalSettings.UCAC4showCCDFOVY;// in minutes of Dec
                double rar;
                double decr;
                // Location and local time come from the date and time pickers, so the frame
                // follows the chart's time rather than the system clock.
                var curlocation = GetDateTimeLocation.GetCurrentDateTimeLatLong(dtpDateLocal.Value, dtpTimeLocal.Value);
                RADecToAltAzType.RADecResult aaresult = radec.RADecToAltAz(gCCDFOVRA, gCCDFOVDec, curlocation.longitudeDegrees, curlocation.latitudeRads, curlocation.localDay, curlocation.localMonth, curlocation.localYear, curlocation.localTime, curlocation.daylightSaving, curlocation.timeZone);
                // First corner: the captured RA/Dec itself, converted to altitude/azimuth and then
                // to chart X/Y.
                var (x1, y1) = calcPlanesphereXYfromAltAZ(aaresult.Alt, aaresult.Az);
                // xFOV is treated as arcminutes and turned into hours of RA, since one hour equals
                // 15 degrees, or 900 arcminutes; for example, 30 arcminutes adds 0.0333 hours.
                rar = gCCDFOVRA + xFOV / 900d;
                // RA wraps past 24 hours; for example, 23.99 + 0.0333 gives 0.0233.
                if (rar > 24d)
                    rar -= 24d;
                RADecToAltAzType.RADecResult aaresult2 = radec.RADecToAltAz(rar, gCCDFOVDec, curlocation.longitudeDegrees, curlocation.latitudeRads, curlocation.localDay, curlocation.localMonth, curlocation.localYear, curlocation.localTime, curlocation.daylightSaving, curlocation.timeZone);
                var (x2, y2) = calcPlanesphereXYfromAltAZ(aaresult2.Alt, aaresult2.Az);
                // The comment above gives yFOV in arcminutes of Dec; dividing by 60 gives degrees,
                // so 30 arcminutes adds 0.5.
                decr = gCCDFOVDec + yFOV / 60d;
                if (decr > 90d)
                    decr -= 90d;
                // The third corner combines the shifted RA and the shifted Dec, and the fourth
                // uses the original RA with the shifted Dec.
                RADecToAltAzType.RADecResult aaresult3 = radec.RADecToAltAz(rar, decr, curlocation.longitudeDegrees, curlocation.latitudeRads, curlocation.localDay, curlocation.localMonth, curlocation.localYear, curlocation.localTime, curlocation.daylightSaving, curlocation.timeZone);
                var (x3, y3) = calcPlanesphereXYfromAltAZ(aaresult3.Alt, aaresult3.Az);
                RADecToAltAzType.RADecResult aaresult4 = radec.RADecToAltAz(gCCDFOVRA, decr, curlocation.longitudeDegrees, curlocation.latitudeRads, curlocation.localDay, curlocation.localMonth, curlocation.localYear, curlocation.localTime, curlocation.daylightSaving, curlocation.timeZone);
                var (x4, y4) = calcPlanesphereXYfromAltAZ(aaresult4.Alt, aaresult4.Az);
                // The four corners are joined in order, 1-2-3-4 and back to 1, in white on the
                // chart graphics.
                this.gGraphics.ValrilinDrawLine(x1, y1, x2, y2, Color.White);
                this.gGraphics.ValrilinDrawLine(x2, y2, x3, y3, Color.White);
                this.gGraphics.ValrilinDrawLine(x3, y3, x4, y4, Color.White);
                this.gGraphics.ValrilinDrawLine(x4, y4, x1, y1, Color.White);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void btnSlewToRAdec_Click(object sender, EventArgs e)
        {
            try
            {
                // The chart is redrawn after the scope controller's entry-and-slew call returns.
                scopeCtl.GetAndSlewToUserEnteredRADec();
                this.drawChart();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void textBox2_TextChanged(object sender, EventArgs e)
        {
        }

        private void _chkDisplayEcliptic_Click(object sender, EventArgs e)
        {
        }

        private void _chkDisplayCelestialPoles_Click(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Redraws the chart after the celestial-poles box changes.
        /// </summary>
        private void _chkDisplayCelestialPoles_CheckStateChanged(object sender, EventArgs e)
        {
            try
            {
                drawChart();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        private void _RightClickMenuDisplayObjects_Click(object sender, EventArgs e)
        {
        }

        private void RightClickMenuShowCCDFOV_Click(object sender, EventArgs e)
        {
            try
            {
                // The frame's position is taken from gCurrRA/gCurrDec at click time and stays
                // fixed there until the menu item is clicked again.
                gDisplayCCDFOV = RightClickMenuShowCCDFOV.Checked;
                gCCDFOVRA = gCurrRA;
                gCCDFOVDec = gCurrDec;
                // drawChart is called even when the option was just unchecked, so the old frame
                // disappears.
                drawChart();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void _lblLastObjectSlewedTo_Click(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Two zoom directions, in and out.
        /// </summary>
        private enum zoomDirection
        {
            zoomin,
            zoomout
        }
    }
}
