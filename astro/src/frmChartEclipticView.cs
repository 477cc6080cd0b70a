/*
 * Draws a flat chart of the sky band around the ecliptic onto an off-screen bitmap and shows it in
 * the form's picture box. The chart puts RA from 0 h at the right edge to 24 h at the left, and
 * declination on the vertical axis, limited to ±40° or to ±70° when the Milky Way is shown. Load
 * runs eight data-loading tasks in parallel and waits for all of them before it clears
 * gfrmLoading. After that, drawAll rebuilds the whole bitmap whenever a checkbox, the date or the
 * window size changes. Every draw routine converts RA/Dec to pixels through CalcXandYfromRADec,
 * using the scale fields that drawAll sets first. Moving the mouse reverses that mapping and shows
 * the altitude and azimuth, for the current time, of the sky point under the pointer.
 */
using System;
using System.Globalization;
using System.Windows.Forms;
using static astro.GetDateTimeLocation;
using EvroRio;
using RalroMex;
using System.Threading.Tasks;
using System.Runtime.ExceptionServices;
using ObneFen;
using DalnoLor;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Reflection;
using System.Drawing.Imaging;

namespace astro
{
    public partial class frmChartEclipticView
    {
        public frmChartEclipticView()
        {
            // Field initializers run before this body, so gfrmLoading is already true when
            // InitializeComponent sets Checked = true or the client size and raises CheckedChanged
            // or SizeChanged; the handlers and drawAll ignore those events.
            InitializeComponent();
        }

        /// <summary>
        /// Drawing helper for lines, text, fills and a current pen position; drawAll points it at
        /// each new bitmap.
        /// </summary>
        private readonly DrawGraphics gGraphics = new();
        /// <summary>
        /// Draws stars, deep sky objects, planets and the Sun; like gGraphics, it is re-bound to
        /// each new bitmap along with the DSO size settings.
        /// </summary>
        private readonly DrawConstObject dco = new();
        private readonly PlanetsCalc planets = new();
        private readonly RADecToAltAzType radec = new();
        private readonly Calculatiions calc = new();
        private readonly RADecToAltAzType radectoaltaz = new();
        /// <summary>
        /// Bitmap rebuilt on every redraw and handed to pbEcliptic.Image at the end of drawAll.
        /// </summary>
        private Bitmap gbmpChart;
        /// <summary>
        /// Blocks all redraws until Load has finished fetching the chart data.
        /// </summary>
        private bool gfrmLoading = true;
        /// <summary>
        /// Boundary points of one constellation, 1-based with slot 0 unused, filled by
        /// getBoundaryPoints and read by drawConstBoundary straight after.
        /// </summary>
        private double[] gConstBoundaryRA;
        private double[] gConstBoundaryDec;
        private int gConstBoundaryNbrPts;
        private const double gConstMaxRA = 24d;
        private const double gConstMinRA = 0d;
        private const double gConstMaxDecWithoutMilkyWay = 40d;
        private const double gConstMinDecWithoutMilkyWay = -40d;
        private const double gConstMaxDecWithMilkyWay = 70d;
        private const double gConstMinDecWithMilkyWay = -70d;
        /// <summary>
        /// Current declination limits; drawAll switches them between the ±40 and ±70 constants, and
        /// they also set the vertical scale.
        /// </summary>
        private double gMaxDec = gConstMaxDecWithoutMilkyWay;
        private double gMinDec = gConstMinDecWithoutMilkyWay;
        /// <summary>
        /// Plot margins in pixels. GRID_MARGIN_Y's value of 60 is also used in formulas below as
        /// minutes per hour of RA and per degree of Dec.
        /// </summary>
        private const int GRID_MARGIN_X = 40;
        private const int GRID_MARGIN_Y = 60;
        /// <summary>
        /// When true, CalcXandYfromRADec shifts points with RA of 12 h or more one full chart width
        /// to the right, so a constellation that crosses 0 h stays in one piece.
        /// </summary>
        private bool gConstSpan0hrs = false;
        /// <summary>
        /// Pixels per minute of RA and per arcminute of Dec, together with the plot sizes below, as
        /// set by drawAll from the picture box size.
        /// </summary>
        private double gPxlsPerRAmin;
        private double gPxlsPerDecmin;
        private int gXaxisSize;
        private int gYaxisSize;
        private readonly Pen elipticPen = new(Color.Red, 2);
        private readonly DataAccessLayer dal = new();


        /// <summary>
        /// Load handler: fetches all chart data, enables drawing, then sets the date and draws.
        /// </summary>
        private void frmEcliptic_Load(object sender, EventArgs e)
        {
            try
            {
                // Blocks the UI thread until all eight loads finish. If any task throws, WaitAll
                // throws an AggregateException, the catch reports it, and gfrmLoading stays true,
                // so the form never draws.
                Task.WaitAll(new[]
                {
                    Task.Run(() => dal.getAllStarsAsChartData()),
                    Task.Run(() => dal.getAllMilkyWayData()),
                    Task.Run(() => dal.getAllConstellationShapesAsChartData()),
                    Task.Run(() => dal.getConstBoundaryPointsAsChartData()),
                    Task.Run(() => dal.getAllConstellationsAsChartData()),
                    Task.Run(() => dal.getAllMessierAsChartData()),
                    Task.Run(() => dal.getAllCaldwellAsChartData()),
                    Task.Run(() => dal.getAllNGCFinestAsChartData(false))
                });
                gfrmLoading = false;
                // Changing the picker's value can raise ValueChanged, which also calls drawAll;
                // the explicit call below makes sure the chart is drawn even if the value did not
                // change.
                dtpDateLocal.Value = DateTime.Now;
                drawAll();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Redraws the entire chart in layers: Milky Way, constellation borders and figures, stars,
        /// constellation names, margins and grid, ecliptic, Sun, planets, then the Messier,
        /// Caldwell and NGC objects. Later layers paint over earlier ones.
        /// </summary>
        private void drawAll()
        {
            try
            {
                string xCode = "";
                // Returns before the cursor changes, so there is nothing to restore.
                if (gfrmLoading)
                    return;
                Cursor.Current = Cursors.WaitCursor;
                // set the declination range shown
                if (chkShowMilkyWay.Checked)
                {
                    // if total outer/inner is zero then can not show
                    if (!globalSettings.MilkyWayShowOuterRegion & !globalSettings.MilkyWayShowInnerRegion)
                    {
                        // With both regions off, gMaxDec and gMinDec keep their previous values,
                        // and drawMilkyWay below draws nothing.
                        AwbMsg.MsgOK("The options to show inner and outer Milky Way regions are both switched off. See the Setup->Preferences screen, colours and fonts tab.");
                    }
                    else
                    {
                        gMaxDec = gConstMaxDecWithMilkyWay;
                        gMinDec = gConstMinDecWithMilkyWay;
                    }
                }
                else
                {
                    gMaxDec = gConstMaxDecWithoutMilkyWay;
                    gMinDec = gConstMinDecWithoutMilkyWay;
                }
                // Sized to the picture box, so a resize gives a new scale; the helpers must be
                // re-bound to the new bitmap before anything is drawn.
                gbmpChart = new Bitmap(pbEcliptic.Width, pbEcliptic.Height, PixelFormat.Format32bppPArgb);
                gGraphics.SetGraphicsObject(gbmpChart);
                dco.SetGraphicsObject(gbmpChart, globalSettings.getDSOdrawingSizes());
                gXaxisSize = pbEcliptic.Width - (GRID_MARGIN_X * 2);
                gYaxisSize = pbEcliptic.Height - (GRID_MARGIN_Y * 2);
                // Example with the designer width 1462: the x axis is 1462 − 80 = 1382 px over
                // 1440 RA minutes, about 0.9597 px per minute, so one hour of RA is 57.6 px.
                gPxlsPerRAmin = gXaxisSize / (24d * 60d); // 1440-min
                int divisor = (int)Math.Round(gMaxDec + Math.Abs(gMinDec)); // divisor 80 or 140
                // Example with height 515 and ±40°: the y axis is 395 px over 80 × 60 = 4800
                // arcmin, about 0.0823 px per arcmin, so 10° is about 49.4 px.
                gPxlsPerDecmin = (double)gYaxisSize / (divisor * GRID_MARGIN_Y); // divisor * 60-min
                if (chkShowMilkyWay.Checked)
                {
                    // Drawn first so that everything else lies on top of it; gConstSpan0hrs is
                    // false here, because it starts false and is reset at the end of each
                    // constellation pass.
                    drawMilkyWay();
                }

                // Constellation tables are 1-based, from 1 to totalConst inclusive.
                for (int xx = 1, loopTo = ChartObjectsDataSets.totalConst; xx <= loopTo; xx++)  // draw all constellations
                {
                    // The 5° allowance keeps figures and borders of constellations whose centre
                    // lies just outside the range; whatever spills over is covered by the margin
                    // fill in drawAxisAndGrid.
                    if (ChartObjectsDataSets.constellations[xx].MidDec < gMaxDec + 5d & ChartObjectsDataSets.constellations[xx].MidDec > gMinDec - 5d)
                    {
                        xCode = ChartObjectsDataSets.constellations[xx].code;
                        // Set for each constellation before its points are mapped, so that its
                        // border and figure do not split across the chart edges.
                        if (ChartObjectsDataSets.constellations[xx].Span0Hr == "Y")
                        {
                            gConstSpan0hrs = true;
                        }
                        else
                        {
                            gConstSpan0hrs = false;
                        }

                        if (chkShowConstBorder.Checked)
                        {
                            // getBoundaryPoints fills the shared gConstBoundary* fields that
                            // drawConstBoundary reads, so the two calls must stay in this order.
                            getBoundaryPoints(xCode);
                            drawConstBoundary(xCode);
                        }

                        drawConstFigure(xCode);
                    }
                }

                // Reset so that stars and every later layer use the plain RA mapping.
                gConstSpan0hrs = false;
                drawStars();
                if (chkShowConstNames.Checked)
                {
                    for (int xx = 1, loopTo1 = ChartObjectsDataSets.totalConst; xx <= loopTo1; xx++)  // name all constellations
                    {
                        // Names use the strict range with no 5° allowance, so no label is placed
                        // in the margin.
                        if (ChartObjectsDataSets.constellations[xx].MidDec < gMaxDec & ChartObjectsDataSets.constellations[xx].MidDec > gMinDec)
                        {
                            // Same x and y mapping as the plain branch of CalcXandYfromRADec, with
                            // the text placed at the constellation's middle RA and Dec.
                            gGraphics.ValrilinPrintText(ChartObjectsDataSets.constellations[xx].Name, (int)Math.Round(pbEcliptic.Width - GRID_MARGIN_X - ChartObjectsDataSets.constellations[xx].MidRA * 60d * gPxlsPerRAmin), (int)Math.Round(GRID_MARGIN_Y + (gMaxDec - ChartObjectsDataSets.constellations[xx].MidDec) * 60d * gPxlsPerDecmin), globalSettings.ColourChartConstNames,
                                                    globalSettings.FontChartConstellationName);
                        }
                    }
                }

                // Done after the sky layers, so the black margin bands hide anything drawn past
                // the plot; the ecliptic, Sun, planets and DSOs drawn afterwards are not trimmed.
                drawAxisAndGrid();
                drawEclipticLine();
                if (chkShowSun.Checked)
                {
                    drawSun();
                }

                if (chkShowPlanets.Checked)
                {
                    drawPlanets();
                }

                if (chkShowMessier.Checked)
                {
                    drawMessier();
                }

                if (chkShowCaldwell.Checked)
                {
                    drawCaldwell();
                }

                if (chkShowBestNGC.Checked)
                {
                    drawBestNGC();
                }

                // Only now is the finished bitmap shown, so the user never sees a half-drawn
                // chart.
                pbEcliptic.Image = gbmpChart;
                Cursor.Current = Cursors.Default;
            }
            catch (Exception ex)
            {
                Cursor.Current = Cursors.Default;
                // Unlike the other routines, a failure here shows MsgOK after restoring the
                // cursor.
                AwbMsg.MsgOK(ex.Message + "\r\nIn Sub: " + MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Approximates the ecliptic with a cardinal spline through five points: Dec 0 at 24 h
        /// (left edge), −23.5° at 18 h, 0 at 12 h (centre), +23.5° at 6 h and 0 at 0 h (right
        /// edge). With width 1462, the 18 h point is at x = 1422 − 1080 × 0.9597 ≈ 386.
        /// </summary>
        private void drawEclipticLine()
        {
            try
            {
                // Height/2 is the Dec 0 line only because the range is symmetric: 60 + (H − 120)/2
                // = H/2. The 1080 and 360 are RA minutes for 18 h and 6 h.
                Point[] xpoints = new[] { new Point(GRID_MARGIN_X, (int)Math.Round(pbEcliptic.Height / 2d)), new Point((int)Math.Round(pbEcliptic.Width - GRID_MARGIN_X - 1080d * gPxlsPerRAmin), (int)Math.Round(GRID_MARGIN_Y + (gMaxDec + 23.5d) * 60d * gPxlsPerDecmin)), new Point((int)Math.Round(pbEcliptic.Width / 2d), (int)Math.Round(pbEcliptic.Height / 2d)), new Point((int)Math.Round(pbEcliptic.Width - GRID_MARGIN_X - 360d * gPxlsPerRAmin), (int)Math.Round(GRID_MARGIN_Y + (gMaxDec - 23.5d) * 60d * gPxlsPerDecmin)), new Point(pbEcliptic.Width - GRID_MARGIN_X, (int)Math.Round(pbEcliptic.Height / 2d)) };
                // Uses a Graphics of its own for anti-aliasing and disposes it; gGraphics is not
                // involved.
                Graphics g = Graphics.FromImage(gbmpChart);
                g.SmoothingMode = SmoothingMode.AntiAlias;
                g.DrawCurve(elipticPen, xpoints);
                g.Dispose();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Blacks out the four margins, frames the plot, optionally adds dashed RA/Dec grid lines,
        /// and labels both axes on both sides.
        /// </summary>
        private void drawAxisAndGrid()
        {
            try
            {
                gGraphics.ValrilinFillRectangle(0, 0, pbEcliptic.Width, GRID_MARGIN_Y, Color.Black);
                gGraphics.ValrilinFillRectangle(0, pbEcliptic.Height - GRID_MARGIN_X, pbEcliptic.Width, pbEcliptic.Height, Color.Black);
                gGraphics.ValrilinFillRectangle(0, 0, GRID_MARGIN_X, pbEcliptic.Height, Color.Black);
                gGraphics.ValrilinFillRectangle(pbEcliptic.Width - GRID_MARGIN_X, 0, pbEcliptic.Width, pbEcliptic.Height, Color.Black);
                // The frame spans the plot area: the margins are subtracted on both sides, 2 × 40
                // across and 2 × 60 down.
                gGraphics.ValrilinEmptyRectangle(GRID_MARGIN_X, GRID_MARGIN_Y, pbEcliptic.Width - 80, pbEcliptic.Height - 120, Color.White, 2);

                // draw dec grid lines
                if (chkShowGrid.Checked)
                {
                    // i counts degrees down from gMaxDec. For ±40, lines are drawn at i = 10 to
                    // 70, which is Dec +30 to −30; the outer edges are left to the frame.
                    for (int i = 10, loopTo = (int)Math.Round((gMaxDec * 2) - 10d); i <= loopTo; i += 10)
                        gGraphics.ValrilinDrawLine(GRID_MARGIN_X, (int)Math.Round(GRID_MARGIN_Y + i * GRID_MARGIN_Y * gPxlsPerDecmin), pbEcliptic.Width - GRID_MARGIN_X, (int)Math.Round(GRID_MARGIN_Y + i * GRID_MARGIN_Y * gPxlsPerDecmin), globalSettings.ColourChartGridRADecLines, 1, DashStyle.Dash, globalConsts.gDashPattern1);
                }

                // draw axis values
                int fontHeightDiv2 = 7; // half the height of the font used
                string xstr;
                // Labels run from i = 0 to 2·gMaxDec, so the edges are labelled too. With
                // "+00;-00", zero falls in the first section and prints as "+00"; i = 10 under ±40
                // prints "+30".
                for (int i = 0, loopTo1 = (int)Math.Round(gMaxDec * 2); i <= loopTo1; i += 10)
                {
                    gGraphics.ValrilinPrintText((gMaxDec - i).ToString("+00;-00") + globalConsts.gDeg, 5,
                                           (int)Math.Round(GRID_MARGIN_Y + i * GRID_MARGIN_Y * gPxlsPerDecmin - fontHeightDiv2), //height ofs
                                           globalSettings.ColourChartGridAxisLines,
                                           globalSettings.FontChartGridRADecLabels);
                    // The right-hand copy starts 7 px into the right margin.
                    gGraphics.ValrilinPrintText((gMaxDec - i).ToString("+00;-00") + globalConsts.gDeg, pbEcliptic.Width - GRID_MARGIN_X + fontHeightDiv2, //width ofs
                                           (int)Math.Round(GRID_MARGIN_Y + i * GRID_MARGIN_Y * gPxlsPerDecmin - fontHeightDiv2), //height ofs
                                           globalSettings.ColourChartGridAxisLines,
                                           globalSettings.FontChartGridRADecLabels);
                }

                // draw RA grid and axis and labels
                xstr = "";
                // Hour 0 sits at the right edge and hour 24 at the left. The left one is labelled
                // "0" because it is the same RA.
                for (int i = 0; i <= 24; i++)
                {
                    if (i == 24)
                    {
                        xstr = "0";
                    }
                    else
                    {
                        xstr = i.ToString(CultureInfo.InvariantCulture) + " hr";
                    }

                    // Each hour step is 60 RA minutes. Subtracting fontHeightDiv2 roughly centres
                    // the label on its tick.
                    gGraphics.ValrilinPrintText(xstr, (int)Math.Round(pbEcliptic.Width - GRID_MARGIN_X - i * GRID_MARGIN_Y * gPxlsPerRAmin - fontHeightDiv2), GRID_MARGIN_Y - 15, globalSettings.ColourChartGridAxisLines, globalSettings.FontChartGridRADecLabels);
                    gGraphics.ValrilinPrintText(xstr, (int)Math.Round(pbEcliptic.Width - GRID_MARGIN_X - i * GRID_MARGIN_Y * gPxlsPerRAmin - fontHeightDiv2), pbEcliptic.Height - GRID_MARGIN_Y, globalSettings.ColourChartGridAxisLines, globalSettings.FontChartGridRADecLabels);
                    // Hours 0 and 24 lie on the frame, so only the inner lines are drawn.
                    if (chkShowGrid.Checked & i > 0 & i < 24)
                    {
                        gGraphics.ValrilinDrawLine((int)Math.Round(pbEcliptic.Width - GRID_MARGIN_X - i * GRID_MARGIN_Y * gPxlsPerRAmin), GRID_MARGIN_Y, (int)Math.Round(pbEcliptic.Width - GRID_MARGIN_X - i * GRID_MARGIN_Y * gPxlsPerRAmin), pbEcliptic.Height - GRID_MARGIN_Y, globalSettings.ColourChartGridRADecLines, 1, DashStyle.Dash, globalConsts.gDashPattern1);
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Collects, in table order, the RA/Dec of every boundary point whose code matches, into
        /// the shared 1-based arrays; it scans the whole boundary table on each call.
        /// </summary>
        private void getBoundaryPoints(string pConstCode)
        {
            int tmpIndex = 0;
            int maxIndex = 450;
            try
            {
                gConstBoundaryRA = new double[maxIndex + 1];
                gConstBoundaryDec = new double[maxIndex + 1];
                for (int i = 1, loopTo = ChartObjectsDataSets.TotalBoundaryPts; i <= loopTo; i++)
                {
                    if ((ChartObjectsDataSets.ConstBoundaryPoints[i].const_code ?? "") == (pConstCode ?? ""))
                    {
                        tmpIndex += 1;
                        // The arrays hold maxIndex + 1 slots, so they grow by 100 one step before
                        // the next write would run past the end.
                        if (tmpIndex == maxIndex)
                        {
                            maxIndex += 100;
                            Array.Resize(ref gConstBoundaryRA, (maxIndex) + 1);
                            Array.Resize(ref gConstBoundaryDec, (maxIndex) + 1);
                        }

                        gConstBoundaryRA[tmpIndex] = ChartObjectsDataSets.ConstBoundaryPoints[i].Ra;
                        gConstBoundaryDec[tmpIndex] = ChartObjectsDataSets.ConstBoundaryPoints[i].Dec;
                    }
                }

                // Trims to tmpIndex + 2 slots, leaving slot 0 and one slot past the last point
                // unused. With no match, the count is 0 and drawConstBoundary draws nothing.
                Array.Resize(ref gConstBoundaryRA, tmpIndex + 2);
                Array.Resize(ref gConstBoundaryDec, tmpIndex + 2);
                gConstBoundaryNbrPts = tmpIndex;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Draws the closed dashed outline through the points from getBoundaryPoints. It relies on
        /// gGraphics' current pen position, which each LineTo call continues from.
        /// </summary>
        private void drawConstBoundary(string pConstCode)   // uses chartObjects
        {
            int i;
            int currX = 0, currY = 0;
            int startPointX = 0, startPointY = 0;
            try
            {
                if (gConstBoundaryNbrPts == 0)
                {
                    return;
                }

                // Point 1 starts the outline and is the target of the final closing line.
                CalcXandYfromRADec(gConstBoundaryRA[1], gConstBoundaryDec[1], ref startPointX, ref startPointY);
                gGraphics.ValrilinDrawPoint(startPointX, startPointY, globalSettings.ColourChartConstBorderLine, 2);
                int loopTo = gConstBoundaryNbrPts;
                for (i = 2; i <= loopTo; i++)
                {
                    CalcXandYfromRADec(gConstBoundaryRA[i], gConstBoundaryDec[i], ref currX, ref currY);
                    // At point 16 of "SER", the first part is closed back to its start, and point
                    // 16 becomes the start that the final line at the end closes to.
                    if (pConstCode == "SER" & i == 16) // hack, Serpens is drawn as two separate parts
                    {
                        gGraphics.ValrilinDrawLineTo(startPointX, startPointY, globalSettings.ColourChartConstBorderLine, 1, DashStyle.Dash);
                        gGraphics.ValrilinDrawPoint(currX, currY, globalSettings.ColourChartConstBorderLine, 2);
                        startPointX = currX;
                        startPointY = currY;
                    }
                    else
                    {
                        gGraphics.ValrilinDrawLineTo(currX, currY, globalSettings.ColourChartConstBorderLine, 1, DashStyle.Dash);
                    }
                }

                gGraphics.ValrilinDrawLineTo(startPointX, startPointY, globalSettings.ColourChartConstBorderLine, 1, DashStyle.Dash);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Fills or outlines the outer and then the inner Milky Way region. Each region's ring is
        /// formed by its top edge read forward and its bottom edge read backward, so the polygon
        /// goes round without crossing itself.
        /// </summary>
        private void drawMilkyWay()
        {
            try
            {
                var drawMilky = new milyWayDrawingUtils();
                double Ra, Dec;
                int X = 0, Y = 0;
                // index used as total number of milky way points may change depending on
                //  magnitude filters
                int totMilkyWay = ChartObjectsDataSets.totalMilkyWayOuterTopLoaded + ChartObjectsDataSets.totalMilkyWayOuterBottomLoaded;
                int indxPoints = 0; // one slot a point: a spare slot would add a corner at (0,0) to the fill
                var xpoints = new Point[totMilkyWay];
                if (globalSettings.MilkyWayShowOuterRegion)
                {
                    // Each read goes through wrapIndex, so the ring starts at the edge's least RA.
                    for (var i = 0; i <= ChartObjectsDataSets.totalMilkyWayOuterTopLoaded - 1; i++)
                    {
                        Ra = ChartObjectsDataSets.milyWayOuterRegionTopRADec[wrapIndex(ChartObjectsDataSets.milyWayOuterRegionTopRADec, i)].X;
                        Dec = ChartObjectsDataSets.milyWayOuterRegionTopRADec[wrapIndex(ChartObjectsDataSets.milyWayOuterRegionTopRADec, i)].Y;
                        CalcXandYfromRADec(Ra, Dec, ref X, ref Y);
                        if (i == 0)
                        {
                            // The first top point only moves the pen; every later point draws a
                            // segment.
                            gGraphics.VALRILINCurrentX = X;
                            gGraphics.VALRILINCurrentY = Y;
                        }
                        else
                        {
                            gGraphics.ValrilinDrawLineTo(X, Y, globalSettings.MilkyWayOuterRegionColour, 2);
                        }

                        xpoints[indxPoints].X = X;
                        xpoints[indxPoints].Y = Y;
                        indxPoints += 1;
                    }

                    // Going backwards, the first step draws from the end of the top edge across to
                    // the bottom edge; at i == 0 the pen only moves.
                    for (int i = ChartObjectsDataSets.totalMilkyWayOuterBottomLoaded - 1; i >= 0; i -= 1)
                    {
                        Ra = ChartObjectsDataSets.milyWayOuterRegionBottomRADec[wrapIndex(ChartObjectsDataSets.milyWayOuterRegionBottomRADec, i)].X;
                        Dec = ChartObjectsDataSets.milyWayOuterRegionBottomRADec[wrapIndex(ChartObjectsDataSets.milyWayOuterRegionBottomRADec, i)].Y;
                        CalcXandYfromRADec(Ra, Dec, ref X, ref Y);
                        if (i == 0)
                        {
                            gGraphics.VALRILINCurrentX = X;
                            gGraphics.VALRILINCurrentY = Y;
                        }
                        else
                        {
                            gGraphics.ValrilinDrawLineTo(X, Y, globalSettings.MilkyWayOuterRegionColour, 2);
                        }

                        xpoints[indxPoints].X = X;
                        xpoints[indxPoints].Y = Y;
                        indxPoints += 1;
                    }

                    if (!globalSettings.MilkyWayDrawAsLine)
                    {
                        // The polygon joins the last bottom point back to the first top point on
                        // its own.
                        gGraphics.ValrilinFillPolygon(xpoints, globalSettings.MilkyWayOuterRegionColour);
                    }
                }

                if (globalSettings.MilkyWayShowInnerRegion)
                {
                    // A fresh array, because the inner count can differ from the outer one.
                    xpoints = new Point[ChartObjectsDataSets.totalMilkyWayInnerTopLoaded + ChartObjectsDataSets.totalMilkyWayInnerBottomLoaded];
                    indxPoints = 0;
                    for (var i = 0; i <= ChartObjectsDataSets.totalMilkyWayInnerTopLoaded - 1; i++)
                    {
                        Ra = ChartObjectsDataSets.milyWayInnerRegionTopRADec[wrapIndex(ChartObjectsDataSets.milyWayInnerRegionTopRADec, i)].X;
                        Dec = ChartObjectsDataSets.milyWayInnerRegionTopRADec[wrapIndex(ChartObjectsDataSets.milyWayInnerRegionTopRADec, i)].Y;
                        CalcXandYfromRADec(Ra, Dec, ref X, ref Y);
                        if (i == 0)
                        {
                            gGraphics.VALRILINCurrentX = X;
                            gGraphics.VALRILINCurrentY = Y;
                        }
                        else
                        {
                            gGraphics.ValrilinDrawLineTo(X, Y, globalSettings.MilkyWayInnerRegionColour, 2);
                        }

                        xpoints[indxPoints].X = X;
                        xpoints[indxPoints].Y = Y;
                        indxPoints += 1;
                    }

                    for (int i = ChartObjectsDataSets.totalMilkyWayInnerBottomLoaded - 1; i >= 0; i -= 1)
                    {
                        Ra = ChartObjectsDataSets.milyWayInnerRegionBottomRADec[wrapIndex(ChartObjectsDataSets.milyWayInnerRegionBottomRADec, i)].X;
                        Dec = ChartObjectsDataSets.milyWayInnerRegionBottomRADec[wrapIndex(ChartObjectsDataSets.milyWayInnerRegionBottomRADec, i)].Y;
                        CalcXandYfromRADec(Ra, Dec, ref X, ref Y);
                        if (i == 0)
                        {
                            gGraphics.VALRILINCurrentX = X;
                            gGraphics.VALRILINCurrentY = Y;
                        }
                        else
                        {
                            gGraphics.ValrilinDrawLineTo(X, Y, globalSettings.MilkyWayInnerRegionColour, 2);
                        }

                        xpoints[indxPoints].X = X;
                        xpoints[indxPoints].Y = Y;
                        indxPoints += 1;
                    }

                    if (!globalSettings.MilkyWayDrawAsLine)
                    {
                        gGraphics.ValrilinFillPolygon(xpoints, globalSettings.MilkyWayInnerRegionColour);
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Each Milky Way edge is a loop around the sky. Read from its point of least RA, an edge
        /// runs from 0h to 24h across the chart, and the ring of both edges does not cut across
        /// the chart where the RA wraps.
        /// </summary>
        private static int wrapIndex(PointF[] pEdge, int i)
        {
            // Linear search for the smallest RA. It runs on every lookup, so each edge costs
            // quadratic time. Example: RAs [20, 23, 1, 5, 10] give least = 2, so i = 0 reads index
            // 2 (1 h) and i = 4 reads (4 + 2) % 5 = 1 (23 h).
            int least = 0;
            for (int j = 1; j < pEdge.Length; j++)
                if (pEdge[j].X < pEdge[least].X)
                    least = j;
            return (i + least) % pEdge.Length;
        }

        /// <summary>
        /// Draws stars of magnitude 4.5 or brighter inside the Dec range, and names those brighter
        /// than 3 when the checkbox is on.
        /// </summary>
        private void drawStars()
        {
            double Ra, Dec, starMag;
            int xPos = 0;
            int yPos = 0;
            try
            {
                // draw stars
                int loopTo = ChartObjectsDataSets.starsMag9.TotalStars;
                for (int i = 1; i <= loopTo; i++)
                {
                    starMag = ChartObjectsDataSets.starsMag9.pos[i].MagVisual;
                    Ra = ChartObjectsDataSets.starsMag9.pos[i].RA;
                    Dec = ChartObjectsDataSets.starsMag9.pos[i].Dec;
                    if (Dec > gMinDec & Dec < gMaxDec & starMag <= 4.5d)
                    {
                        // Convert.ToInt32 rounds half to even, so magnitude 2.5 becomes 2 and 3.5
                        // becomes 4.
                        drawStar(Ra, Dec, ref xPos, ref yPos, Convert.ToInt32(starMag), ChartObjectsDataSets.starsMag9.pos[i].SpectralType);

                        // name brightest stars  
                        if (starMag < 3d & chkShowBrightStarNames.Checked)
                        {
                            // The name goes 10 px right of and 5 px above the star's pixel, which
                            // drawStar returns.
                            gGraphics.VALRILINCurrentX = xPos + 10;
                            gGraphics.VALRILINCurrentY = yPos - 5;
                            gGraphics.ValrilinPrintText(ChartObjectsDataSets.starsMag9.pos[i].Name, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Traces one constellation's figure from the whole figure table in table order. A point
        /// with seq 1 starts a new stroke; any other point draws a line from the previous one.
        /// </summary>
        private void drawConstFigure(string pConstCode)
        {
            int X = 0;
            int Y = 0;
            try
            {
                int loopTo = ChartObjectsDataSets.totalConstFigPts;
                for (int i = 1; i <= loopTo; i++)
                {
                    if ((ChartObjectsDataSets.constFigure[i].ConstCode ?? "") == (pConstCode ?? ""))
                    {
                        int seq = ChartObjectsDataSets.constFigure[i].seq;
                        double Ra = ChartObjectsDataSets.constFigure[i].Ra;
                        double Dec = ChartObjectsDataSets.constFigure[i].Dec;
                        CalcXandYfromRADec(Ra, Dec, ref X, ref Y);
                        if (seq == 1)
                        {
                            gGraphics.VALRILINCurrentX = X;
                            gGraphics.VALRILINCurrentY = Y;
                        }
                        else
                        {
                            gGraphics.ValrilinDrawLineTo(X, Y, globalSettings.ColourChartConstShapes, 1);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Maps the star, returns its pixel through the ref arguments (which are zeroed first, so
        /// they stay 0 if mapping fails) and draws it.
        /// </summary>
        private void drawStar(double p_ra, double p_dec, ref int p_x_pos, ref int p_y_pos, int p_mag, string p_spectralType)
        {
            int x = 0;
            int y = 0;
            try
            {
                p_x_pos = 0;
                p_y_pos = 0;
                CalcXandYfromRADec(p_ra, p_dec, ref x, ref y);
                p_x_pos = x;
                p_y_pos = y;
                gGraphics.VALRILINCurrentX = x;
                gGraphics.VALRILINCurrentY = y; // used to position text

                // When spectral colour is off, an empty spectral type is passed.
                if (globalSettings.StarsDrawUsingSpectralColour)
                {
                    dco.DrawStar(p_mag, x, y, p_spectralType);
                }
                else
                {
                    dco.DrawStar(p_mag, x, y, ""); // passes in empty spectral type
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Plots planets 1 to 8 at their RA/Dec for the picker's date, labelled 12 px up and right.
        /// There is no Dec-range check.
        /// </summary>
        private void drawPlanets()
        {
            int X = 0;
            int Y = 0;
            try
            {
                var cDateTime = GetCurrentDateTimeLatLong(dtpDateLocal.Value.Date, DateTime.Now); // always uses now
                // Must come before the loop, which reads the planetData tables.
                planets.CalcPlanetPositions(cDateTime.localDate, cDateTime.timeZone, cDateTime.daylightSaving, cDateTime.latitudeDegrees, cDateTime.longitudeDegrees);

                for (int i = 1; i <= 8; i++)
                {
                    var excelData = radec.RADecToAltAz(ChartObjectsDataSets.planetData.RA[i], ChartObjectsDataSets.planetData.Dec[i], cDateTime.longitudeDegrees, cDateTime.latitudeRads, cDateTime.localDay, cDateTime.localMonth, cDateTime.localYear, cDateTime.localTime, cDateTime.daylightSaving, cDateTime.timeZone);
                    CalcXandYfromRADec(ChartObjectsDataSets.planetData.RA[i], ChartObjectsDataSets.planetData.Dec[i], ref X, ref Y);
                    // & binds tighter than |, so a planet is drawn when it is above the horizon,
                    // or when it is below and the preference allows that.
                    if (excelData.Alt >= 0d | excelData.Alt < 0d & globalSettings.SolarSystemShowPlanetsAndSunBelowHorizon)
                    {
                        dco.DrawDSO(DrawConstObject.DSOCatalogue.Planets, "PLT", false, X, Y, (float)ChartObjectsDataSets.planetData.Mag[i], -99);
                        gGraphics.VALRILINCurrentX = X + 12;
                        gGraphics.VALRILINCurrentY = Y - 12;
                        gGraphics.ValrilinPrintText(ChartObjectsDataSets.planetData.pname[i], gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void drawMessier()
        {
            // The Messier table is read at fixed indexes 1 to 110, as the other charts do.
            for (int i = 1; i <= 110; i++)
                drawDSO(DrawConstObject.DSOCatalogue.Messier, ChartObjectsDataSets.messier[i].chartObjectType, ChartObjectsDataSets.messier[i].RA, ChartObjectsDataSets.messier[i].Dec, ChartObjectsDataSets.messier[i].Mag, ChartObjectsDataSets.messier[i].maxSizeArcMins, "M " + ChartObjectsDataSets.messier[i].no.ToString(CultureInfo.InvariantCulture));
        }

        private void drawCaldwell()
        {
            // Caldwell labels read "C " plus the number, for example "C 14".
            for (int i = 1; i <= ChartObjectsDataSets.CaldwellNbrLoaded; i++)
                drawDSO(DrawConstObject.DSOCatalogue.Caldwell, ChartObjectsDataSets.caldwell[i].chartObjectType, ChartObjectsDataSets.caldwell[i].RA, ChartObjectsDataSets.caldwell[i].Dec, ChartObjectsDataSets.caldwell[i].Mag, ChartObjectsDataSets.caldwell[i].maxSizeArcMins, "C " + ChartObjectsDataSets.caldwell[i].no.ToString(CultureInfo.InvariantCulture));
        }

        private void drawBestNGC()
        {
            for (int i = 1; i <= ChartObjectsDataSets.NGCFinest.Total; i++)
            {
                var ngc = ChartObjectsDataSets.NGCFinest.pos[i];
                // Objects that are also Messier or Caldwell objects are drawn here only when the
                // preferences ask for those duplicates, as on the other charts.
                if ((ngc.CaldwellNbr.Length > 0 & globalSettings.NGCBestDisplayCaldwell) || (ngc.MsrNbr.Length > 0 & globalSettings.NGCBestDisplayMessier) || (ngc.CaldwellNbr.Length == 0 & ngc.MsrNbr.Length == 0))
                    drawDSO(DrawConstObject.DSOCatalogue.NGCFinest, ngc.chartObjectType, ngc.RA, ngc.Dec, ngc.Magnitude, ngc.maxSizeArcMins, (ngc.ngcoric == "N" ? "NGC " : "IC ") + ngc.id);
            }
        }

        /// <summary>
        /// Draws one deep sky object with its label, when it lies inside the declination range.
        /// </summary>
        private void drawDSO(DrawConstObject.DSOCatalogue pCatalogue, string pChartObjectType, double pRA, double pDec, double pMag, int pSize, string pLabel)
        {
            int X = 0;
            int Y = 0;
            try
            {
                // The limits are strict, so an object exactly on gMinDec or gMaxDec is skipped.
                if (pDec > gMinDec & pDec < gMaxDec)
                {
                    CalcXandYfromRADec(pRA, pDec, ref X, ref Y);
                    dco.DrawDSO(pCatalogue, pChartObjectType, false, X, Y, (float)pMag, pSize);
                    // The label goes 10 px right of and 10 px above the symbol.
                    gGraphics.VALRILINCurrentX = X + 10;
                    gGraphics.VALRILINCurrentY = Y - 10;
                    gGraphics.ValrilinPrintText(pLabel, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Computes the Sun's RA/Dec for the picker's date and draws it whatever its altitude or
        /// declination.
        /// </summary>
        private void drawSun()
        {
            try
            {
                int X = 0;
                int Y = 0;
                var sun = new Sun();
                double sunRA = 0d, sunDec = 0d, E = 0d;
                var cDateTime = GetCurrentDateTimeLatLong(dtpDateLocal.Value.Date, DateTime.Now); // always uses now
                // SunRiseSet is called before SunRADec on the same Sun instance.
                sun.SunRiseSet(cDateTime.localDate, cDateTime.daylightSaving, cDateTime.timeZone, cDateTime.longitudeDegrees, cDateTime.latitudeDegrees);
                sun.SunRADec(cDateTime.localDay, cDateTime.localMonth, cDateTime.localYear, cDateTime.localHr, cDateTime.localMin, cDateTime.timeZone, cDateTime.daylightSaving, ref sunRA, ref sunDec, ref E);
                var excelData = radec.RADecToAltAz(sunRA, sunDec, cDateTime.longitudeDegrees, cDateTime.latitudeRads, cDateTime.localDay, cDateTime.localMonth, cDateTime.localYear, cDateTime.localTime, cDateTime.daylightSaving, cDateTime.timeZone);
                CalcXandYfromRADec(sunRA, sunDec, ref X, ref Y);
                dco.DrawSun(X, Y);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Maps RA (hours) and Dec (degrees) to bitmap pixels, with RA growing leftward and Dec
        /// upward. Example, 1462 × 515 at ±40: RA 6 h gives 1382 − 345.5 + 40 = 1076.5, which
        /// rounds to 1076 (half to even), and Dec 0 gives 455 − 197.5 ≈ 258.
        /// </summary>
        private void CalcXandYfromRADec(double pRA, double pDec, ref int pX, ref int pY)
        {
            try
            {
                double adjustForSpan0hrs = 0d;
                if (gConstSpan0hrs)
                {
                    // For RA under 12 h, the +24 and −24 cancel and x is unchanged. For 12 h or
                    // more, RA − 24 goes negative, so the point moves one width right: 23 h lands
                    // near 1422 + 57.6 ≈ 1480, off the 1462-px bitmap.
                    if (pRA < 12d)
                    {
                        adjustForSpan0hrs = pRA + gConstMaxRA;
                    }
                    else
                    {
                        adjustForSpan0hrs = pRA;
                    }

                    pX = (int)(Math.Round(((gXaxisSize) - (adjustForSpan0hrs - gConstMaxRA) * 60d * gPxlsPerRAmin) + GRID_MARGIN_X));
                }
                else
                {
                    pX = Convert.ToInt32((gXaxisSize) - ((pRA - gConstMinRA) * 60d * gPxlsPerRAmin) + GRID_MARGIN_X);
                }

                // gMinDec maps to the plot bottom (H − 60) and gMaxDec to its top at y = 60.
                pY = Convert.ToInt32((gYaxisSize + GRID_MARGIN_Y) - ((pDec - gMinDec) * 60d * gPxlsPerDecmin));
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void frmEcliptic_SizeChanged(object sender, EventArgs e)
        {
            try
            {
                // Skipped while minimized and during loading. The picture box is refreshed before
                // the new bitmap is built at the new size.
                if (WindowState != FormWindowState.Minimized && !gfrmLoading)
                { pbEcliptic.Refresh(); drawAll(); }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Shared by all checkboxes. Every toggle rebuilds the whole chart.
        /// </summary>
        private void chkShowObjects_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                if (!gfrmLoading)
                    drawAll();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Shows, in lblAltAzNow, the altitude and azimuth for the current time and location of the
        /// sky point under the pointer. Values are not clamped, so the margins give RA below 0 or
        /// above 24 and Dec outside the range.
        /// </summary>
        private void pbEcliptic_MouseMove(object sender, MouseEventArgs e)
        {
            try
            {
                int m_x = e.X;
                int m_y = e.Y;
                // The inverse of CalcXandYfromRADec: the RA and Dec under the pointer.
                double radRA = (gXaxisSize + GRID_MARGIN_X - m_x) / (60d * gPxlsPerRAmin);
                double radDec = gMinDec + (gYaxisSize + GRID_MARGIN_Y - m_y) / (60d * gPxlsPerDecmin);
                int raHr = 0;
                int raMin = 0;
                double raSec = 0.0d;
                int decDegs = 0;
                int decMin = 0;
                double decSec = 0.0d;
                calc.DecimalToHMS(radRA, ref raHr, ref raMin, ref raSec);
                calc.DecimalToHMS(radDec, ref decDegs, ref decMin, ref decSec);

                // update alt / az
                var cDate = GetCurrentDateTimeLatLong(DateTime.Now, DateTime.Now);
                var altaz = radectoaltaz.RADecToAltAz(radRA, radDec, cDate.longitudeDegrees, cDate.latitudeRads, cDate.localDay, cDate.localMonth, cDate.localYear, cDate.localTime, cDate.daylightSaving, cDate.timeZone);
                // Altitude prints signed with two digits, such as "+05", and azimuth with three
                // digits, such as "087".
                lblAltAzNow.Text = altaz.Alt.ToString("+00;-00") + " / " + altaz.Az.ToString("000");
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void btnDayPlusOne_Click(object sender, EventArgs e)
        {
            // Setting Value raises ValueChanged, which does the redraw.
            dtpDateLocal.Value = dtpDateLocal.Value.AddDays(1d);
        }

        private void btnDayMinusOne_Click(object sender, EventArgs e)
        {
            dtpDateLocal.Value = dtpDateLocal.Value.AddDays(-1d);
        }

        private void dtpDateLocal_ValueChanged(object sender, EventArgs e)
        {
            try
            {
                // drawAll returns at once while loading and reports its own errors.
                drawAll();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
