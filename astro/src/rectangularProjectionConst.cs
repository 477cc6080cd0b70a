using EvroRio;
using ObneFen;
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using static astro.constDataItems;

namespace astro
{
    /// <summary>
    /// The rectangular counterpart of polarProjectionConst: RA runs along X (increasing to the
    /// left, as on a sky chart) and Dec along Y (north up), each at the constant scale that
    /// calcConstGridParameters stores in pixelsPerRAMin and pixelsPerDecMin. The chart area is the
    /// visible width and height given by the caller, inset by GRID_MARGIN on every side.
    /// </summary>
    public class rectangularProjectionConst
    {
        Calculatiions calc = new Calculatiions();

        public void drawRectangularRAandDecGrid(bool pDrawGridLines, double pZoomAmount, ref DrawGraphics pGraphics, int pBitmapVirtualWidth, int pBitmapVirtualHeight, currConst pCurrConst, int pImgCurrOffsetX, int pImgCurrOffsetY, int pEndOfDragOffsetX, int pEndOfDragOffsetY)
        {
            try
            {
                int xNumLines;              // Number of RA steps across the chart.
                int gridIncrementRAmin;     //  Amount between gridlines
                int gridIncrementDecDeg;    //  Amount between gridlines
                int iRA = 0, iDec = 0, unused = 0;
                int hr1 = 0, min1 = 0;
                double sec1 = 0.0;
                int left = 0, top = 0, right = 0, bottom = 0;

                // The grid follows the objects, which are placed with the end-of-drag offset
                // alone. The current image offset is the shift at which picConstVis_Paint draws
                // the whole bitmap, so it is not added here.
                int visibleWidth = pBitmapVirtualWidth - 2 * GRID_MARGIN;
                int visibleHeight = pBitmapVirtualHeight - 2 * GRID_MARGIN;

                //  Increment amount between gridlines, finer as the zoom rises (as on the polar chart)
                gridIncrementDecDeg = gDefaultDecDegreesAxisSpacing;
                gridIncrementRAmin = gDefaultRAMinutesAxisSpacing;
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

                // The RA span in hours, through 24h when the chart spans 0h (22h-2h is 4 h).
                int spanRA = pCurrConst.span0hrs ? 24 - pCurrConst.startRA + pCurrConst.endRA : pCurrConst.endRA - pCurrConst.startRA;
                xNumLines = Convert.ToInt32(spanRA / ((double)gridIncrementRAmin / 60));

                //  The frame: startRA is the right edge, the end of the span the left, endDec the top, startDec the bottom
                calcRectChartXYfromRADec(pCurrConst.startRA + spanRA, pCurrConst.endDec, ref left, ref top, pCurrConst, visibleWidth, visibleHeight, pEndOfDragOffsetX, pEndOfDragOffsetY);
                calcRectChartXYfromRADec(pCurrConst.startRA, pCurrConst.startDec, ref right, ref bottom, pCurrConst, visibleWidth, visibleHeight, pEndOfDragOffsetX, pEndOfDragOffsetY);

                pGraphics.GraphicsObject.SmoothingMode = SmoothingMode.AntiAlias;
                Color gridColour = Color.FromArgb(128, globalSettings.ColourChartGridRADecLines);
                Color axisColour = Color.FromArgb(128, globalSettings.ColourChartGridAxisLines);
                pGraphics.ValrilinEmptyRectangle(left, top, right - left, bottom - top, axisColour, 1);

                //  Dec lines, horizontal, labelled outside both side edges
                for (int iDecDeg = pCurrConst.startDec; iDecDeg <= pCurrConst.endDec; iDecDeg += gridIncrementDecDeg)
                {
                    calcRectChartXYfromRADec(pCurrConst.startRA, iDecDeg, ref unused, ref iDec, pCurrConst, visibleWidth, visibleHeight, pEndOfDragOffsetX, pEndOfDragOffsetY);
                    if (pDrawGridLines && iDecDeg != pCurrConst.startDec && iDecDeg != pCurrConst.endDec)
                        pGraphics.ValrilinDrawLine(left, iDec, right, iDec, gridColour, 1, DashStyle.Solid);
                    string decLabel = iDecDeg.ToString("+00;-00", System.Globalization.CultureInfo.InvariantCulture) + globalConsts.gDeg;
                    pGraphics.ValrilinPrintText(decLabel, right + 10, iDec - 5, globalSettings.ColourChartGridAxisLines, globalSettings.FontChartGridAxisLabels);
                    pGraphics.ValrilinPrintText(decLabel, left - 35, iDec - 5, globalSettings.ColourChartGridAxisLines, globalSettings.FontChartGridAxisLabels);
                }

                //  RA lines, vertical, from startRA on the right edge leftwards, across 0h when the chart spans it
                for (int ii = 0; ii <= xNumLines; ii++)
                {
                    // The RA is kept unwrapped (22h-2h steps as 22 to 26) so each step lies left
                    // of the one before; only the label wraps to 0..24.
                    double raHr = pCurrConst.startRA + ii * gridIncrementRAmin / 60.0;
                    calcRectChartXYfromRADec(raHr, pCurrConst.startDec, ref iRA, ref unused, pCurrConst, visibleWidth, visibleHeight, pEndOfDragOffsetX, pEndOfDragOffsetY);
                    if (pDrawGridLines && ii != 0 && ii != xNumLines)
                        pGraphics.ValrilinDrawLine(iRA, top, iRA, bottom, gridColour, 1, DashStyle.Solid);
                    if (!pDrawGridLines)
                    {
                        //  Tick marks on the top and bottom edges in place of the grid lines
                        pGraphics.ValrilinDrawLine(iRA, top - 5, iRA, top + 5, globalSettings.ColourChartGridAxisLines, 1, DashStyle.Solid);
                        pGraphics.ValrilinDrawLine(iRA, bottom - 5, iRA, bottom + 5, globalSettings.ColourChartGridAxisLines, 1, DashStyle.Solid);
                    }
                    calc.DecimalToHMS(raHr % 24, ref hr1, ref min1, ref sec1);
                    string raLabel = hr1.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + ":" + min1.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + " hr";
                    pGraphics.ValrilinPrintText(raLabel, iRA - 5, bottom + 15, globalSettings.ColourChartGridAxisLines, globalSettings.FontChartGridAxisLabels);
                    pGraphics.ValrilinPrintText(raLabel, iRA - 5, top - 25, globalSettings.ColourChartGridAxisLines, globalSettings.FontChartGridAxisLabels);

                    //  At zoom > 1 the edges may be off screen, so each grid crossing is labelled too
                    if (pZoomAmount > 1 && pDrawGridLines)
                    {
                        for (int iDecDeg = pCurrConst.startDec; iDecDeg <= pCurrConst.endDec; iDecDeg += gridIncrementDecDeg)
                        {
                            calcRectChartXYfromRADec(raHr, iDecDeg, ref unused, ref iDec, pCurrConst, visibleWidth, visibleHeight, pEndOfDragOffsetX, pEndOfDragOffsetY);
                            string strTxt = iDecDeg.ToString("+00;-00", System.Globalization.CultureInfo.InvariantCulture) + globalConsts.gDeg + " / " + raLabel;
                            pGraphics.ValrilinPrintText(strTxt, iRA - 35, iDec, gridColour, globalSettings.FontChartGridRADecLabels);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        //  This function calcs the virtual bitmap X, Y of an RA/Dec, given the visible chart width and height (the virtual bitmap less both margins) and the current chart constraints
        public void calcRectChartXYfromRADec(double pRA, double pDec, ref int pX, ref int pY, currConst pCurrConst, int pVisibleWidth, int pVisibleHeight, int pEndOfDragOffsetX, int pEndOfDragOffsetY)
        {
            try
            {
                // The chart's middle RA lies half its RA span past startRA (it may pass 24 on a
                // chart that spans 0h). The RA offset from it is taken the short way round the
                // sky, so RA 23.5 and 0.5 on a 22h-2h chart land either side of the middle.
                double spanRA = pCurrConst.span0hrs ? 24 - pCurrConst.startRA + pCurrConst.endRA : pCurrConst.endRA - pCurrConst.startRA;
                double deltaRA = pRA - (pCurrConst.startRA + spanRA / 2.0);
                // Math.Round halves to even, so an offset of exactly +/-12 h (the two edges of a
                // 24 h wide chart) is kept as it is.
                deltaRA -= 24 * Math.Round(deltaRA / 24);

                double deltaDec = pDec - (pCurrConst.startDec + pCurrConst.endDec) / 2.0;

                // The middle of the chart is the middle of the visible area; RA increases to the
                // left and Dec upwards.
                pX = (int)Math.Round(GRID_MARGIN + pVisibleWidth / 2.0 - deltaRA * 60 * pCurrConst.pixelsPerRAMin);
                pY = (int)Math.Round(GRID_MARGIN + pVisibleHeight / 2.0 - deltaDec * 60 * pCurrConst.pixelsPerDecMin);

                //  Adjust for any drag/pan
                pX += pEndOfDragOffsetX;
                pY += pEndOfDragOffsetY;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        //  This function calcs the RA/Dec of a virtual bitmap X, Y: the inverse of calcRectChartXYfromRADec
        public void calcRAandDecFromRectXY(int pX, int pY, ref double pRA, ref double pDec, currConst pCurrConst, int pVisibleWidth, int pVisibleHeight, int pEndOfDragOffsetX, int pEndOfDragOffsetY)
        {
            try
            {
                double spanRA = pCurrConst.span0hrs ? 24 - pCurrConst.startRA + pCurrConst.endRA : pCurrConst.endRA - pCurrConst.startRA;
                double deltaX = GRID_MARGIN + pVisibleWidth / 2.0 - (pX - pEndOfDragOffsetX);
                double deltaY = GRID_MARGIN + pVisibleHeight / 2.0 - (pY - pEndOfDragOffsetY);

                pRA = pCurrConst.startRA + spanRA / 2.0 + deltaX / (60 * pCurrConst.pixelsPerRAMin);
                pDec = (pCurrConst.startDec + pCurrConst.endDec) / 2.0 + deltaY / (60 * pCurrConst.pixelsPerDecMin);

                // Wraps RA into 0..24, so a point left of 0h on a 22h-2h chart reads 0h-2h.
                pRA -= 24 * Math.Floor(pRA / 24);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
    }
}
