/*
 * Runs the constellation chart form's grid, printing, telescope and mouse handling. The grid is
 * bound to the constellations DataSet. Entering a row with a new constellation code resets zoom
 * and pan, rebuilds the bitmap and calls drawChart. Later redraws reuse the stored gCurrConst
 * values together with the shared offsets and gBitmapVirtualSize. Printing and preview first
 * capture the picture box into prtFormImage, which pdPrintPage draws as a single page; a timer
 * polls the scope and redraws only when the mount's chart position moves by more than 2 pixels.
 */
using RalroMex;
using EvroRio;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.Linq;
using System.Net.Mail;
using System.Reflection;
using System.Windows.Forms;
using System.Xml.Linq;
using System.Xml.Serialization;
using static RalroMex.ChartObjectsDataSets;
using Application = System.Windows.Forms.Application;
using Color = System.Drawing.Color;
using Control = System.Windows.Forms.Control;
using Keys = System.Windows.Forms.Keys;
using MsgBoxStyle = Microsoft.VisualBasic.MsgBoxStyle;
using Point = System.Drawing.Point;
using Screen = System.Windows.Forms.Screen;
using Size = System.Drawing.Size;
using SolidBrush = System.Drawing.SolidBrush;
using StringFormat = System.Drawing.StringFormat;
using Timer = System.Windows.Forms.Timer;

namespace astro
{
    public partial class frmConstellationsView : System.Windows.Forms.Form
    {
        /// <summary>
        /// Binds the grid to the constellations DataSet and leaves only the name column visible,
        /// sorted A to Z. Hiding a column does not remove it, so dVGConst_RowEnter can still read
        /// the hidden values by cell index.
        /// </summary>
        private void populateConstGrid()
        {
            // Populate the DataGridView with constellation information
            try
            {
                dataGrid.initReadOnlyDataViewGrid(dgvConstellations, true);
                dgvConstellations.AutoGenerateColumns = true;
                // The DataSet is kept in DataSetConstellations as well as being bound to the grid,
                // so the same data stays reachable from the form.
                DataSetConstellations = dal.getConstellationsAsDataSet();
                dgvConstellations.DataSource = DataSetConstellations;       // bind With DataSet
                // The table picked here must contain every column named below; a missing name
                // makes the Columns lookup throw, and the catch reports it through MsgFatal.
                dgvConstellations.DataMember = "object"; // associate specific table

                // Set display properties for columns
                dgvConstellations.Columns["name"].Visible = true;
                dgvConstellations.Columns["name"].HeaderText = "Name";
                dgvConstellations.Columns["ConstCode"].Visible = false;
                dgvConstellations.Columns["span_ra_0hr_yn"].Visible = false;
                dgvConstellations.Columns["ra_mid_point"].Visible = false;
                dgvConstellations.Columns["dec_mid_point"].Visible = false;
                dgvConstellations.Columns["ra_min_boundary"].Visible = false;
                dgvConstellations.Columns["ra_max_boundary"].Visible = false;
                dgvConstellations.Columns["dec_min_boundary"].Visible = false;
                dgvConstellations.Columns["dec_max_boundary"].Visible = false;
                dgvConstellations.Columns["area_sq_degrees"].Visible = false;
                dgvConstellations.Columns["messier_objects"].Visible = false;
                dgvConstellations.Columns["caldwell_objects"].Visible = false;
                dgvConstellations.Columns["first_mag_stars"].Visible = false;

                // The drawChart columns carry the chart bounds and shape that dVGConst_RowEnter
                // passes to drawChart; they stay hidden but must remain in the table.
                dgvConstellations.Columns["drawChartStartDec"].Visible = false;
                dgvConstellations.Columns["drawChartEndDec"].Visible = false;
                dgvConstellations.Columns["drawChartStartRA"].Visible = false;
                dgvConstellations.Columns["drawChartEndRA"].Visible = false;
                dgvConstellations.Columns["drawChartShape"].Visible = false;

                // Sorting by name runs after binding, because the column has to exist before it
                // can be given to Sort.
                dgvConstellations.Sort(dgvConstellations.Columns["name"], ListSortDirection.Ascending);
                dgvConstellations.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells);
                // AutoResizeColumns runs first to size from the displayed cells, and then Fill
                // lets the name column take up whatever width is left.
                dgvConstellations.Columns["name"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                dgvConstellations.Focus();
            }
            catch (Exception ex)
            {
                // Any failure while binding or configuring columns is reported once, with this
                // method's name, and the grid is left as far as it got.
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Reads the entered row's values by fixed cell position and redraws the chart only when
        /// the constellation code changes.
        /// </summary>
        private void dVGConst_RowEnter(object sender, DataGridViewCellEventArgs e)
        {
            string constCode;
            string constName;
            string constSpanRA0hr;
            try
            {
                // Cells 0 to 4 and 13 to 17 are read by position, so these indexes must match the
                // column order of the DataSet table and not the visible order.
                constCode = dgvConstellations.Rows[e.RowIndex].Cells[0].Value.ToString() ?? "";
                constName = dgvConstellations.Rows[e.RowIndex].Cells[1].Value.ToString() ?? "";
                constSpanRA0hr = dgvConstellations.Rows[e.RowIndex].Cells[2].Value.ToString() ?? "";
                var constGridCentreDec = Convert.ToDouble(dgvConstellations.Rows[e.RowIndex].Cells[3].Value);
                var constGridCentreRA = Convert.ToDouble(dgvConstellations.Rows[e.RowIndex].Cells[4].Value);
                // The chart bounds are converted to whole numbers with Convert.ToInt32, which
                // rounds fractional values; the grid centre values in cells 3 and 4 stay doubles.
                var constStartDec = Convert.ToInt32(dgvConstellations.Rows[e.RowIndex].Cells[13].Value);
                var constEndDec = Convert.ToInt32(dgvConstellations.Rows[e.RowIndex].Cells[14].Value);
                var constStartRA = Convert.ToInt32(dgvConstellations.Rows[e.RowIndex].Cells[15].Value);
                var constEndRA = Convert.ToInt32(dgvConstellations.Rows[e.RowIndex].Cells[16].Value);
                var constShape = Convert.ToString(dgvConstellations.Rows[e.RowIndex].Cells[17].Value);
                // An empty span flag is treated as "N", so drawChart always receives a value for
                // the 0h RA span flag.
                if (string.IsNullOrEmpty(constSpanRA0hr))
                    constSpanRA0hr = "N";

                // Re-entering the row of the constellation already drawn, or a row with no code,
                // does nothing; a null stored code is compared as "". The single & evaluates both
                // sides.
                if (!string.IsNullOrEmpty(constCode) & (gCurrConst.code ?? "") != (constCode ?? ""))
                {
                    // New constellation selected, so we update our chart
                    // Changed on Apr 5 2019 - reset Zoom_Amount, FormX and FormY offsets before drawing chart
                    gZoomAmount = 1d;
                    // Zoom and every pan offset go back to zero so the new constellation opens
                    // centred and unzoomed, not shifted by the previous chart's drag state.
                    gImgMouseLeftClickOffset.X = 0;
                    gImgMouseLeftClickOffset.Y = 0;
                    gImgCurrOffset.X = 0;
                    gImgCurrOffset.Y = 0;
                    gLeftMousePressed = false;
                    gEndOfDragOffset.X = 0;
                    gEndOfDragOffset.Y = 0;
                    // The bitmap is rebuilt before drawing at the box size times zoom; with zoom
                    // just reset to 1, an 800 by 600 box gives an 800 by 600 bitmap.
                    createBitmap((int)Math.Round(picConstVis.Width * gZoomAmount), (int)Math.Round(picConstVis.Height * gZoomAmount));
                    // gBitmapVirtualSize is read after createBitmap has run, so the chart is drawn
                    // against the bitmap just created.
                    drawChart(constCode, constName, constSpanRA0hr, constStartDec, constEndDec, constStartRA, constEndRA, constShape, constGridCentreDec, constGridCentreRA, gBitmapVirtualSize.X, gBitmapVirtualSize.Y);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Copies the check state of each toolbar display toggle into the matching Options menu
        /// item, so the menu shows the same choices, and then redraws the current constellation.
        /// </summary>
        private void menuOptions_Click(object sender, EventArgs e)
        {
            try
            {
                menuDisplayStars.Checked = showStars.Checked;
                menuDisplayStarNames.Checked = showStarNames.Checked;
                menuDisplayGCVSVariableStars.Checked = showGCVSvariableStars.Checked;
                menuDisplayDoubleStars.Checked = showBestDoubleStars.Checked;
                menuDisplaySkyscanAlignStars.Checked = showSkyScanAlignmentStars.Checked;
                menuDisplayConstShape.Checked = showConstShapes.Checked;
                menuDisplayConstBorder.Checked = showConstBorders.Checked;
                menuDisplayRADecGrid.Checked = showRAandDecGrid.Checked;
                menuDisplayMessier.Checked = btnShowMessier.Checked;
                menuDisplayCaldwell.Checked = btnShowCaldwell.Checked;
                menuDisplayNGC.Checked = btnShowNGC.Checked;
                menuDisplayNGCBest.Checked = btnShowNGCBest.Checked;
                menuDisplayMyObjects.Checked = btnShowMyObjects.Checked;
                // The redraw uses the values stored in gCurrConst rather than the grid row, so it
                // redraws whatever constellation was last drawn.
                drawChart(gCurrConst.code,gCurrConst.name,gCurrConst.spanRA0HrYN,gCurrConst.startDec,gCurrConst.endDec,gCurrConst.startRA,gCurrConst.endRA,gCurrConst.drawShape,gCurrConst.gridCentreRA,gCurrConst.gridCentreDec,gBitmapVirtualSize.X,gBitmapVirtualSize.Y);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Paints a black frame over the full bounds of a toolbar button.
        /// </summary>
        private void menubutton_Paint(object sender, PaintEventArgs e)
        {
            // This is for the border around the selected buttons
            try
            {
                // The sender must be a ToolStripButton; any other sender makes the cast throw, and
                // the error goes to MsgFatal.
                var thisButton = (ToolStripButton)sender;
                // ControlPaint.DrawBorder draws a one-pixel solid line around the rectangle from
                // 0,0 to the button's width and height.
                ControlPaint.DrawBorder(e.Graphics, new Rectangle(0, 0, thisButton.Width, thisButton.Height), Color.Black, ButtonBorderStyle.Solid);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void scalePageToFitToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                // Only the check mark flips here; pdPrintPage reads it at print time to choose
                // between stretched and natural-size output.
                ScalePageToFitToolStripMenuItem.Checked = !ScalePageToFitToolStripMenuItem.Checked;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void pageSetupToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                // The page setup dialog edits the settings of the shared PrintDocument pd, and
                // pdPrintPage reads the landscape choice back from prtPageSetup.PageSettings.
                prtPageSetup.Document = pd;
                prtPageSetup.ShowDialog();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void printPreviewToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                // The chart is captured before the preview opens, because pdPrintPage draws
                // prtFormImage and not the live picture box.
                prtFormImage = getFormImageForPrinting();
                // Mono's preview leaves its own controller on the document and reuses whatever
                // controller it finds there, so preview and print each start from the standard one.
                pd.PrintController = new StandardPrintController();
                // Preview and print share pd, so page setup choices apply to both.
                prtPreview.Document = pd;
                prtPreview.ShowDialog();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void printToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Prints action  
            try
            {
                // A fresh capture is taken on every print, so the output matches the chart as it
                // looks at this moment.
                prtFormImage = getFormImageForPrinting();
                // Selection and page-range choices are offered in the dialog, but pdPrintPage
                // always produces exactly one page.
                prtDialog.AllowSelection = true;
                prtDialog.AllowSomePages = true;
                // Show the dialog that lets the user choose a printer.
                pd.DocumentName = "VALRILINConstellations";
                // The print dialog writes the chosen printer into pd's settings before pd.Print
                // uses them.
                prtDialog.Document = pd;
                DialogResult result = prtDialog.ShowDialog();
                // Cancelling the dialog prints nothing; the captured image just stays in
                // prtFormImage.
                if (result == DialogResult.OK)
                {
                    // A new StandardPrintController replaces any controller that an earlier
                    // preview may have left on pd.
                    pd.PrintController = new StandardPrintController();
                    pd.Print();  // then print it
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Returns a bitmap of the chart picture box at its current on-screen size, or null after
        /// showing an error if the capture fails.
        /// </summary>
        private Bitmap getFormImageForPrinting()
        {
            // Get form image for printing
            try
            {
                // Control.DrawToBitmap is the framework's own capture. Mono's draws no child
                // controls of a container, so the chart's picture box (whose Paint handler draws
                // the chart bitmap) is captured rather than the whole form.
                var formImage = new Bitmap(picConstVis.Width, picConstVis.Height);
                // DrawToBitmap renders the picture box into the new bitmap at full size, for
                // example a 900 by 700 box gives a 900 by 700 image.
                picConstVis.DrawToBitmap(formImage, new Rectangle(0, 0, picConstVis.Width, picConstVis.Height));
                return formImage;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
                // A null return reaches pdPrintPage through prtFormImage, where drawing it fails
                // and is reported by that method's own handler.
                return null;
            }
        }

        /// <summary>
        /// Draws the captured chart image at the page origin as the only page of the print job.
        /// </summary>
        public void pdPrintPage(object sender, PrintPageEventArgs e)
        {
            // Print action image output
            try
            {
                // With scale-to-fit on, the image is stretched to a fixed box, 1070 by 830 in
                // landscape or 830 by 1070 in portrait, so its aspect ratio is not kept; with it
                // off, it is drawn at its natural size.
                if (ScalePageToFitToolStripMenuItem.Checked)
                {
                    // Landscape is read from the page setup dialog's settings, so the box follows
                    // the orientation last chosen there.
                    if (prtPageSetup.PageSettings.Landscape)
                        e.Graphics.DrawImage(prtFormImage, 0, 0, 1070, 830);
                    else
                        e.Graphics.DrawImage(prtFormImage, 0, 0, 830, 1070);
                }
                else
                    e.Graphics.DrawImage(prtFormImage, 0, 0);
                // Setting HasMorePages to false ends the job after this page.
                e.HasMorePages = false;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void btnZoomReset_Click(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Marks every key press as handled, so no typed character reaches the control.
        /// </summary>
        private void starNamesMag_KeyPress(object sender, KeyPressEventArgs e)
        {
            e.Handled = true;
        }

        private void showChartBlackWhite_Click(object sender, EventArgs e)
        {
            try
            {
                // The black-on-white checkbox is made to match the toolbar button's new state.
                chkDisplayBlackOnWhite.Checked = btnBlackOnWhite.Checked;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        #region "Scope connection and control"
        /// <summary>
        /// Scope connection and control
        /// </summary>

        private void btnConnectScope_Click(object sender, EventArgs e)
        {
            // Select telescope to connect
            try
            {
                // The nested try blocks split the errors: those after the dialog are ignored,
                // those from opening the dialog get the ASCOM hint, and the outer two catch
                // whatever escapes the inner handlers.
                try
                {
                    try
                    {
                        // The connection dialog is modal, so the connection check below runs only
                        // after the user closes it.
                        My.MyProject.Forms.frmScopeConnection.ShowDialog();
                        // Errors from the connection check or the redraw are swallowed silently,
                        // so a failed redraw shows no message.
                        try
                        {
                            if (scopeCtl.isConnected())
                            {
                                // The redraw happens only when the dialog left the scope
                                // connected, so the chart can show the mount.
                                drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y);
                            }
                        }
                        catch (Exception ex)
                        {
                        }
                    }
                    catch (Exception ex)
                    {
                        // Any exception from showing the connection dialog is reported with a
                        // prompt about the ASCOM platform plus the original message.
                        AwbMsg.MsgFatal(@"An error has been encountered attempting to access ASCOM components. Have you installed the ASCOM platform?" + "\r\n\r\n" + ex.Message, MethodInfo.GetCurrentMethod().Name);
                    }
                }
                catch (Exception ex)
                {
                    AwbMsg.MsgOK("Scope is not connected");
                    return;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void btnSlewScope_Click(object sender, EventArgs e)
        {
            // Slew scope to selected celestial location
            try
            {
                // The slewing itself, including which object is the target, is done by
                // SlewScopeToSelectedObject.
                SlewScopeToSelectedObject();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void btnAbortSlew_Click(object sender, EventArgs e)
        {
            // Abort current telescope slew
            try
            {
                // Stops any slew in progress through the scope controller; errors such as no
                // connection are reported by MsgFatal.
                scopeCtl.abortSlew();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void btnSyncScope_Click(object sender, EventArgs e)
        {
            // Sync (calibrate) telescope position back to last object selected
            try
            {
                // Syncs to the last object the scope was slewed to, not to the last object
                // selected on the chart.
                scopeCtl.syncCoordinates(scopeTargetObject.LastObjectSlewedTo);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void tmrShowScopePosition_Tick(object sender, EventArgs e)
        {
            // Fires at system defined intervals
            try
            {
                // Each timer tick polls the scope once through showScopePosition.
                showScopePosition();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Polls the scope on each timer tick, updates the footer and summary, redraws when the
        /// mount has moved, and refreshes the last-object labels.
        /// </summary>
        private void showScopePosition()
        {
            // Update scope position in footer panel and redraw chart if it has moved
            try
            {
                try
                {
                    // A failed connection check is treated the same as no connection, so the timer
                    // never raises an error box every tick for a missing driver.
                    if (!scopeCtl.isConnected())
                    {
                        // not connected, so bail out
                        lblScopePosition.Text = "Scope: No connection";
                        // The ASCOM summary control is reset so it stops showing old position
                        // values while disconnected.
                        UCASCOMSummary.init();
                        return;
                    }
                }
                catch (Exception ex)
                {
                    // Something wrong, but we must not throw it
                    lblScopePosition.Text = "Scope: No connection";
                    UCASCOMSummary.init();
                    return;
                }

                // pX and pY start at 0 and stay 0 if getScopeXYposition returns early.
                int pX = 0;
                int pY = 0;
                getScopeXYposition(ref pX, ref pY);

                // Because | binds tighter than &&, this reads as the setting being on and the
                // position moving more than 2 pixels on any axis; from a last position of 100,100,
                // a reading of 102,100 is ignored and 103,100 redraws.
                if (globalSettings.ASCOMShowMountPosition && pX < gLastScopePos.X - 2 | pX > gLastScopePos.X + 2 | pY < gLastScopePos.Y - 2 | pY > gLastScopePos.Y + 2)
                {
                    // scope has moved, so we need to redraw
                    gLastScopePos.X = pX;
                    // The last position is updated only when a redraw happens, so slow drift adds
                    // up until it is more than 2 pixels from the last drawn position.
                    gLastScopePos.Y = pY;
                    // The chart is redrawn from gCurrConst so the mount marker moves while the
                    // constellation, zoom and offsets stay as they are.
                    drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y);
                }

                // Update the Last Object Selected and LastObjectSlewedTo labels
                if (string.IsNullOrEmpty(scopeTargetObject.LastObjectSelected.objectTitle ?? ""))
                    lblLastObjectSelected.Text = "Last object selected: None";
                else
                    lblLastObjectSelected.Text = "Last object selected: " + scopeTargetObject.LastObjectSelected.objectTitle;
                // A null title is treated as empty, so the label shows None.
                if (string.IsNullOrEmpty(scopeTargetObject.LastObjectSlewedTo.objectTitle ?? ""))
                    lblLastObjectSlewedTo.Text = "Last object slewed to: None";
                else
                    lblLastObjectSlewedTo.Text = "Last object slewed to: " + scopeTargetObject.LastObjectSlewedTo.objectTitle;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Reads the mount's J2000 position, writes it to the footer and summary control, and
        /// returns its chart X and Y through the two ref parameters.
        /// </summary>
        private void getScopeXYposition(ref int pX, ref int pY)
        {
            // Get scope current position and translate to X and Y co-ordinates for display on chart
            try
            {
                try
                {
                    // The connection is checked again because this method can be called without
                    // showScopePosition's check; when disconnected, pX and pY are left as they
                    // came in.
                    if (!scopeCtl.isConnected())
                    {
                        // not connected, so bail out
                        lblScopePosition.Text = "Scope: No connection";
                        return;
                    }
                }
                catch (Exception ex)
                {
                    // Something wrong, but we must not throw it
                    lblScopePosition.Text = "Scope: No connection";
                    return;
                }

                // Get scope position in ASCOM (J2000) co-ordinates in formatted strings 
                string scopePosStr;
                // calcXYfromRADec gets the virtual bitmap height before the width, and the current
                // constellation, so the X and Y it returns use the same bitmap sizing as
                // drawChart.
                var scopePos = scopeCtl.getPositionFromASCOM();
                // The footer text is built from the formatted strings, while the chart conversion
                // uses the RA and Dec doubles.
                scopePosStr = "RA " + scopePos.RAStr + " Dec " + scopePos.DecStr;
                scopePosStr = scopePosStr + "  Alt " + scopePos.AltStr + " Az " + scopePos.AzStr;
                lblScopePosition.Text = "Scope " + scopePosStr;           // Show in footer panel

                // Convert J2000 to chart X and Y and store in global var for use in drawChart
                calcXYfromRADec(scopePos.RADbl, scopePos.DecDbl, ref pX, ref pY, gBitmapVirtualSize.Y, gBitmapVirtualSize.X, gCurrConst);

                // Show values in UCASCOMSummary user control
                UCASCOMSummary.showASCOMSummary(scopePos.RAStr, scopePos.DecStr, scopePos.AltStr, scopePos.AzStr, scopePos.AtHome, scopePos.Parked, scopePos.Tracking, scopePos.Slewing);
            }
            catch (Exception ex)
            {
                // Errors after the connection check, such as a failed position read, are reported
                // with MsgFatal, so the timer can raise one per tick while the fault lasts.
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }
        #endregion

        /// <summary>
        /// A left release ends a drag and redraws with the pan offsets added up; a right release
        /// builds and shows the context menu for the object under the cursor.
        /// </summary>
        private void picConstVis_MouseUp(object sender, MouseEventArgs e)
        {
            // Used to support right-click menu
            try
            {
                bool ASCOMConnected = false;
                // The drag flag is cleared for any button release, so a release of any mouse
                // button ends dragging.
                gLeftMousePressed = false;
                if ((int)e.Button == (int)MouseButtons.Left)
                {
                    // The bitmap is rebuilt at the zoomed size; an 800 by 600 box at zoom 1.5
                    // gives 1200 by 900.
                    createBitmap((int)Math.Round(picConstVis.Width * gZoomAmount), (int)Math.Round(picConstVis.Height * gZoomAmount));
                    // This drag's offset is added to the running total, so drags add up: a total
                    // of 40 plus a drag of 25 gives 65.
                    gEndOfDragOffset.X += gImgCurrOffset.X;
                    gEndOfDragOffset.Y += gImgCurrOffset.Y;
                    // pEndOfDragOp tells drawChart that this redraw ends a drag.
                    drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, pEndOfDragOp: true);
                }

                // Build right-click menu
                if ((int)e.Button == (int)MouseButtons.Right)
                {
                    try
                    {
                        // A connection check that throws counts as not connected, so the menu
                        // still opens.
                        if (scopeCtl.isConnected())
                            ASCOMConnected = true;
                    }
                    catch (Exception ex)
                    {
                        ASCOMConnected = false;
                    }

                    // Default texts are reset every time because earlier right-clicks may have put
                    // an object name or a suffix into them.
                    RightClickMenuCurrObjectDetails.Text = "Show details for current object";
                    RightClickAddCurrObjectTargetList.Text = "Add current object to observation list";
                    // noObject means no selectable object is under the cursor; every
                    // object-specific item keys off this.
                    if (currentDSOobject.chartCatalogueType != ChartObjectsDataSets.CatalogueType.noObject)
                    {
                        // Right-clicking an object records it as the last selected object, so a
                        // sync or slew later uses it.
                        string sCurrentObjectName = GetCurrObjectName();
                        scopeTargetObject.LastObjectSelected.copyFromCurrentObject(sCurrentObjectName);
                        lblLastObjectSelected.Text = "Last Object Selected: " + sCurrentObjectName;
                    }
                    if (currentDSOobject.chartCatalogueType != ChartObjectsDataSets.CatalogueType.noObject)
                    {
                        // Object-specific items are enabled and named only when an object lies
                        // under the cursor; otherwise they are disabled and labelled as having no
                        // current object.
                        RightClickMenuCurrObjectDetails.Enabled = true;
                        RightClickAddCurrObjectTargetList.Enabled = true;
                        RightClickMenuTrackCurrObjectPos.Enabled = true;
                        string sCurrObjectName = GetCurrObjectName();
                        RightClickMenuCurrObjectDetails.Text = "Show " + sCurrObjectName + " details";
                        RightClickAddCurrObjectTargetList.Text = "Add " + sCurrObjectName + " to observation list";
                        RightClickMenuTrackCurrObjectPos.Text = "Track " + sCurrObjectName + " position";
                    }
                    else
                    {
                        RightClickMenuCurrObjectDetails.Enabled = false;
                        RightClickMenuCurrObjectDetails.Text = "Show details for current object (no current object)";
                        RightClickAddCurrObjectTargetList.Enabled = false;
                        RightClickAddCurrObjectTargetList.Text = "Add current object to observation list (no current object)";
                        RightClickMenuTrackCurrObjectPos.Enabled = false;
                        RightClickMenuTrackCurrObjectPos.Text = "Track current object position (no current object)";
                    }
                    // An object that is already from the observation list cannot be added to it
                    // again.
                    if (currentDSOobject.chartCatalogueType == ChartObjectsDataSets.CatalogueType.observationListObject)
                        RightClickAddCurrObjectTargetList.Enabled = false;
                    RightClickMenuSlewToCurrObject.Text = "Slew scope to current object";
                    RightClickMenuSyncToCurrObject.Text = "Sync to selected object's position";
                    if (currentDSOobject.chartCatalogueType != ChartObjectsDataSets.CatalogueType.noObject)
                    {
                        string sCurrObjectName = GetCurrObjectName();
                        RightClickMenuSlewToCurrObject.Text = "Slew scope to " + sCurrObjectName;
                        RightClickMenuSyncToCurrObject.Text = "Sync to selected object's position: " + sCurrObjectName;
                    }
                    // Slew and sync need both a connected scope and an object; without a
                    // connection they are disabled and their text gets a suffix.
                    if (ASCOMConnected)
                    {
                        RightClickMenuSlewToCurrObject.Enabled = true;
                        RightClickMenuSyncToCurrObject.Enabled = true;
                        if (currentDSOobject.chartCatalogueType == ChartObjectsDataSets.CatalogueType.noObject)
                        {
                            RightClickMenuSlewToCurrObject.Enabled = false;
                            RightClickMenuSyncToCurrObject.Enabled = false;
                        }
                    }
                    else
                    {
                        RightClickMenuSlewToCurrObject.Enabled = false;
                        RightClickMenuSyncToCurrObject.Enabled = false;
                        RightClickMenuSlewToCurrObject.Text = RightClickMenuSlewToCurrObject.Text + " (no scope connection)";
                        RightClickMenuSyncToCurrObject.Text = RightClickMenuSyncToCurrObject.Text + " (no scope connection)";
                    }
                    // The submenu is cleared first so copies do not pile up across right-clicks.
                    RightClickMenuDisplayObjects.DropDownItems.Clear();
                    // Only ToolStripMenuItem entries are copied, so separators and other item
                    // types in the display menu are skipped.
                    foreach (object ctrl in menuDisplayObjects.DropDownItems)
                    {
                        if (ctrl is ToolStripMenuItem)
                        {
                            var menuRow = (ToolStripMenuItem)ctrl;
                            var tsmi = (ToolStripMenuItem)ctrl;
                            // Each copy keeps the original's text and check state and stores the
                            // original's Name in Tag, which
                            // rightClickDisplayOptionsCheckStateChanged uses to find it again.
                            var popupMenu = (ToolStripMenuItem)RightClickMenuDisplayObjects.DropDownItems.Add(tsmi.Text);
                            popupMenu.Checked = menuRow.Checked;
                            popupMenu.Tag = menuRow.Name;
                            popupMenu.CheckOnClick = true;
                            // The handler is attached after Checked is set, so copying the initial
                            // state does not fire it.
                            popupMenu.CheckStateChanged += rightClickDisplayOptionsCheckStateChanged;
                        }
                    }

                    // Force both menu items for scope to be hidden. 
                    RightClickMenuSlewToCurrObject.Visible = false;
                    RightClickMenuSyncToCurrObject.Visible = false;
                    // The menu is shown at the mouse coordinates, passed relative to the form.
                    RightClickMenu.Show(this, new Point(e.X, e.Y));
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Mirrors a click on a copied display item back to the original item in the
        /// display-objects menu, then calls syncDisplayMenus.
        /// </summary>
        private void rightClickDisplayOptionsCheckStateChanged(object sender, EventArgs e)
        {
            // Support right-click menu
            try
            {
                var menuItem = (ToolStripMenuItem)sender;
                // Tag holds the original item's Name; an item without a Tag makes ToString throw,
                // and the error goes to MsgFatal.
                string menuItemName = menuItem.Tag.ToString();
                foreach (object objCtrl in menuDisplayObjects.DropDownItems)
                {
                    if (objCtrl is ToolStripMenuItem)
                    {
                        var objMenuItem = (ToolStripMenuItem)objCtrl;
                        // CheckOnClick has already flipped the copy, so flipping the matching
                        // original keeps the two in step, as long as they matched when the menu
                        // was built.
                        if ((objMenuItem.Name ?? "") == (menuItemName ?? ""))
                            objMenuItem.Checked = !objMenuItem.Checked;
                    }
                }
                // syncDisplayMenus runs after the original item's state has changed.
                syncDisplayMenus();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Builds the display name of the object under the cursor from its catalogue type and
        /// number. Returns "No current object" for noObject and for any catalogue type not
        /// listed here.
        /// </summary>
        private string GetCurrObjectName()
        {
            // Support right-click menu
            string sCurrObjectName = "No current object";
            // The switch has no noObject case, so this guard and the default value give the same
            // result for noObject.
            if (currentDSOobject.chartCatalogueType != ChartObjectsDataSets.CatalogueType.noObject)
            {
                switch (currentDSOobject.chartCatalogueType)
                {
                    case ChartObjectsDataSets.CatalogueType.Caldwell:
                        {
                            sCurrObjectName = "Caldwell " + currentDSOobject.nbr;
                            break;
                        }

                    case ChartObjectsDataSets.CatalogueType.Messier:
                        {
                            sCurrObjectName = "Messier " + currentDSOobject.nbr;
                            break;
                        }

                    case ChartObjectsDataSets.CatalogueType.herschel:
                        {
                            sCurrObjectName = "Herschel " + currentDSOobject.nbr;
                            break;
                        }

                    case ChartObjectsDataSets.CatalogueType.NGC2021:
                    case ChartObjectsDataSets.CatalogueType.NGCFinest:
                        {
                            // Only "N" gives an NGC name; any other value gives IC, so nbr 7000
                            // becomes "NGC 7000" with "N" and "IC 7000" otherwise.
                            if (currentDSOobject.NGCorIC == "N")
                                sCurrObjectName = "NGC " + currentDSOobject.nbr;
                            else
                                sCurrObjectName = "IC " + currentDSOobject.nbr;
                            break;
                        }

                    case ChartObjectsDataSets.CatalogueType.Planet:
                        {
                            sCurrObjectName = "Planet " + currentDSOobject.nbr;
                            break;
                        }

                    case ChartObjectsDataSets.CatalogueType.Star:
                        {
                            // Stars use nbr as it is, with no catalogue prefix.
                            sCurrObjectName = currentDSOobject.nbr;
                            break;
                        }

                    case ChartObjectsDataSets.CatalogueType.Quasar:
                        {
                            sCurrObjectName = "Quasar " + currentDSOobject.nbr;
                            break;
                        }

                    case ChartObjectsDataSets.CatalogueType.GCVSVarStar:
                    case ChartObjectsDataSets.CatalogueType.VarStarBest:
                        {
                            sCurrObjectName = "Var star " + currentDSOobject.nbr;
                            break;
                        }

                    case ChartObjectsDataSets.CatalogueType.DoubleStar:
                        {
                            sCurrObjectName = "Dbl star " + currentDSOobject.nbr;
                            break;
                        }

                    case ChartObjectsDataSets.CatalogueType.G2Vstar:
                        {
                            sCurrObjectName = "G2V star HIP " + currentDSOobject.nbr;
                            break;
                        }

                    case ChartObjectsDataSets.CatalogueType.observationListObject:
                        {
                            sCurrObjectName = "Observation list object " + currentDSOobject.nbr;
                            break;
                        }

                    case ChartObjectsDataSets.CatalogueType.userDefinedDSO:
                        {
                            // User-defined objects are named by their full description instead of
                            // a number.
                            sCurrObjectName = currentDSOobject.fullDescription;
                            break;
                        }

                    case ChartObjectsDataSets.CatalogueType.meteorShower:
                        {
                            // Meteor showers all get the same fixed text, with no number.
                            sCurrObjectName = "Meteor Shower";
                            break;
                        }
                }
            }

            return sCurrObjectName;
        }

        /// <summary>
        /// Changes gZoomAmount by one configured step per wheel notch and passes the cursor
        /// position and previous zoom to zoom, then repaints.
        /// </summary>
        private void picConstVis_MouseWheel(object sender, MouseEventArgs e)
        {
            // Zoom the image on the movement of the mouse wheel
            try
            {
                // The zoom level before the change is kept so zoom can compare the old and new
                // scale around the cursor.
                var previousZoom = gZoomAmount;
                // Since & binds tighter than |, this stops zooming in above 30 and zooming out
                // below 1; with a step of 0.5, zoom 30.5 can still go to 31, and then it stops.
                if (gZoomAmount > 30 & e.Delta > 0 | gZoomAmount < 1 & e.Delta < 0)
                    return;
                if (e.Delta > 0) // mouse wheel forward
                {
                    gZoomAmount = gZoomAmount + globalSettings.StarChartsZoomFactor;
                }
                else if (e.Delta < 0)  // mouse wheel back
                {
                    // Zooming out never goes below one step; with a step of 0.5, zoom 1 goes to
                    // 0.5, and the guard above then blocks further zoom out.
                    gZoomAmount = Math.Max(gZoomAmount - globalSettings.StarChartsZoomFactor, globalSettings.StarChartsZoomFactor);
                }
                // A negative delta takes the zoom-out branch.
                if (e.Delta > 0)
                {
                    // zoom in
                    zoom(zoomDirection.zoomin, e.X, e.Y, previousZoom);
                }
                else
                {
                    // zoom out
                    zoom(zoomDirection.zoomout, e.X, e.Y, previousZoom);
                }
                // Refresh repaints the picture box at once, so the zoomed chart shows without
                // waiting for the next paint.
                picConstVis.Refresh();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }
    }
}
