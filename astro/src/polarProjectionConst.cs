/*
 * Projects constellation charts onto a polar grid centred on the celestial pole nearest the chart,
 * turning RA/Dec into bitmap pixels and back. calcPolarConstGridParameters must run first: it
 * stores the grid centre, the scale (PolarPixelsPerMin) and the pole's pixel row (PolarYorigin) in
 * the currConst. calcPolarXYfromRADec places each sky point on a circle round the pole, with
 * radius set by declination and angle by RA offset from the grid centre. calcRAandDecFromPolarXY
 * reverses that mapping. drawPolarRAandDecGrid recomputes the parameters and then draws
 * declination arcs and straight RA meridians. Exceptions are handed to AwbMsg.MsgFatal rather than
 * thrown.
 */
using EvroRio;
using ObneFen;
using System;
using System.Linq;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using static astro.constDataItems;

namespace astro
{
    /// <summary>
    /// Its only field is a Calculatiions helper, so all projection state travels in the currConst
    /// passed to each method.
    /// </summary>
    public class polarProjectionConst
    {
        /// <summary>
        /// In the code shown, this is used only to split decimal RA hours into hours and minutes
        /// for labels.
        /// </summary>
        Calculatiions calc = new Calculatiions();

        /// <summary>
        /// Recomputes the grid parameters into pCurrConst, then draws one curve per declination
        /// step and one straight meridian per RA step. The chart border (start/end RA and Dec) is
        /// always drawn in the axis colour; inner lines are drawn only when pDrawGridLines is set.
        /// </summary>
        public void drawPolarRAandDecGrid(bool pDrawGridLines, double pZoomAmount, ref DrawGraphics pGraphics, int pBitmapVirtualWidth, int pBitmapVirtualHeight, ref currConst pCurrConst, int pEndOfDragOffsetX, int pEndOfDragOffsetY)
        {
            try
            {
                int xNumLines;          // Number of vertical lines to cover the page.
                int yNumLines;          // Number of horizontal lines to cover the page.
                int gridIncrementRAmin;     //  Amount between gridlines
                int gridIncrementDecDeg;    //  Amount between gridlines
                int iRA = 0, iDec = 0;
                int hr1 = 0, min1 = 0;
                double sec1 = 0.0;
                int hr2 = 0, min2 = 0;
                double sec2 = 0.0;


                //  Increment amount between gridlines. Default:  Every 1 hr and every 10 deg.  Might change below based on zoom factor
                gridIncrementDecDeg = 10;
                // The zoom checks run in rising order, so the last threshold passed wins, e.g.
                // zoom 8 with the setting on gives 2 degree and 15 minute spacing; with the
                // setting off the defaults stay at every zoom.
                gridIncrementRAmin = 60;

                if (pZoomAmount > 2.0 && globalSettings.StarChartAutoIncreaseGridOnHighZoom)
                {
                    gridIncrementDecDeg = 5;
                    gridIncrementRAmin = 30;
                }
                if (pZoomAmount > 6.0 && globalSettings.StarChartAutoIncreaseGridOnHighZoom)
                {
                    gridIncrementDecDeg = 2;
                    gridIncrementRAmin = 15;
                }
                if (pZoomAmount > 10.0 && globalSettings.StarChartAutoIncreaseGridOnHighZoom)
                {
                    gridIncrementDecDeg = 1;
                    gridIncrementRAmin = 5;
                }

                //  Calc constant grid parameters
                calcPolarConstGridParameters(pBitmapVirtualWidth, pBitmapVirtualHeight, ref pCurrConst);


                //  Find the number of lines in both X and Y directions to display.
                if (pCurrConst.span0hrs)
                {
                    // Counts RA steps, not points. For example, startRA 20, endRA 2 and 30 minute
                    // spacing give (24-20+2)/0.5 = 12 steps, and the arrays below hold 13 points.
                    xNumLines = Convert.ToInt32((24 - pCurrConst.startRA + pCurrConst.endRA) / ((double)gridIncrementRAmin / 60));
                    Convert.ToSingle(pCurrConst.endRA);
                }
                else
                {
                    xNumLines = Convert.ToInt32((pCurrConst.endRA - pCurrConst.startRA) / ((double)gridIncrementRAmin / 60));
                    Convert.ToSingle(pCurrConst.endRA);
                }
                yNumLines = Convert.ToInt32((double)Math.Abs(pCurrConst.endDec - pCurrConst.startDec) / ((double)10));
                Convert.ToSingle(pCurrConst.endDec);


                //  Create RA/DEC line pens
                using (Pen gridPen = new Pen(Color.FromArgb(128, globalSettings.ColourChartGridRADecLines), 1.0f))
                {
                    using (Pen gridPenBigLines = new Pen(Color.FromArgb(128, globalSettings.ColourChartGridAxisLines), 1.0f))
                    {
                        // Set before any line is drawn, so the curves and labels that follow are
                        // antialiased.
                        pGraphics.GraphicsObject.SmoothingMode = SmoothingMode.AntiAlias;

                        int maxRAindex;
                        Point[] verticalGridLinesPVarray;
                        int ii;
                        Point polarGridLinesDec0, polarGridLinesDec90;

                        //  Draw DEC grid lines and labels
                        for (int iDecDeg = pCurrConst.startDec; iDecDeg <= pCurrConst.endDec; iDecDeg = (iDecDeg < pCurrConst.endDec && iDecDeg + gridIncrementDecDeg > pCurrConst.endDec) ? pCurrConst.endDec : iDecDeg + gridIncrementDecDeg)
                        {
                            // A fresh point array is built for each declination. The loop header
                            // steps by gridIncrementDecDeg but clamps the last step onto endDec,
                            // e.g. -10, 0, 10, 20 and then 25 when endDec is 25, so the border
                            // curve is always drawn.
                            verticalGridLinesPVarray = new Point[xNumLines + 1];
                            maxRAindex = 0;
                            // Bounded by the point count rather than the RA value, because when
                            // the range crosses 0 hr the RA wraps, e.g. 22, 23, 0, 1, and never
                            // climbs to endRA.
                            for (double iRAhr = pCurrConst.startRA; maxRAindex <= xNumLines; )
                            {
                                calcPolarXYfromRADec(iRAhr, iDecDeg, ref iRA, ref iDec, pBitmapVirtualWidth, pBitmapVirtualHeight, pCurrConst, pEndOfDragOffsetX, pEndOfDragOffsetY);

                                //  Draw axis cross markers when no grid lines are shown
                                if (!pDrawGridLines && iRAhr == pCurrConst.startRA | (iRAhr == pCurrConst.endRA | iDecDeg == pCurrConst.startDec | (iDecDeg == pCurrConst.endDec)))
                                {
                                    // The single '|' operators bind tighter than '&&', so these
                                    // crosses appear only with grid lines off, at each point on
                                    // the start or end Dec curve and at the start or end RA of
                                    // every curve.
                                    pGraphics.ValrilinDrawLine(iRA - 5, iDec, iRA + 5, iDec, globalSettings.ColourChartGridAxisLines, 1, DashStyle.Solid);
                                    pGraphics.ValrilinDrawLine(iRA, iDec - 5, iRA, iDec + 5, globalSettings.ColourChartGridAxisLines, 1, DashStyle.Solid);
                                }

                                //  Label axis
                                calc.DecimalToHMS(iRAhr, ref hr1, ref min1, ref sec1);
                                // Plot labels of RA and Decs on X and Y axis
                                if (iDecDeg == pCurrConst.startDec)
                                    pGraphics.ValrilinPrintText(hr1.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + ":" + min1.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + " hr", iRA - 5, iDec + 15, globalSettings.ColourChartGridAxisLines, globalSettings.FontChartGridAxisLabels);
                                // RA labels sit 15 px below points on the startDec curve and 25 px
                                // above points on the endDec curve.
                                if (iDecDeg == pCurrConst.endDec)
                                    pGraphics.ValrilinPrintText(hr1.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + ":" + min1.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + " hr", iRA - 5, iDec - 25, globalSettings.ColourChartGridAxisLines, globalSettings.FontChartGridAxisLabels);
                                // Declination labels go beside the two border meridians, to the
                                // right at startRA and shifted left at endRA.
                                if (iRAhr == pCurrConst.startRA)
                                    pGraphics.ValrilinPrintText(iDecDeg.ToString("+00;-00", System.Globalization.CultureInfo.InvariantCulture) + globalConsts.gDeg, iRA + 10, iDec - 5, globalSettings.ColourChartGridAxisLines, globalSettings.FontChartGridAxisLabels);
                                if (iRAhr == pCurrConst.endRA)
                                    pGraphics.ValrilinPrintText(iDecDeg.ToString("+00;-00", System.Globalization.CultureInfo.InvariantCulture) + globalConsts.gDeg, iRA - 35, iDec, globalSettings.ColourChartGridAxisLines, globalSettings.FontChartGridAxisLabels);


                                //  Draw dec and hr label at zoom > x and for every gridline.. 
                                if (pZoomAmount > 1)
                                {
                                    // When zoomed past 1, each grid intersection gets a combined
                                    // "dec / hh:mm hr" label in the half-transparent grid colour.
                                    if (pDrawGridLines)
                                    {
                                        //  Draw RA/dec labels
                                        pGraphics.VALRILINCurrentX = iRA - 35;
                                        pGraphics.VALRILINCurrentY = iDec;
                                        calc.DecimalToHMS(iRAhr, ref hr2, ref min2, ref sec2);
                                        string strTxt = iDecDeg.ToString("+00;-00", System.Globalization.CultureInfo.InvariantCulture) + globalConsts.gDeg + " / " + hr2.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + ":" + min2.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + " hr";
                                        pGraphics.ValrilinPrintText(strTxt, pGraphics.VALRILINCurrentX, pGraphics.VALRILINCurrentY, Color.FromArgb(128, globalSettings.ColourChartGridRADecLines), globalSettings.FontChartGridRADecLabels);
                                    }
                                }

                                //  Store the point for this dec curve
                                verticalGridLinesPVarray[maxRAindex] = new Point(iRA, iDec);
                                // maxRAindex both fills the array and ends the RA loop after
                                // xNumLines + 1 points.
                                maxRAindex++;

                                // Steps in hours and wraps at 24, keeping RA in 0..24 for both the
                                // projection and the label formatting.
                                iRAhr += (double)gridIncrementRAmin / 60;
                                if (iRAhr >= 24)
                                    iRAhr = 0;
                            }

                            //  Draw grid
                            if (iDecDeg == pCurrConst.startDec | iDecDeg == pCurrConst.endDec)
                                pGraphics.GraphicsObject.DrawCurve(gridPenBigLines, verticalGridLinesPVarray);
                            // DrawCurve fits a smooth spline through the projected points, so the
                            // declination circles look like arcs rather than polylines.
                            if (pDrawGridLines && !(iDecDeg == pCurrConst.startDec) && !(iDecDeg == pCurrConst.endDec))
                                pGraphics.GraphicsObject.DrawCurve(gridPen, verticalGridLinesPVarray);
                        }

                        //  Draw RA grid lines
                        ii = 0;
                        // Meridians use the same start, step and wrap as the declination points,
                        // so each line passes through the matching curve points.
                        for (double ipVRArastart = pCurrConst.startRA; ii <= xNumLines; ii++)
                        {
                            // In this projection meridians are straight lines through the pole, so
                            // projecting the two declination ends is enough to draw each one.
                            calcPolarXYfromRADec(ipVRArastart, pCurrConst.startDec, ref iRA, ref iDec, pBitmapVirtualWidth, pBitmapVirtualHeight, pCurrConst, pEndOfDragOffsetX, pEndOfDragOffsetY);
                            polarGridLinesDec0 = new Point(iRA, iDec);
                            calcPolarXYfromRADec(ipVRArastart, pCurrConst.endDec, ref iRA, ref iDec, pBitmapVirtualWidth, pBitmapVirtualHeight, pCurrConst, pEndOfDragOffsetX, pEndOfDragOffsetY);
                            polarGridLinesDec90 = new Point(iRA, iDec);

                            if (ipVRArastart == pCurrConst.startRA | ipVRArastart == pCurrConst.endRA)
                                pGraphics.ValrilinDrawLine(polarGridLinesDec0.X, polarGridLinesDec0.Y, polarGridLinesDec90.X, polarGridLinesDec90.Y, Color.FromArgb(128, globalSettings.ColourChartGridAxisLines), 1, DashStyle.Solid);
                            if (pDrawGridLines && !(ipVRArastart == pCurrConst.startRA) && !(ipVRArastart == pCurrConst.endRA))
                                pGraphics.ValrilinDrawLine(polarGridLinesDec0.X, polarGridLinesDec0.Y, polarGridLinesDec90.X, polarGridLinesDec90.Y, Color.FromArgb(128, globalSettings.ColourChartGridRADecLines), 1, DashStyle.Solid);

                            ipVRArastart += gridIncrementRAmin / (double)60;
                            if (ipVRArastart >= 24)
                                ipVRArastart = 0;
                        }

                    }
                }


            }
            catch (Exception ex)
            {
                // The method ends without drawing the rest of the grid; the message carries the
                // method name.
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        //  This function calcs the virtual Bppm (X, Y coords) given an RA/DEC coord, the bitmap that it will be plotted on and the current chart constraints
        public void calcPolarXYfromRADec(double pRA, double pDec, ref int pX, ref int py, int pVirtualBmpWidth, int pVirtualBmpHeight, currConst pCurrConst, int pEndOfDragOffsetX, int pEndOfDragOffsetY)
        {
            try
            {
                // RA arrives in hours and is turned into degrees, at 15 per hour, so it can be
                // compared with the centre RA as an angle.
                pRA *= 15;
                double deltaRA = pCurrConst.gridCentreRA * 15 - pRA;
                double deltaDec;

                if (pCurrConst.gridCentreDec >= 0)
                {
                    // Radius from the north pole in pixels: degrees from the pole times 60
                    // arcminutes times pixels per arcminute.
                    deltaDec = (90 - pDec) * pCurrConst.PolarPixelsPerMin * 60;
                }
                else
                {
                    // For southern charts this radius is negative. The mirrored X below and the
                    // shared Y formula then put the grid centre above the pole instead of below
                    // it.
                    deltaDec = (-90 - pDec) * pCurrConst.PolarPixelsPerMin * 60;
                }

                // Horizontal offset from the pole. RA below the centre gives a positive deltaRA,
                // so RA grows towards the left in both hemispheres.
                double X = Math.Sin(deltaRA * (Math.PI / 180)) * deltaDec;

                if (pCurrConst.gridCentreDec >= 0)
                {
                    // Worked example: centre RA 6 hr, Dec 60, PolarPixelsPerMin 0.05. Then RA 6,
                    // Dec 60 gives radius 90 and lands at (W/2, origin+90), while RA 3 gives
                    // deltaRA 45 and lands about 64 px right and 64 px below the pole.
                    pX = (int)Math.Round(pVirtualBmpWidth / 2.0 + X);
                    // Vertical offset from the pole is r*cos(deltaRA). The sign of the cosine is
                    // kept, so points more than 6 hr of RA from the grid centre lie on the far
                    // side of the pole.
                    py = (int)Math.Round((pCurrConst.PolarYorigin + Math.Cos(deltaRA * (Math.PI / 180)) * deltaDec));
                }
                else
                {
                    pX = (int)Math.Round(pVirtualBmpWidth / 2.0 - X);
                    py = (int)Math.Round((pCurrConst.PolarYorigin + Math.Cos(deltaRA * (Math.PI / 180)) * deltaDec));
                }

                //  Adjust for any drag/pan
                pX += pEndOfDragOffsetX;
                // The drag offset is added last, so panning shifts every projected point by the
                // same amount.
                py += pEndOfDragOffsetY;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        //  This function calcs the RA/Dec coord from a supplied virtual location (X, Y), the bitmap that it will be plotted on and the current chart constraints
        public void calcRAandDecFromPolarXY(int pX, int pY, ref double pRA, ref double pDec, currConst pCurrConst, int pBitmapVirtualWidth, int pBitmapVirtualHeight, int pEndOfDragOffsetX, int pEndOfDragOffsetY)
        {
            // Reverses calcPolarXYfromRADec: removes the drag offset, measures distance and angle
            // from the pole, and turns them back into declination and RA.
            try
            {
                double deltaX;
                double deltaY;

                if (pCurrConst.gridCentreDec >= 0)
                {
                    // Removing the centre and drag offsets gives the negated horizontal offset, so
                    // Atan2 below returns RA minus centre RA rather than its negative.
                    deltaX = (pBitmapVirtualWidth / 2.0 - pX) + pEndOfDragOffsetX;
                    // Both branches give pY - PolarYorigin - pEndOfDragOffsetY, the vertical
                    // offset below the pole.
                    if ((pCurrConst.PolarYorigin < 0))
                        deltaY = (Math.Abs(pCurrConst.PolarYorigin)) + pY - pEndOfDragOffsetY;
                    else
                        deltaY = pY - pCurrConst.PolarYorigin - pEndOfDragOffsetY;
                    pDec = Math.Sqrt(deltaX * deltaX + deltaY * deltaY);
                    // Distance from the pole divided by pixels per degree gives degrees from the
                    // pole, subtracted from 90.
                    pDec = 90 - (pDec / ((pCurrConst.PolarPixelsPerMin) * 60));
                    // Atan2 gives the angle in -180..+180 degrees, i.e. -12..+12 hr from the grid
                    // centre, and handles deltaY of 0 without a division.
                    pRA = Math.Atan2(deltaX, deltaY);
                    // Radians to degrees, then degrees to hours at 15 per hour.
                    pRA = pRA * 180 / Math.PI / 15;
                    pRA = pRA + pCurrConst.gridCentreRA;
                }
                else
                {
                    deltaX = (pBitmapVirtualWidth / 2.0 - pX) + pEndOfDragOffsetX;
                    // The Y offset is measured upward here because southern charts put the grid
                    // centre above the pole.
                    deltaY = (pCurrConst.PolarYorigin - pY) + pEndOfDragOffsetY;
                    pDec = Math.Sqrt(deltaX * deltaX + deltaY * deltaY);
                    // Southern declination counts up from -90 by the same distance-to-degrees
                    // scaling.
                    pDec = (-90) + (pDec / ((pCurrConst.PolarPixelsPerMin) * 60));
                    pRA = Math.Atan2(deltaX, deltaY);
                    pRA = pRA * 180 / Math.PI / 15;
                    pRA = pRA + pCurrConst.gridCentreRA;
                }

                // Wraps RA into 0..24. A single correction is enough because the Atan2 result stays
                // within +/-12 hr of a centre that lies in 0..24.
                if (pRA < 0)
                    pRA = 24 - System.Math.Abs(pRA);
                if (pRA >= 24)
                    pRA = pRA - 24;

            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        //  This function calcs and updates grid parameters for the Polar Projection chart. It pulls in the current 
        //  constraints, updates and returns Teh updated paramteres.
        public void calcPolarConstGridParameters(int pBitmapVirtualWidth, int pBitmapVirtualHeight, ref currConst pCurrConst)
        {
            // Fills gridCentreRA, gridCentreDec, PolarPixelsPerMin and PolarYorigin on pCurrConst.
            // Both projection methods read these values.
            try
            {
                {
                    int bmpHeightToUse;
                    int bmpWidthToUse;

                    //  To get the polar chart to appear more balanced, leave a margin
                    bmpWidthToUse = pBitmapVirtualWidth - 150;
                    // A 150 px margin is taken from each dimension before the scale is fitted.
                    bmpHeightToUse = pBitmapVirtualHeight - 150;

                    //  Find the grid centre
                    if (pCurrConst.span0hrs)
                    {
                        // For a range crossing 0 hr the span is endRA - startRA + 24. For example,
                        // start 22 and end 4 give 3 + 22 = 25, which wraps to 1. A centre of
                        // exactly 24 is left as is.
                        pCurrConst.gridCentreRA = (pCurrConst.endRA - (pCurrConst.startRA - 24)) / 2.0 + pCurrConst.startRA;
                        if (pCurrConst.gridCentreRA > 24)
                            pCurrConst.gridCentreRA -= 24;
                    }
                    else
                        pCurrConst.gridCentreRA = (pCurrConst.endRA - pCurrConst.startRA) / 2.0 + pCurrConst.startRA;
                    pCurrConst.gridCentreDec = (pCurrConst.endDec - pCurrConst.startDec) / 2.0 + pCurrConst.startDec;

                    //  Chart covers what Deg per pixel?
                    bmpWidthToUse = pBitmapVirtualWidth - 150;
                    // Vertical fit: usable height divided by the declination span in arcminutes.
                    double pixelsPerMin1 = ((double)(bmpHeightToUse)) / ((pCurrConst.endDec - pCurrConst.startDec) * 60);

                    double pixelsPerMin;
                    int RAtoDisplay;
                    if (pCurrConst.span0hrs)
                    {
                        // Horizontal fit per minute of RA time over the wrapped span. RAtoDisplay
                        // keeps the span in whole hours for the aspect check.
                        pixelsPerMin = (double)bmpWidthToUse / ((24 - pCurrConst.startRA + pCurrConst.endRA) * 60);
                        RAtoDisplay = (int)Math.Round(24.0 - pCurrConst.startRA + pCurrConst.endRA);
                    }
                    else
                    {
                        pixelsPerMin = bmpWidthToUse / ((pCurrConst.endRA - pCurrConst.startRA) * 60.0);
                        RAtoDisplay = pCurrConst.endRA - pCurrConst.startRA;
                    }

                    //  Expand to 2:3 aspect
                    if (RAtoDisplay > 6)
                        pixelsPerMin *= 1.5;

                    //  Narrower octans? Hackish
                    if (pCurrConst.code == "OCT")
                        pixelsPerMin *= 3;

                    //  Convert to RA to deg??
                    pixelsPerMin /= 15;

                    //  Take the smaller aspect
                    pCurrConst.PolarPixelsPerMin = Math.Min(pixelsPerMin, pixelsPerMin1);
                    // Pixel distance from the grid centre to the pole. For example, centre Dec 60
                    // at 0.1667 px/arcmin gives 300 px, so with height 750 the north pole sits at
                    // row 75. A point on the centre RA at Dec 60 then lands at 75 + 300 = 375, the
                    // bitmap's middle row.
                    pCurrConst.PolarYorigin = (int)Math.Round((90 - Math.Abs(pCurrConst.gridCentreDec)) * 60 * pCurrConst.PolarPixelsPerMin);
                    // Southern poles lie below the bitmap centre and northern ones above it; a
                    // northern pole may have a negative row, off the top of the bitmap.
                    if (pCurrConst.gridCentreDec < 0)
                        pCurrConst.PolarYorigin = (int)Math.Round(pBitmapVirtualHeight / 2.0 + pCurrConst.PolarYorigin);
                    else
                        pCurrConst.PolarYorigin = (int)Math.Round(pBitmapVirtualHeight / 2.0 - pCurrConst.PolarYorigin);
                }
            }
            catch (Exception ex)
            {
                // If this fails, the currConst fields set before the exception keep their new
                // values and the rest keep their old ones.
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }


    }
}
