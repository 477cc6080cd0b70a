using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Reflection;
using System.Windows.Forms;
using EvroRio;
using ObneFen;

namespace astro
{
    public partial class frmPreferences : Form
    {
        /// <summary>
        /// Fills the controls from the settings, then the displays that follow a control's value
        /// even when loading left that value as the designer set it.
        /// </summary>
        private void frmPreferences_Load(object sender, EventArgs e)
        {
            try
            {
                startup();
                sldNGCBrightness_ValueChanged(sldNGCBrightness, EventArgs.Empty);
                SldNGCSize_ValueChanged(SldNGCSize, EventArgs.Empty);
                RgNGCFilterOn_CheckedChanged(RgNGCFilterOn, EventArgs.Empty);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Closing the window applies it. A location out of range is reported by ValidateAllfields
        /// and keeps the window open for correction; otherwise every value is saved and the globals
        /// are reloaded, so the callers read the new values once the dialog returns.
        /// </summary>
        private void frmPreferences_FormClosing(object sender, FormClosingEventArgs e)
        {
            try
            {
                if (ValidateAllfields())
                {
                    SaveApplicationSettings(true);
                }
                else
                {
                    e.Cancel = true;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The location sits above every tab, so it must be valid before another tab is shown.
        /// </summary>
        private void TabPreferences_Deselecting(object sender, TabControlCancelEventArgs e)
        {
            try
            {
                if (!gStartup && !ValidateAllfields())
                {
                    e.Cancel = true;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Redraws the examples of the tab just shown from the values now in its controls.
        /// </summary>
        private void TabPreferences_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                if (gStartup)
                {
                    return;
                }

                TabPage tab = tabPreferences.SelectedTab;
                if (tab == TabColoursFonts)
                {
                    drawColourFontDemo();
                    DrawAltAzGraphExample();
                }
                else if (tab == TabStars || tab == TabDeepSky || tab == TabSolarSystem)
                {
                    DrawDeepSkyAndStarsKey();
                }
                else if (tab == TabStarCharts)
                {
                    DrawDeepSkyShowSizeExample();
                }
                else if (tab == TabMountAscom)
                {
                    drawMountRecticle();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Degrees, minutes and seconds are whole and unsigned: the hemisphere boxes carry the
        /// sign, so a minus sign is refused like any other key that is not a digit.
        /// </summary>
        private void txtLongitudeDegs_KeyPress(object sender, KeyPressEventArgs e)
        {
            try
            {
                e.Handled = FieldValidation.UtlNumericOnly((short)e.KeyChar, false) == 0;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The hemisphere and time-zone boxes take a choice from their list only; typed text is
        /// refused so that the saved value is always one of the items.
        /// </summary>
        private void cbLatNorthSouth_KeyPress(object sender, KeyPressEventArgs e)
        {
            e.Handled = true;
        }

        private void cbLongEastWest_KeyPress(object sender, KeyPressEventArgs e)
        {
            e.Handled = true;
        }

        private void cbTimeZones_KeyPress(object sender, KeyPressEventArgs e)
        {
            e.Handled = true;
        }

        /// <summary>
        /// A new hemisphere changes the sign of the location, so the calculated fields are echoed
        /// again.
        /// </summary>
        private void cbLatNorthSouth_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                if (!gStartup)
                {
                    ValidateAllfields();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void cbLongEastWest_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                if (!gStartup)
                {
                    ValidateAllfields();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The zone chosen is read from SelectedValue when the preferences are saved.
        /// </summary>
        private void cbTimeZones_SelectedIndexChanged(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Opens the city list; a city chosen with OK replaces the location fields, which are then
        /// checked and echoed like typed ones.
        /// </summary>
        private void btnSelectLatLongByCity_Click(object sender, EventArgs e)
        {
            try
            {
                using (frmCities frm = new frmCities())
                {
                    frm.ShowDialog();
                    if (frm.exitOK)
                    {
                        showLocation(frm.latitude, frm.longitude);
                        ValidateAllfields();
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Splits signed decimal degrees into the unsigned whole degrees, minutes and seconds of
        /// the location fields and the hemisphere words. Rounding to the whole second is done
        /// first, so 59.6 seconds carries into the minutes rather than showing 60.
        /// </summary>
        private void showLocation(double pLatitude, double pLongitude)
        {
            int degs = 0;
            int mins = 0;
            double secs = 0;

            calc.DecimalToHMS(Math.Round(Math.Abs(pLongitude) * 3600) / 3600, ref degs, ref mins, ref secs);
            txtLongitudeDegs.Text = degs.ToString(CultureInfo.InvariantCulture);
            txtLongitudeMins.Text = mins.ToString(CultureInfo.InvariantCulture);
            txtLongitudeSecs.Text = ((int)Math.Round(secs)).ToString(CultureInfo.InvariantCulture);
            cbLongEastWest.Text = pLongitude < 0 ? "West" : "East";

            calc.DecimalToHMS(Math.Round(Math.Abs(pLatitude) * 3600) / 3600, ref degs, ref mins, ref secs);
            txtLatitudeDegs.Text = degs.ToString(CultureInfo.InvariantCulture);
            txtLatitudeMins.Text = mins.ToString(CultureInfo.InvariantCulture);
            txtLatitudeSecs.Text = ((int)Math.Round(secs)).ToString(CultureInfo.InvariantCulture);
            cbLatNorthSouth.Text = pLatitude < 0 ? "South" : "North";
        }

        /// <summary>
        /// The checks run against globalSettings.UCAC4DataPath, so the path shown here is handed
        /// over first, as ValidateAllfields hands over the location.
        /// </summary>
        private void btnUCAC4Validate_Click(object sender, EventArgs e)
        {
            try
            {
                globalSettings.UCAC4DataPath = txtUCAC4DataPath.Text;
                using (frmValidateUCAC4 frm = new frmValidateUCAC4())
                {
                    frm.ShowDialog();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void btnUCAC4DataPathBrowse_Click(object sender, EventArgs e)
        {
            try
            {
                FolderBrowserDialog1.SelectedPath = txtUCAC4DataPath.Text;
                if (FolderBrowserDialog1.ShowDialog() == DialogResult.OK)
                {
                    txtUCAC4DataPath.Text = FolderBrowserDialog1.SelectedPath;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void chkUseUCAC4Stars_CheckedChanged(object sender, EventArgs e)
        {
            gbUCAC4.Enabled = chkUseUCAC4Stars.Checked;
        }

        private void chkEnableMountASCOM_CheckedChanged(object sender, EventArgs e)
        {
            gbMountSettings.Enabled = chkEnableMountASCOM.Checked;
        }

        private void chkASCOMAltWarning_CheckedChanged(object sender, EventArgs e)
        {
            nudMountSlewAltitudeWarning.Enabled = chkASCOMAltWarning.Checked;
        }

        /// <summary>
        /// The connection window reads and may write the saved location and telescope, so the
        /// preferences are saved before it opens and reloaded after it closes.
        /// </summary>
        private void btnASCOMMountConnection_Click(object sender, EventArgs e)
        {
            try
            {
                if (!ValidateAllfields())
                {
                    return;
                }
                SaveApplicationSettings(true);
                My.MyProject.Forms.frmScopeConnection.ShowDialog();
                startup();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Wired to the three marker styles and to the size and line numbers.
        /// </summary>
        private void rbScopeCross_CheckedChanged(object sender, EventArgs e)
        {
            if (!gStartup)
            {
                drawMountRecticle();
            }
        }

        private void btnScopePosColour_Click(object sender, EventArgs e)
        {
            try
            {
                pickButtonColour(btnScopePosColour);
                drawMountRecticle();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// With the filter off every NGC and IC object is shown, so its criteria are greyed out.
        /// </summary>
        private void RgNGCFilterOn_CheckedChanged(object sender, EventArgs e)
        {
            gbShowNGCMagThreshold.Enabled = RgNGCFilterOn.Checked;
            gbShowNGCSizeThreshold.Enabled = RgNGCFilterOn.Checked;
            gbShowNGCTypes.Enabled = RgNGCFilterOn.Checked;
        }

        private void sldNGCBrightness_ValueChanged(object sender, EventArgs e)
        {
            txtNGCBrightness.Text = "mag " + sldNGCBrightness.Value.ToString(CultureInfo.InvariantCulture);
        }

        private void SldNGCSize_ValueChanged(object sender, EventArgs e)
        {
            txtNGCSize.Text = SldNGCSize.Value.ToString(CultureInfo.InvariantCulture) + " arc minutes";
        }

        /// <summary>
        /// Asks for the faintest G2V star magnitude the charts draw; anything but a whole
        /// magnitude from 0 to 20 leaves the limit as it was.
        /// </summary>
        private void btnG2VFilter_Click(object sender, EventArgs e)
        {
            try
            {
                string answer = Microsoft.VisualBasic.Interaction.InputBox("Show G2V stars brighter than or equal to magnitude (0 to 20):", "AstroWorkBench - G2V stars", txtChartG2StarMagLimit.Text);
                if (int.TryParse(answer, NumberStyles.Integer, CultureInfo.InvariantCulture, out int limit) && limit >= 0 && limit <= 20)
                {
                    txtChartG2StarMagLimit.Text = limit.ToString(CultureInfo.InvariantCulture);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Shared by every size box of the Stars, Deep Sky and Solar System tabs.
        /// </summary>
        private void nudGalaxySize_ValueChanged(object sender, EventArgs e)
        {
            if (!gStartup)
            {
                DrawDeepSkyAndStarsKey();
            }
        }

        /// <summary>
        /// Test Images: every deep-sky symbol side by side at the sizes now chosen.
        /// </summary>
        private void Button1_Click(object sender, EventArgs e)
        {
            try
            {
                using (DrawConstObject dso = new DrawConstObject())
                {
                    drawSymbol(dso, picBigTest, (x, y) =>
                    {
                        string[] types = { "GAL", "GC", "OC", "PN", "DN" };
                        for (int i = 0; i < types.Length; i++)
                        {
                            dso.DrawDSO(DrawConstObject.DSOCatalogue.Messier, types[i], false, (2 * i + 1) * picBigTest.Width / 10, y);
                        }
                    });
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void picDSOMeteorShowerRadiant_Click(object sender, EventArgs e)
        {
        }

        private void Label54_Click(object sender, EventArgs e)
        {
        }

        private void Label62_Click(object sender, EventArgs e)
        {
        }

        private void CmdChangeFont_0_Click_1(object sender, EventArgs e)
        {
            pickTextBoxFont(txtFontConstNames);
        }

        private void CmdChangeFont_1_Click_1(object sender, EventArgs e)
        {
            pickTextBoxFont(txtFontObjectNames);
        }

        private void CmdChangeFont_3_Click_1(object sender, EventArgs e)
        {
            pickTextBoxFont(txtFontGridLineAxisLabels);
        }

        private void CmdFontGridLineRADecLabels_Click(object sender, EventArgs e)
        {
            pickTextBoxFont(txtFontGridLineRADecLabels);
        }

        private void CmdFontGridLineAltAzLabels_Click(object sender, EventArgs e)
        {
            pickTextBoxFont(txtFontGridLineAltAzLabels);
        }

        private void CmdColourConstBorder_Click(object sender, EventArgs e)
        {
            pickChartColour(cmdColourConstBorder);
        }

        private void CmdEclipticLineColour_Click(object sender, EventArgs e)
        {
            pickChartColour(cmdEclipticLineColour);
        }

        private void cmdCelestialEquatorLineColour_Click(object sender, EventArgs e)
        {
            pickChartColour(cmdCelestialEquatorLineColour);
        }

        private void CmdGridLinesColour_Click(object sender, EventArgs e)
        {
            pickChartColour(cmdGridLinesAxisColour);
        }

        private void cmdGridLinesRADecColour_Click(object sender, EventArgs e)
        {
            pickChartColour(cmdGridLinesRADecColour);
        }

        private void cmdGridLinesAltAzColour_Click(object sender, EventArgs e)
        {
            pickChartColour(cmdGridLinesAltAzColour);
        }

        private void cmdMilkyWayInnerColour_Click(object sender, EventArgs e)
        {
            pickChartColour(cmdMilkyWayInnerColour);
        }

        private void cmdMilkyWayOuterColour_Click(object sender, EventArgs e)
        {
            pickChartColour(cmdMilkyWayOuterColour);
        }

        private void rbMilkyWayDrawAsArea_CheckedChanged(object sender, EventArgs e)
        {
            if (!gStartup)
            {
                drawColourFontDemo();
            }
        }

        private void rbMilkyWayDrawAsLine_CheckedChanged(object sender, EventArgs e)
        {
            if (!gStartup)
            {
                drawColourFontDemo();
            }
        }

        private void cbDrawMilkyWayInnerRegion_CheckedChanged(object sender, EventArgs e)
        {
            if (!gStartup)
            {
                drawColourFontDemo();
            }
        }

        private void cbDrawMilkyWayOuterRegion_CheckedChanged(object sender, EventArgs e)
        {
            if (!gStartup)
            {
                drawColourFontDemo();
            }
        }

        /// <summary>
        /// The colour dialog opens on the button's colour; OK makes the choice the button's colour.
        /// </summary>
        private void pickButtonColour(Button pButton)
        {
            ColorDialog1.Color = pButton.BackColor;
            if (ColorDialog1.ShowDialog() == DialogResult.OK)
            {
                pButton.BackColor = ColorDialog1.Color;
            }
        }

        private void pickChartColour(Button pButton)
        {
            try
            {
                pickButtonColour(pButton);
                drawColourFontDemo();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The sample text box holds the chosen font; SaveApplicationSettings reads it from there.
        /// </summary>
        private void pickTextBoxFont(TextBox pSample)
        {
            try
            {
                FontDialog1.Font = pSample.Font;
                if (FontDialog1.ShowDialog() == DialogResult.OK)
                {
                    pSample.Font = FontDialog1.Font;
                }
                drawColourFontDemo();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// A small star chart in the colours and fonts now chosen: Milky Way, grids with their
        /// labels, equator, ecliptic, a constellation with its border and name, and a named object.
        /// The chart background is always black, as SaveApplicationSettings stores it.
        /// </summary>
        private void drawColourFontDemo()
        {
            try
            {
                int w = picColourDemo.Width;
                int h = picColourDemo.Height;
                Bitmap bmp = new Bitmap(w, h);
                using (Graphics g = Graphics.FromImage(bmp))
                {
                    g.Clear(Color.Black);

                    // Milky Way: a band across the chart, the inner region inside the outer one.
                    Point[] outer = { new Point(0, h / 5), new Point(w, h / 2), new Point(w, h * 3 / 4), new Point(0, h * 9 / 20) };
                    Point[] inner = { new Point(0, h / 4), new Point(w, h * 11 / 20), new Point(w, h * 7 / 10), new Point(0, h * 2 / 5) };
                    if (cbDrawMilkyWayOuterRegion.Checked)
                    {
                        drawBand(g, outer, cmdMilkyWayOuterColour.BackColor);
                    }
                    if (cbDrawMilkyWayInnerRegion.Checked)
                    {
                        drawBand(g, inner, cmdMilkyWayInnerColour.BackColor);
                    }

                    using (Pen raDec = new Pen(cmdGridLinesRADecColour.BackColor) { DashPattern = globalConsts.gDashPattern1 })
                    using (Pen altAz = new Pen(cmdGridLinesAltAzColour.BackColor) { DashPattern = globalConsts.gDashPattern2 })
                    using (Pen axis = new Pen(cmdGridLinesAxisColour.BackColor))
                    using (Brush raDecText = new SolidBrush(cmdGridLinesRADecColour.BackColor))
                    using (Brush altAzText = new SolidBrush(cmdGridLinesAltAzColour.BackColor))
                    using (Brush axisText = new SolidBrush(cmdGridLinesAxisColour.BackColor))
                    {
                        for (int x = w / 4; x < w; x += w / 4)
                        {
                            g.DrawLine(raDec, x, 0, x, h);
                        }
                        g.DrawString(txtFontGridLineRADecLabels.Text, txtFontGridLineRADecLabels.Font, raDecText, w / 4 + 2, 2);
                        g.DrawArc(altAz, -w / 2, h / 3, w * 2, h, 200, 140);
                        g.DrawString(txtFontGridLineAltAzLabels.Text, txtFontGridLineAltAzLabels.Font, altAzText, w / 2 + 2, h / 3 + 4);
                        g.DrawRectangle(axis, 0, 0, w - 1, h - 1);
                        g.DrawString(txtFontGridLineAxisLabels.Text, txtFontGridLineAxisLabels.Font, axisText, 2, h - txtFontGridLineAxisLabels.Font.Height - 2);
                    }

                    using (Pen equator = new Pen(cmdCelestialEquatorLineColour.BackColor) { DashStyle = DashStyle.Dot })
                    using (Pen ecliptic = new Pen(cmdEclipticLineColour.BackColor))
                    {
                        g.DrawLine(equator, 0, h * 2 / 3, w, h * 2 / 3);
                        Point[] curve = new Point[9];
                        for (int i = 0; i < curve.Length; i++)
                        {
                            curve[i] = new Point(i * w / 8, (int)(h * 2 / 3 - Math.Sin(i * Math.PI / 8) * h / 6));
                        }
                        g.DrawCurve(ecliptic, curve);
                    }

                    // A constellation: border, shape through its stars, then its name.
                    Point[] stars = { new Point(w / 5, h / 8), new Point(w * 2 / 5, h / 5), new Point(w / 2, h / 3), new Point(w * 3 / 4, h / 4), new Point(w * 4 / 5, h / 10) };
                    using (Pen border = new Pen(cmdColourConstBorder.BackColor) { DashPattern = globalConsts.gDashPattern1 })
                    using (Pen shape = new Pen(CmdBackgroundColourConstShapes.BackColor))
                    using (Brush name = new SolidBrush(CmdBackgroundColourConstNames.BackColor))
                    using (Brush objectName = new SolidBrush(CmdBackgroundColourObjectNames.BackColor))
                    {
                        g.DrawPolygon(border, new[] { new Point(w / 10, 4), new Point(w * 9 / 10, 4), new Point(w * 9 / 10, h * 2 / 5), new Point(w / 10, h * 2 / 5) });
                        g.DrawLines(shape, stars);
                        foreach (Point star in stars)
                        {
                            g.FillEllipse(Brushes.White, star.X - 2, star.Y - 2, 5, 5);
                        }
                        g.DrawString(txtFontConstNames.Text, txtFontConstNames.Font, name, w / 3, h / 4 + 6);

                        // An object with its name beside it.
                        g.FillRectangle(Brushes.Green, w / 2 - 5, h * 5 / 6 - 5, 10, 10);
                        g.DrawRectangle(Pens.White, w / 2 - 5, h * 5 / 6 - 5, 10, 10);
                        g.DrawString(txtFontObjectNames.Text, txtFontObjectNames.Font, objectName, w / 2 + 8, h * 5 / 6 - 6);
                    }
                }
                replaceImage(picColourDemo, bmp);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void drawBand(Graphics g, Point[] pBand, Color pColour)
        {
            if (rbMilkyWayDrawAsLine.Checked)
            {
                using (Pen pen = new Pen(pColour))
                {
                    g.DrawPolygon(pen, pBand);
                }
            }
            else
            {
                using (Brush brush = new SolidBrush(pColour))
                {
                    g.FillPolygon(brush, pBand);
                }
            }
        }

        /// <summary>
        /// The telescope marker as the charts show it, centred in its box, in the style, size,
        /// line width and colour chosen.
        /// </summary>
        private void drawMountRecticle()
        {
            try
            {
                Bitmap bmp = new Bitmap(pbScopePosDisplay.Width, pbScopePosDisplay.Height);
                using (Graphics g = Graphics.FromImage(bmp))
                {
                    g.Clear(Color.Black);
                }
                DrawGraphics draw = new DrawGraphics();
                draw.SetGraphicsObject(bmp);

                frmMDI.ScopeTypes type = frmMDI.ScopeTypes.mountTypeScopefilledBullseye;
                if (rbScopeCross.Checked)
                {
                    type = frmMDI.ScopeTypes.mountTypeScope;
                }
                else if (rbScopeBullsEye1.Checked)
                {
                    type = frmMDI.ScopeTypes.mountTypeScopeBullseye;
                }
                scopeCtl.drawScopePosition(draw, bmp.Width / 2, bmp.Height / 2, (int)type, (int)nudScopePosSize.Value,
                    (int)nudScopeLineThickness.Value, btnScopePosColour.BackColor);
                draw.GraphicsObject.Dispose();
                replaceImage(pbScopePosDisplay, bmp);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// An altitude graph of Vega for today at the user's location, in the graph colours now
        /// chosen on the Alt / Az Charts tab.
        /// </summary>
        private void DrawAltAzGraphExample()
        {
            try
            {
                int ds = globalSettings.UserTZInfo.IsDaylightSavingTime(DateTime.Today) ? 1 : 0;
                Sun sun = new Sun();
                sun.SunRiseSet(DateTime.Today, ds, globalSettings.UserTZ.TotalHours, globalSettings.UserLongitude, globalSettings.UserLatitude);

                Image old = picAltAzDemo.Image;
                PictureBox pic = picAltAzDemo;
                AltAzGraph graph = new AltAzGraph(ref pic, "Example: Vega on " + DateTime.Today.ToLongDateString(),
                    btnAltAzColourBorderLine.BackColor, btnAltAzColourBackground.BackColor, btnAltAzColour3DBorder.BackColor,
                    btnAltAzColourDataLines.BackColor, btnAltAzColourGradientStart.BackColor, btnAltAzColourGradientEnd.BackColor,
                    btnAltAzColourNight.BackColor, btnAltAzColourLabels.BackColor);
                graph.PlotXYPoints = new AltAzData().GetRADec12to12AltAz(DateTime.Today, 18.6156, 38.7837, globalSettings.UserTZ.TotalHours, ds,
                    globalSettings.UserLatitude, globalSettings.UserLongitude);
                graph.DrawAltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false, false, false, false);
                if (old != null && old != picAltAzDemo.Image)
                {
                    old.Dispose();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The chart symbols at the sizes in the size boxes, each in its picture beside the box.
        /// </summary>
        private void DrawDeepSkyAndStarsKey()
        {
            try
            {
                using (DrawConstObject dso = new DrawConstObject())
                {
                    drawSymbol(dso, PicDSOGalaxy, (x, y) => dso.DrawDSO(DrawConstObject.DSOCatalogue.Messier, "GAL", false, x, y));
                    drawSymbol(dso, PicDSOGlobCluster, (x, y) => dso.DrawDSO(DrawConstObject.DSOCatalogue.Messier, "GC", false, x, y));
                    drawSymbol(dso, PicDSOOpenCluster, (x, y) => dso.DrawDSO(DrawConstObject.DSOCatalogue.Messier, "OC", false, x, y));
                    drawSymbol(dso, PicDSOPlanetaryNeb, (x, y) => dso.DrawDSO(DrawConstObject.DSOCatalogue.Messier, "PN", false, x, y));
                    drawSymbol(dso, PicDSONebulae, (x, y) => dso.DrawDSO(DrawConstObject.DSOCatalogue.Messier, "DN", false, x, y));
                    drawSymbol(dso, picDSOQuasar, (x, y) => dso.DrawDSO(DrawConstObject.DSOCatalogue.Quasar, "", false, x, y));
                    drawSymbol(dso, picDSOComet, (x, y) => dso.DrawDSO(DrawConstObject.DSOCatalogue.Comet, "", false, x, y));
                    drawSymbol(dso, picDSONGCOther, (x, y) => dso.DrawDSO(DrawConstObject.DSOCatalogue.NGC2021, "UKN", false, x, y));
                    drawSymbol(dso, picDSOMeteorShowerRadiant, (x, y) => dso.DrawDSO(DrawConstObject.DSOCatalogue.MeteorShowerRadiant, "", false, x, y));
                    drawSymbol(dso, PicDSOPlanet, (x, y) => dso.DrawDSO(DrawConstObject.DSOCatalogue.Planets, "", false, x, y));

                    drawSymbol(dso, picDblStarBrighterMag3, (x, y) => dso.DrawDoubleStar(2, x, y));
                    drawSymbol(dso, picDblStarDimmerMag3, (x, y) => dso.DrawDoubleStar(5, x, y));
                    drawSymbol(dso, picVarStarBrighterMag5, (x, y) => dso.DrawVariableStar(2, x, y));
                    drawSymbol(dso, picVarStarDimmerMag5, (x, y) => dso.DrawVariableStar(6, x, y));
                    drawSymbol(dso, picVarStarDimmerMag8, (x, y) => dso.DrawVariableStar(9, x, y));
                    drawSymbol(dso, picG2Star, (x, y) => dso.DrawDSO(DrawConstObject.DSOCatalogue.Stars, "G2V", false, x, y, 6));

                    // Magnitudes -1 to 6 from left to right, then the spectral colours under the
                    // letters of label1. DrawStar recolours its star images for a spectral type,
                    // so the plain stars come first.
                    drawSymbol(dso, picStars, (x, y) =>
                    {
                        for (int mag = -1; mag <= 6; mag++)
                        {
                            dso.DrawStar(mag, (2 * (mag + 1) + 1) * picStars.Width / 16, y);
                        }
                    });
                    drawSymbol(dso, picSpectralColour, (x, y) =>
                    {
                        string[] types = { "O5", "B5", "A5", "F5", "G5", "K5", "M5" };
                        for (int i = 0; i < types.Length; i++)
                        {
                            dso.DrawStar(1, 8 + i * (picSpectralColour.Width - 16) / 6, y, types[i]);
                        }
                    });
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// A deep-sky object with its size and magnitude label, as the star charts show it, inside
        /// a circle that grows by one zoom step.
        /// </summary>
        private void DrawDeepSkyShowSizeExample()
        {
            try
            {
                using (DrawConstObject dso = new DrawConstObject())
                {
                    drawSymbol(dso, picStarChartDSOSizeCircle, (x, y) =>
                    {
                        int size = (int)Math.Round((double)nudGalaxySize.Value * (1 + tbZoomStepSize.Value / 100.0));
                        dso.GraphicsObject.DrawEllipse(Pens.Gray, x - size / 2, y - size / 2, size, size);
                        dso.DrawDSO(DrawConstObject.DSOCatalogue.Messier, "GAL", true, x, y, 3.4f, 178);
                    });
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Draws on a black image the size of pPicture, with the sizes in the size boxes, through
        /// pDraw given the centre of the picture, and shows the image there.
        /// </summary>
        private void drawSymbol(DrawConstObject pDso, PictureBox pPicture, Action<int, int> pDraw)
        {
            Bitmap bmp = new Bitmap(Math.Max(1, pPicture.Width), Math.Max(1, pPicture.Height));
            using (Graphics g = Graphics.FromImage(bmp))
            {
                g.Clear(Color.Black);
            }
            pDso.SetGraphicsObject(bmp, formDSOSizes());
            pDraw(bmp.Width / 2, bmp.Height / 2);
            replaceImage(pPicture, bmp);
        }

        /// <summary>
        /// The sizes now in the size boxes, in the form globalSettings.getDSOdrawingSizes gives
        /// the saved ones.
        /// </summary>
        private DrawConstObject.DSOSizes formDSOSizes()
        {
            DrawConstObject.DSOSizes sizes = globalSettings.getDSOdrawingSizes();
            sizes.galaxy = (int)nudGalaxySize.Value;
            sizes.globClutser = (int)nudGlobClusterSize.Value;
            sizes.openCluster = (int)nudOpenClusterSize.Value;
            sizes.planetNeb = (int)nudPlanetaryNebSize.Value;
            sizes.diffuseNeb = (int)nudNebulaeSize.Value;
            sizes.emissionNeb = (int)nudNebulaeSize.Value;
            sizes.planet = (int)NudPlanetSize.Value;
            sizes.quasar = (int)NudQuasarSize.Value;
            sizes.comet = (int)nudCometSize.Value;
            sizes.ngcObject = (int)nudNGCSize.Value;
            sizes.meteorShower = (int)nudMeteorRadiantSize.Value;
            sizes.varStarBrighterMag3 = (int)nudSizeVarStarBrighterMag5.Value;
            sizes.varStarDimmerMag3 = (int)nudSizeVarStarDimmerMag5.Value;
            sizes.varStarDimmerMag8 = (int)nudSizeVarStarDimmerMag8.Value;
            sizes.dblStarBrighterMag3 = (int)nudSizeDblStarBrighterMag3.Value;
            sizes.dblStarDimmerMag3 = (int)nudSizeDblStarDimmerMag3.Value;
            sizes.g2Star = (int)nudG2StarSize.Value;
            return sizes;
        }

        private static void replaceImage(PictureBox pPicture, Image pImage)
        {
            Image old = pPicture.Image;
            pPicture.Image = pImage;
            if (old != null)
            {
                old.Dispose();
            }
        }
    }
}
