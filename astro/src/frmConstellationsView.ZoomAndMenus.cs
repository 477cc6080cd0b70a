/*
 * Handles zooming, painting, display-option toggles and right-click actions for the constellation
 * chart. A zoom arrives with gZoomAmount already holding the new factor and pOrigZoomAmount the
 * old one. calculateZoomImageOffset turns the pointer position into RA/Dec at the old scale, turns
 * that back into pixels at the new scale, and moves gImgCurrOffset so the same sky point stays
 * under the pointer. zoom then resizes the virtual bitmap and redraws, and picConstVis_Paint blits
 * gbmp at gImgCurrOffset. Menu and toolbar handlers change checked states, copy menu states onto
 * the toolbar buttons, and call drawChart. Exceptions go to AwbMsg.MsgFatal with the method name.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using astro.My;
using RalroMex;
using EvroRio;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace astro
{
    public partial class frmConstellationsView : Form
    {

        /// <summary>
    /// Zoom or Unzoom.
    /// </summary>
        private void zoom(zoomDirection pDirection, int pMousePosX, int pMousePosY, double pOrigZoomAmount)
        {
            try
            {
                // Zooming out is refused once the virtual bitmap is under 100 pixels wide or high,
                // e.g. 90×600 stops any further zoom out. Zooming in is never blocked here. The &
                // and | are non-short-circuit, but every operand is a plain bool, so the result is
                // the same as with && and ||.
                if (pDirection == zoomDirection.zoomout & (gBitmapVirtualSize.X < 100 | gBitmapVirtualSize.Y < 100))
                    return;
                // This must run before gBitmapVirtualSize is updated. It reads the current
                // gImgCurrOffset and needs both the old factor (the argument) and the new one
                // (gZoomAmount) to find how far the image must shift.
                calculateZoomImageOffset(pDirection, pMousePosX, pMousePosY, pOrigZoomAmount);
                // The virtual bitmap is the control's size scaled by the zoom factor. For example,
                // an 800×600 control at gZoomAmount 1.5 gives 1200×900.
                gBitmapVirtualSize.X = (int)Math.Round(picConstVis.Width * gZoomAmount);
                gBitmapVirtualSize.Y = (int)Math.Round(picConstVis.Height * gZoomAmount);
                txtItemDescription.Text = "No object currently under mouse pointer";
                picConstVis.BackColor = globalSettings.ColourChartBackground;
                // The backing bitmap is recreated at the same scaled size that drawChart is given
                // below.
                createBitmap((int)Math.Round(picConstVis.Width * gZoomAmount), (int)Math.Round(picConstVis.Height * gZoomAmount));
                // The shift just computed into gImgCurrOffset is folded into the running
                // gEndOfDragOffset. gImgCurrOffset is then zeroed after the redraw, so the paint
                // handler draws the new bitmap at the control's origin.
                gEndOfDragOffset.X = gEndOfDragOffset.X + gImgCurrOffset.X;
                gEndOfDragOffset.Y = gEndOfDragOffset.Y + gImgCurrOffset.Y;
                drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, false);
                gImgCurrOffset.X = 0;
                gImgCurrOffset.Y = 0;
            }
            catch (Exception ex)
            {
                // The exception's message and this method's name are passed on. Fields changed
                // before the failure keep their new values.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Converts one screen point through sky coordinates at two zoom levels to find the pixel
        /// shift that keeps that point fixed under the pointer. It writes gZoomShift,
        /// gZoomShiftTotal and gImgCurrOffset. It temporarily overwrites the grid parameters in
        /// gCurrConst.
        /// </summary>
        private void calculateZoomImageOffset(zoomDirection pDirection, int pBeforeZoomMousePosX, int pBeforeZoomMousePosY, double pOrigZoomAmount)
        {
            try
            {
                // When the X argument equals globalConsts.gCalledFromResize, the whole calculation
                // is skipped. The offset and shift totals then stay as they were, so a
                // resize-driven redraw does not move the image.
                if (pBeforeZoomMousePosX != globalConsts.gCalledFromResize)
                {
                    // The pointer position is in control coordinates, but the bitmap may be drawn
                    // shifted by gImgCurrOffset. The shift is removed to get the bitmap pixel
                    // under the pointer. Both branches amount to mouse minus offset, e.g. mouse
                    // 200 with offset -40 gives 240, and with offset 30 gives 170.
                    int NewXmouse = pBeforeZoomMousePosX;
                    int NewYmouse = pBeforeZoomMousePosY;
                    double dbl_RA = 0, dbl_Dec = 0;
                    var savConst = gCurrConst;

                    // We need to reverse the image shift, to be able to properly calculate mouse offset.
                    // Only when image was dragged, we need to reset the delta.
                    if (gImgCurrOffset.X < 0)
                        NewXmouse += Math.Abs(gImgCurrOffset.X);
                    else
                        NewXmouse -= gImgCurrOffset.X;
                    // The same correction for the vertical axis.
                    if (gImgCurrOffset.Y < 0)
                        NewYmouse += Math.Abs(gImgCurrOffset.Y);
                    else
                        NewYmouse -= gImgCurrOffset.Y;

                    // Here we're converting Mouse position to RA/Dec based on current Zoom parameters.

                    int tempOldZoomImgSizeY = (int)Math.Round(picConstVis.Height * pOrigZoomAmount);
                    // Grid parameters are rebuilt in gCurrConst for the old zoom's image size, so
                    // the pixel-to-sky conversion uses the scale the user was actually looking at.
                    int tempOldZoomImgSizeX = (int)Math.Round(picConstVis.Width * pOrigZoomAmount);
                    // Polar charts need an extra parameter pass on top of the general grid
                    // calculation, both here and at the new size below.
                    calcConstGridParameters(tempOldZoomImgSizeX, tempOldZoomImgSizeY, ref gCurrConst);
                    if (gCurrConst.drawShape == "POLAR")
                        plr.calcPolarConstGridParameters(tempOldZoomImgSizeX, tempOldZoomImgSizeY, ref gCurrConst);
                    // The corrected bitmap pixel becomes RA/Dec under the old-zoom grid; this sky
                    // point is what must stay under the pointer.
                    calcRAandDecFromXY(NewXmouse, NewYmouse, ref dbl_RA, ref dbl_Dec, gCurrConst, tempOldZoomImgSizeX, tempOldZoomImgSizeY);

                    // Now start the calculation of the RA and Dec to XY screen pixel based on the purposed Zoom In.
                    int intX = 0, intY = 0;

                    // The grid is now rebuilt for the new zoom's image size, so the same RA/Dec
                    // can be projected back to pixels at the new scale.
                    int tempNewZoomImgSizeY = (int)Math.Round(picConstVis.Height * gZoomAmount);
                    int tempNewZoomImgSizeX = (int)Math.Round(picConstVis.Width * gZoomAmount);
                    calcConstGridParameters(tempNewZoomImgSizeX, tempNewZoomImgSizeY, ref gCurrConst);
                    if (gCurrConst.drawShape == "POLAR")
                        plr.calcPolarConstGridParameters(tempNewZoomImgSizeX, tempNewZoomImgSizeY, ref gCurrConst);
                    // Unlike calcRAandDecFromXY, this call takes the image height before the
                    // width, so the two size arguments must stay in this order.
                    calcXYfromRADec(dbl_RA, dbl_Dec, ref intX, ref intY, tempNewZoomImgSizeY, tempNewZoomImgSizeX, gCurrConst);
                    // ... and now reverse the calculation to find shift of x and y pixels after Zoom was applied.
                    gCurrConst = savConst;
                    // gCurrConst has just been put back from the value saved before the grid
                    // recalculations. The shift is where the sky point lands after zooming minus
                    // where it was before. For example, pixel 240 moving to 300 gives a shift of
                    // 60.
                    gZoomShift.X = intX - NewXmouse;
                    gZoomShift.Y = intY - NewYmouse;
                    // A running total of all zoom shifts is kept alongside the single-step shift;
                    // nothing in this method reads it back.
                    gZoomShiftTotal.X = gZoomShiftTotal.X + gZoomShift.X;
                    gZoomShiftTotal.Y = gZoomShiftTotal.Y + gZoomShift.Y;

                    // We need to shift the image now right on top of pointer.
                    gImgCurrOffset.X = gImgCurrOffset.X - gZoomShift.X;
                    gImgCurrOffset.Y = gImgCurrOffset.Y - gZoomShift.Y;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Only copies the prebuilt bitmap onto the control at the current offset. A negative
        /// offset makes a bitmap larger than the control show its lower or right part. All chart
        /// drawing happens in drawChart, not here.
        /// </summary>
        private void picConstVis_Paint(object sender, PaintEventArgs e)
        {
            try
            {
                // Note: Never use PaintEventArgs.Graphics on own Graphics objects.
                e.Graphics.DrawImage(gbmp, gImgCurrOffset.X, gImgCurrOffset.Y);

                // Note: Never dispose a Graphics object that was created by the PaintEventArgs.GetObject method.
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Despite its name, this handler raises the number in txtDisplayStarsToMag by one, up to a
        /// ceiling of 10; at 10 nothing changes and no redraw happens. Text that is not an integer
        /// makes Convert.ToInt32 throw, which the catch below reports.
        /// </summary>
        private void cmdStarsMagDecrement_Click(object sender, EventArgs e)
        {
            try
            {
                int intTemp = Convert.ToInt32(txtDisplayStarsToMag.Text);
                if (intTemp < 10)
                {
                    intTemp = intTemp + 1;
                    txtDisplayStarsToMag.Text = intTemp.ToString(CultureInfo.InvariantCulture);
                    drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, false);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Lowers the star magnitude limit by one. It stops at -1: a value of 0 becomes -1, and -1
        /// stays as it is.
        /// </summary>
        private void cmdStarsMagIncrement_Click(object sender, EventArgs e)
        {
            try
            {
                int intTemp = Convert.ToInt32(txtDisplayStarsToMag.Text);
                if (intTemp > -1)
                {
                    intTemp = intTemp - 1;
                    txtDisplayStarsToMag.Text = intTemp.ToString(CultureInfo.InvariantCulture);
                    drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, false);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Raises the star-name magnitude limit by one, with a ceiling of 9, one lower than the
        /// star limit's ceiling.
        /// </summary>
        private void cmdStarNamesMagDecrement_Click(object sender, EventArgs e)
        {
            try
            {
                int intTemp = Convert.ToInt32(txtDisplayStarNamesToMag.Text);
                if (intTemp < 9)
                {
                    intTemp = intTemp + 1;
                    txtDisplayStarNamesToMag.Text = intTemp.ToString(CultureInfo.InvariantCulture);
                    drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, false);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Lowers the star-name magnitude limit by one, with -1 as the floor, as for the star
        /// limit.
        /// </summary>
        private void cmdStarNamesMagIncrement_Click(object sender, EventArgs e)
        {
            try
            {
                int intTemp = Convert.ToInt32(txtDisplayStarNamesToMag.Text);
                if (intTemp > -1)
                {
                    intTemp = intTemp - 1;
                    txtDisplayStarNamesToMag.Text = intTemp.ToString(CultureInfo.InvariantCulture);
                    drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, false);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the preferences dialog modally on tab index 6. The chart is redrawn after it
        /// closes, so changed settings show at once.
        /// </summary>
        private void NGCToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                using (var myForm = new frmPreferences())
                {
                    myForm.tabPreferences.SelectedIndex = 6;
                    myForm.ShowDialog();
                    drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, false);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens preferences on tab index 8. Unlike the handler above, it does not redraw the chart
        /// after the dialog closes.
        /// </summary>
        private void UCAC4StarsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                using (var myForm = new frmPreferences())
                {
                    myForm.tabPreferences.SelectedIndex = 8;
                    myForm.ShowDialog();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void ZoomToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                ResetZoom();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Returns the view to zoom factor 1 with no drag or zoom offsets, and the virtual bitmap
        /// the size of the control. It then redraws. Display options are left as they are, and
        /// gZoomShiftTotal is not reset here.
        /// </summary>
        private void ResetZoom()
        {
            try
            {
                gZoomAmount = 1d;
                gImgMouseLeftClickOffset.X = 0;
                gImgMouseLeftClickOffset.Y = 0;
                gImgCurrOffset.X = 0;
                gImgCurrOffset.Y = 0;
                gLeftMousePressed = false;
                gEndOfDragOffset.X = 0;
                gEndOfDragOffset.Y = 0;
                gBitmapVirtualSize.X = picConstVis.Width;
                gBitmapVirtualSize.Y = picConstVis.Height;
                txtItemDescription.Text = "No object currently under mouse pointer";
                picConstVis.BackColor = globalSettings.ColourChartBackground;
                drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, false);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// ResetZoom already redraws once, but SetStartupOptions only changes control states. The
        /// second drawChart is what makes the restored options visible, so it must stay after
        /// SetStartupOptions.
        /// </summary>
        private void ToStartupToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                ResetZoom();
                SetStartupOptions();
                drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, false);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Sets the default display state on both the toolbar buttons and the menu items. Each pair
        /// is set separately, so a new option needs both sides added here. It does not redraw;
        /// callers do that.
        /// </summary>
        private void SetStartupOptions()
        {
            try
            {
                // The defaults are magnitude limits of 5 for stars and 3 for star names. The
                // stars, star names, constellation shapes and borders, Messier and Caldwell
                // options are on, and every other option is off.
                txtDisplayStarsToMag.Text = "5";
                txtDisplayStarNamesToMag.Text = "3";
                showStars.Checked = true;
                showStarNames.Checked = true;
                showGCVSvariableStars.Checked = false;
                showBestDoubleStars.Checked = false;
                showSkyScanAlignmentStars.Checked = false;
                showConstShapes.Checked = true;
                showConstBorders.Checked = true;
                showRAandDecGrid.Checked = false;
                btnShowMessier.Checked = true;
                btnShowCaldwell.Checked = true;
                btnShowHerscell400.Checked = false;
                btnShowNGC.Checked = false;
                btnShowNGCBest.Checked = false;
                btnShowMyObjects.Checked = false;
                btnBlackOnWhite.Checked = false;
                menuDisplayStars.Checked = true;
                menuDisplayStarNames.Checked = true;
                menuDisplayGCVSVariableStars.Checked = false;
                menuDisplayDoubleStars.Checked = false;
                menuDisplaySkyscanAlignStars.Checked = false;
                menuDisplayConstShape.Checked = true;
                menuDisplayConstBorder.Checked = true;
                menuDisplayRADecGrid.Checked = false;
                menuDisplayMessier.Checked = true;
                menuDisplayCaldwell.Checked = true;
                menuDisplayNGC.Checked = false;
                menuDisplayNGCBest.Checked = false;
                menuDisplayQuasars.Checked = false;
                menuDisplayMyObjects.Checked = false;
                menuDisplayG2VStars.Checked = false;
                // The drag offset is cleared again here, so callers that skip ResetZoom still get
                // an undragged view.
                gEndOfDragOffset.X = 0;
                gEndOfDragOffset.Y = 0;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void ClearEverythingToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                ClearAllDisplayOptions();
                drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, false);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Unchecks every display option on the toolbar and in the menus. The two magnitude fields
        /// are reset to 5 and 3 rather than cleared. Zoom and drag state are not touched, and the
        /// caller redraws.
        /// </summary>
        private void ClearAllDisplayOptions()
        {
            try
            {
                txtDisplayStarsToMag.Text = "5";
                txtDisplayStarNamesToMag.Text = "3";
                showStars.Checked = false;
                showStarNames.Checked = false;
                showGCVSvariableStars.Checked = false;
                showBestDoubleStars.Checked = false;
                showSkyScanAlignmentStars.Checked = false;
                showConstShapes.Checked = false;
                showConstBorders.Checked = false;
                showRAandDecGrid.Checked = false;
                btnShowMessier.Checked = false;
                btnShowCaldwell.Checked = false;
                btnShowHerscell400.Checked = false;
                btnShowNGC.Checked = false;
                btnShowNGCBest.Checked = false;
                btnShowMyObjects.Checked = false;
                btnBlackOnWhite.Checked = false;
                menuDisplayStars.Checked = false;
                menuDisplayStarNames.Checked = false;
                menuDisplayGCVSVariableStars.Checked = false;
                menuDisplayDoubleStars.Checked = false;
                menuDisplayG2VStars.Checked = false;
                menuDisplaySkyscanAlignStars.Checked = false;
                menuDisplayConstBorder.Checked = false;
                menuDisplayConstShape.Checked = false;
                menuDisplayRADecGrid.Checked = false;
                menuDisplayMessier.Checked = false;
                menuDisplayCaldwell.Checked = false;
                menuDisplayNGC.Checked = false;
                menuDisplayNGCBest.Checked = false;
                menuDisplayMyObjects.Checked = false;
                menuDisplayQuasars.Checked = false;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void ConstellationNamesToolStripMenuItem_Click(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Shared click handler for the display menu items; the clicked item is identified by its
        /// Name. A sender that is not a ToolStripItem throws on the cast and lands in the outer
        /// catch.
        /// </summary>
        private void menuDisplay_Click(object sender, EventArgs e)
        {
            try
            {
                Cursor.Current = Cursors.WaitCursor;
                // When GCVS loading is deferred by the settings, clicking the GCVS menu item loads
                // the WDS/GCVS chart data before syncing and redrawing. This happens on any click
                // of that item, whether it checks or unchecks it.
                if (((ToolStripItem)sender).Name == "menuDisplayGCVSVariableStars")
                    if (globalSettings.StarsDelayGCVSloading)
                        dal.GetWDSandGCVSChartData();
                // The inner try keeps sync and redraw errors apart from data-loading errors. Each
                // path, normal or failing, puts the cursor back to the default.
                try
                {
                    syncDisplayMenus();
                }
                catch (Exception ex)
                {
                    Cursor.Current = Cursors.Default;
                    AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
                }

                Cursor.Current = Cursors.Default;
            }
            catch (Exception ex)
            {
                Cursor.Current = Cursors.Default;
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The menu items are the source here: their checked states are copied onto the matching
        /// toolbar buttons, then the chart is redrawn. The Quasar and G2V menu items have no
        /// toolbar counterpart in this list and are not copied.
        /// </summary>
        private void syncDisplayMenus()
        {
            try
            {
                showStars.Checked = menuDisplayStars.Checked;
                showStarNames.Checked = menuDisplayStarNames.Checked;
                showGCVSvariableStars.Checked = menuDisplayGCVSVariableStars.Checked;
                showBestDoubleStars.Checked = menuDisplayDoubleStars.Checked;
                showSkyScanAlignmentStars.Checked = menuDisplaySkyscanAlignStars.Checked;
                showConstShapes.Checked = menuDisplayConstShape.Checked;
                showConstBorders.Checked = menuDisplayConstBorder.Checked;
                showRAandDecGrid.Checked = menuDisplayRADecGrid.Checked;
                btnShowMessier.Checked = menuDisplayMessier.Checked;
                btnShowCaldwell.Checked = menuDisplayCaldwell.Checked;
                btnShowNGC.Checked = menuDisplayNGC.Checked;
                btnShowNGCBest.Checked = menuDisplayNGCBest.Checked;
                btnShowMyObjects.Checked = menuDisplayMyObjects.Checked;
                drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, false);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Shows the G2V star dialog modally and redraws the chart once it closes.
        /// </summary>
        private void G2VStarsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                using (var myForm = new frmG2Stars())
                {
                    myForm.ShowDialog();
                    drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, false);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// noObject means the pointer is over empty sky and not over an object. In that case no
        /// details are shown, and the last selected object is cleared instead.
        /// </summary>
        private void RightClickMenuCurrObjectDetails_Click(object sender, EventArgs e)
        {
            // catch multiple shortcuts (Point in empty area between object)
            if (currentDSOobject.chartCatalogueType != ChartObjectsDataSets.CatalogueType.noObject)
            {
                FieldValidation.UtlChangeCursor(0);
                Image temp_image = null;
                bool show_image = false;
                string temp_title = "";
                // Picks a popup title and, for some catalogues, an image from objectImages by the
                // object's nbr. Only types that set show_image to true keep the image they
                // fetched.
                switch (currentDSOobject.chartCatalogueType)
                {
                    case ChartObjectsDataSets.CatalogueType.Caldwell:
                        {
                            temp_image = objectImages.getImage(currentDSOobject.nbr, objectImages.imageType.caldwell);
                            temp_title = "Caldwell " + currentDSOobject.nbr;
                            show_image = true;
                            break;
                        }

                    case ChartObjectsDataSets.CatalogueType.Messier:
                        {
                            temp_image = objectImages.getImage(currentDSOobject.nbr, objectImages.imageType.messier);
                            temp_title = "Messier " + currentDSOobject.nbr;
                            show_image = true;
                            break;
                        }

                    // For NGC2021 objects an NGC-type image is always fetched. IC objects ("IC"
                    // title, NGCorIC not "N") set show_image to false, so they end up with the
                    // placeholder image.
                    case ChartObjectsDataSets.CatalogueType.NGC2021:
                        {
                            temp_image = objectImages.getImage(currentDSOobject.nbr, objectImages.imageType.ngc);
                            if (currentDSOobject.NGCorIC == "N")
                            {
                                temp_title = "NGC " + currentDSOobject.nbr;
                                show_image = true;
                            }
                            else
                            {
                                temp_title = "IC " + currentDSOobject.nbr;
                                show_image = false;
                            }

                            break;
                        }

                    // For NGCFinest, IC objects use the IC image type and are shown, unlike the
                    // NGC2021 branch above.
                    case ChartObjectsDataSets.CatalogueType.NGCFinest:
                        {
                            temp_image = objectImages.getImage(currentDSOobject.nbr, currentDSOobject.NGCorIC == "N" ? objectImages.imageType.ngc : objectImages.imageType.ic);
                            temp_title = (currentDSOobject.NGCorIC == "N" ? "NGC " : "IC ") + currentDSOobject.nbr;
                            show_image = true;
                            break;
                        }

                    case ChartObjectsDataSets.CatalogueType.Planet:
                        {
                            // The planet's name is upper-cased with the invariant culture before
                            // the image lookup, so the lookup does not depend on the user's
                            // locale.
                            temp_image = objectImages.getImage(currentDSOobject.nbr.ToUpper(CultureInfo.InvariantCulture), objectImages.imageType.planet);
                            temp_title = "Planet " + currentDSOobject.nbr;
                            show_image = true;
                            break;
                        }

                    // This and the following cases only set a title. They get the placeholder
                    // image below.
                    case ChartObjectsDataSets.CatalogueType.diffuseNebula:
                        {
                            temp_title = currentDSOobject.nbr;
                            show_image = false;
                            break;
                        }

                    case ChartObjectsDataSets.CatalogueType.Quasar:
                        {
                            temp_title = "Quasar " + currentDSOobject.nbr;
                            show_image = false;
                            break;
                        }

                    case ChartObjectsDataSets.CatalogueType.G2Vstar:
                        {
                            temp_title = "G2V star HIP " + currentDSOobject.nbr;
                            show_image = false;
                            break;
                        }

                    case ChartObjectsDataSets.CatalogueType.observationListObject:
                        {
                            temp_title = "Observation list";
                            show_image = false;
                            break;
                        }

                    case ChartObjectsDataSets.CatalogueType.comet:
                        {
                            temp_title = currentDSOobject.fullDescription;
                            show_image = false;
                            break;
                        }

                    case ChartObjectsDataSets.CatalogueType.meteorShower:
                        {
                            temp_title = "Meteor Shower";
                            show_image = false;
                            break;
                        }

                    // Variable, double and plain stars use nbr as the title. Any other type not
                    // listed keeps an empty title and the placeholder image.
                    default:
                        {
                            if (currentDSOobject.chartCatalogueType == ChartObjectsDataSets.CatalogueType.GCVSVarStar
                                || currentDSOobject.chartCatalogueType == ChartObjectsDataSets.CatalogueType.DoubleStar
                                || currentDSOobject.chartCatalogueType == ChartObjectsDataSets.CatalogueType.Star)
                            {
                                temp_title = currentDSOobject.nbr;
                                show_image = false;
                            }

                            break;
                        }
                }

                // The placeholder replaces any image fetched earlier when show_image is false, as
                // happens for IC objects under NGC2021.
                if (!show_image)
                    temp_image = My.Resources.Resources.NoImageAvailable;
                string _AstrArray = temp_title;
                // The title doubles as the object name stored in mObjectInfoData and shown in the
                // popup. Both date arguments are the current time.
                mObjectInfoData.copyFromCurrentObject(_AstrArray);
                My.MyProject.Forms.frmItemInfoPopup.displayItems(_AstrArray, mObjectInfoData, temp_image, DateTime.Now, DateTime.Now);
                // The popup is the shared default form instance and is shown modelessly. It is
                // brought to the front before and after Show, so it appears above the chart
                // whether or not it was already open.
                My.MyProject.Forms.frmItemInfoPopup.BringToFront();
                My.MyProject.Forms.frmItemInfoPopup.Show();
                My.MyProject.Forms.frmItemInfoPopup.BringToFront();
                FieldValidation.UtlChangeCursor(1);
            }
            else
            {
                // last object selected to be set to None
                lblLastObjectSelected.Text = "Last Object Selected: None";
                // The telescope target's type is reset to noObject, which marks that there is no
                // object to slew to.
                scopeTargetObject.LastObjectSelected.objType = ChartObjectsDataSets.CatalogueType.noObject;
            }
        }

        /// <summary>
        /// Opens the UCAC4 star view centred on the cursor's current RA/Dec. When an object is
        /// under the pointer, the object's own coordinates are used instead. The values are
        /// narrowed from double to float for the call.
        /// </summary>
        private void RightClickMenuShowUCAC4Stars_Click(object sender, EventArgs e)
        {
            try
            {
                float temp_ra = (float)gCurrRA;
                float temp_dec = (float)gCurrDec;
                if (currentDSOobject.chartCatalogueType != ChartObjectsDataSets.CatalogueType.noObject)
                {
                    temp_ra = (float)currentDSOobject.raDouble;
                    temp_dec = (float)currentDSOobject.decDouble;
                }

                UCAC4Utils.showUCAC4Form(temp_ra, temp_dec, DateAndTime.Now, DateAndTime.Now, false, UCAC4Utils.invokeFrom.starChart);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Same effect as the Zoom menu item: only zoom and offsets are reset, and display options
        /// are kept.
        /// </summary>
        private void RightClickMenuZoomAndRotationClear_Click(object sender, EventArgs e)
        {
            try
            {
                ResetZoom();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Same sequence as the "to startup" menu item: reset zoom, restore default options, then
        /// redraw so the options take effect.
        /// </summary>
        private void RightClickMenuToStartupViewReset_Click(object sender, EventArgs e)
        {
            try
            {
                ResetZoom();
                SetStartupOptions();
                drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, false);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Same as the menu's clear-everything item: all options off, then a redraw.
        /// </summary>
        private void RightClickMenuClearEverything_Click(object sender, EventArgs e)
        {
            try
            {
                ClearAllDisplayOptions();
                drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, false);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// A left click on an object records it as the telescope's last selected object and shows
        /// its name. Clicking empty sky leaves the earlier selection in place, whereas the details
        /// menu item clears it.
        /// </summary>
        private void picConstVis_MouseClick(object sender, MouseEventArgs e)
        {
            try
            {
                if (e.Button == MouseButtons.Left)
                    if (currentDSOobject.chartCatalogueType != ChartObjectsDataSets.CatalogueType.noObject)
                    {
                        string temp_object_name = GetCurrObjectName();
                        scopeTargetObject.LastObjectSelected.copyFromCurrentObject(temp_object_name);
                        lblLastObjectSelected.Text = "Last Object Selected: " + temp_object_name;
                    }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Records the object under the pointer as the target, as a left click does, and then slews
        /// to it. On empty sky nothing happens. This handler has no try/catch, so an exception from
        /// the slew is not reported through AwbMsg.
        /// </summary>
        private void RightClickMenuSlewToCurrObject_Click(object sender, EventArgs e)
        {
            if (currentDSOobject.chartCatalogueType != ChartObjectsDataSets.CatalogueType.noObject)
            {
                string temp_object_name = GetCurrObjectName();
                scopeTargetObject.LastObjectSelected.copyFromCurrentObject(temp_object_name);
                lblLastObjectSelected.Text = "Last Object Selected: " + temp_object_name;
                SlewScopeToSelectedObject();
            }
        }
    }
}
