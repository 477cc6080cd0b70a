using System;
using System.Collections.Generic;
using System.Linq;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using EvroRio;
using ObneFen;
using astro;
using RalroMex;
using static RalroMex.ChartObjectsDataSets;

namespace astro
{
    /// <summary>
    /// Turns the stored RA/Dec edges of the Milky Way band into planisphere XY points for one date,
    /// time and place. It then trims and orders each edge and joins a top and bottom edge into a
    /// single outline along the horizon circle.
    /// </summary>
    public class milyWayDrawingUtils
    {
        private readonly RADecToAltAzType radec = new RADecToAltAzType();
        private readonly DrawGraphics grphcs = new DrawGraphics();
        public enum pointsType
        {
            InnerTopLine,
            InnerBottomLine,
            OuterTopLine,
            OuterBottomLine
        }

        /// <summary>
        ///  Returns the points on a MilkyWay Plane Sphere Boundary, valid Altitude and Azimuth of either the Inner_Top, Inner_Bottom, Outer_Top, Outer_Bottom boundaries
        /// </summary>
        /// <param name="pPoints">Reference to an array of MilkyWay point objects to return the points, size should be the size of the input array pAzAltValues </param>
        /// <param name="pCt">Integer reference count of the total points returned.</param>
        /// <param name="pType">Enum instructing the function what boundary points to return, Inner_Top, Inner_Bottom, Outer_Top, Outer_Bottom </param>
        /// <param name="pRotationDegrees">Rotation of the SPC image</param>
        /// <param name="pPlanesphereRadius">Radius of the SPC chart</param>
        /// <param name="pPlanespherecpX">X coordinate offset from 0,0 of the SPC image</param>
        /// <param name="pPlanespherecpY">Y coordinate offset from 0,0 of the SPC image</param>
        public void getMilkyWayRegionLinePoints(ref MilkyWayPointsType[] pPoints, ref int pCt, pointsType pType, DateTime pDate, DateTime pLocalTime, int pRotationDegrees, int pPlanesphereRadius, int pPlanespherecpX, int pPlanespherecpY)
        {
            try
            {
                // Calculate the Dat and time

                GetDateTimeLocation.CurrDateTimeLatLong currDateTime = GetDateTimeLocation.GetCurrentDateTimeLatLong(pDate, pLocalTime);

                double rA=0.0, dec=0.0;
                int px=0, py=0;
                pCt = 0;
                int linetype = 0;

                switch (pType)
                {
         
                    case pointsType.InnerTopLine:
                        {
                            // The loaded totals are counts, so this holds the last valid index.
                            // The loop below runs up to and including it. pPoints must have at
                            // least that many slots, otherwise writing past the end throws and the
                            // error is reported.
                            linetype = ChartObjectsDataSets.totalMilkyWayInnerTopLoaded-1;
                            break;
                        }
                    case pointsType.InnerBottomLine:
                        {
                            linetype = ChartObjectsDataSets.totalMilkyWayInnerBottomLoaded - 1;
                            break;
                        }
                    case pointsType.OuterTopLine:
                        {
                            linetype = ChartObjectsDataSets.totalMilkyWayOuterTopLoaded - 1;
                            break;
                        }
                    case pointsType.OuterBottomLine:
                        {
                            linetype = ChartObjectsDataSets.totalMilkyWayOuterBottomLoaded - 1;
                            break;
                        }  

                }

                for (int zz = 0; zz <= linetype; zz++)
                {
                    switch (pType)
                    {

                        case pointsType.InnerTopLine:
                            {
                                rA = ChartObjectsDataSets.milyWayInnerRegionTopRADec[zz].X;
                                dec = ChartObjectsDataSets.milyWayInnerRegionTopRADec[zz].Y;
                                break;
                            }
                        case pointsType.InnerBottomLine:
                            {
                                rA = ChartObjectsDataSets.milyWayInnerRegionBottomRADec[zz].X;
                                dec = ChartObjectsDataSets.milyWayInnerRegionBottomRADec[zz].Y;
                                break;
                            }
                        case pointsType.OuterBottomLine:
                            {
                                rA = ChartObjectsDataSets.milyWayOuterRegionBottomRADec[zz].X;
                                dec = ChartObjectsDataSets.milyWayOuterRegionBottomRADec[zz].Y;
                                break;
                            }
                        case pointsType.OuterTopLine:
                            {
                                rA = ChartObjectsDataSets.milyWayOuterRegionTopRADec[zz].X;
                                dec = ChartObjectsDataSets.milyWayOuterRegionTopRADec[zz].Y;
                                break;
                            }

                    }
              
                    // Calculate the screen pixel points, of Alt and Az, then convert to a Planesphere XY 
                    RADecToAltAzType.RADecResult result = radec.RADecToAltAz(rA, dec, currDateTime.longitudeDegrees, currDateTime.latitudeRads, currDateTime.localDay, currDateTime.localMonth, currDateTime.localYear, currDateTime.localTime, currDateTime.daylightSaving, currDateTime.timeZone);

                    // Only points on or above the horizon are kept. Altitude is rounded first, so
                    // a point at -0.4 degrees counts as 0 and stays as a horizon point, while -0.6
                    // rounds to -1 and is dropped.
                    if (((int)Math.Round(result.Alt) >= 0) )
                    {

                        calcPlanesphere.calcPlanesphereXYfromAltAZ(result.Alt, result.Az, ref px, ref py, pRotationDegrees, pPlanesphereRadius, pPlanespherecpX, pPlanespherecpY);
                        // The sequence number is 1-based and counts only kept points, so it has no
                        // gaps even when points below the horizon are skipped.
                        pPoints[pCt].seq = pCt + 1;
                        pPoints[pCt].RA = rA;
                        pPoints[pCt].Dec = dec;
                        pPoints[pCt].Alt = (int)Math.Round(result.Alt);
                        pPoints[pCt].Az = (int)Math.Round(result.Az);
                        pPoints[pCt].PointXY.X = px;
                        pPoints[pCt].PointXY.Y = py;
                        pCt = pCt + 1;

                    }
                }
                // Shrinks the caller's array to the points actually kept, so its Length matches
                // pCt. If an exception is thrown first, the array keeps its full size and pCt
                // keeps the partial count.
                Array.Resize(ref pPoints, pCt);
            }
            catch (Exception error)
            {
                EvroRio.AwbMsg.MsgFatal(error.Message, MethodBase.GetCurrentMethod().Name);
            }
          }


        public void removeMultipleLeadingAndTrailingAltZero(ref MilkyWayPointsType[] pmwPoints, ref int pPtCount)
        {
            try {
                int i = 0;
                // test and remove any trailing points at the end of the the line
                if (pmwPoints[pPtCount - 1].Alt == 0 & pmwPoints[pPtCount - 2].Alt == 0)
                {
                    // Walks back over the run of zero-altitude points at the end. i ends on the
                    // first point of that run, and resizing to i + 1 keeps exactly one horizon
                    // point. For Alt ..., 5, 0, 0, 0 at indexes 3 to 6, i is 4 and the array keeps
                    // indexes 0 to 4.
                    i = pPtCount - 1;
                    for (int z = pPtCount - 1; z >= 0; z--)
                    {
                        if (pmwPoints[z].Alt != 0)
                        {
                            break;
                        }
                        i = z;
                    }
                    if (i != (pPtCount - 1))
                    {
                        Array.Resize(ref pmwPoints, i + 1);
                        pPtCount = i + 1;
                    }

                }

                // test and remove any leading points at the beginning of the line
                if ((pmwPoints[0].Alt == 0) & (pmwPoints[1].Alt == 0))
                {
                    // i ends on the last zero of the leading run, and the shift below makes that
                    // point the new index 0. One horizon point remains at the start. For Alt 0, 0,
                    // 0, 7, ..., i is 2, and the count drops by 2.
                    i = 0;
                    for (int z = 0; z <= pPtCount - 1; z++)
                    {
                        if (pmwPoints[z].Alt != 0)
                        {
                            break;
                        }
                        i = z;
                    }
                    if (i != 0)
                    {
                        for (int z = 0; z <= (pPtCount - i) - 1; z++)
                        {
                            pmwPoints[z] = pmwPoints[i + z];

                        }
                        Array.Resize(ref pmwPoints, pPtCount - i + 1);
                        pPtCount = pPtCount - i;
                    }
                }
           }
            catch (Exception error)
            {
                EvroRio.AwbMsg.MsgFatal(error.Message, MethodBase.GetCurrentMethod().Name);
            }

        }

        public void reorder(ref MilkyWayPointsType[] pPoints, ref int pPtCount, int pAltAzCircleRadius)
        {
            try { 
 
        // this function will reorder the points for the milkyway inner and out ote top or bottom line
        // so that the first and last points follow the sequence 90 degress, increading degrees to 0 degrees and then 359 degress
            MilkyWayPointsType lastpoint, firstPoint;
            int startidx = 0;
            MilkyWayPointsType[] reorderedPoints = new MilkyWayPointsType[pPtCount];
            // The distance threshold is half the circle radius. Math.Round rounds halves to even,
            // so a radius of 301 gives 150.5, which becomes 150.
            int radiusby2 = (int)Math.Round((double)pAltAzCircleRadius / 2);
            int rotations = 0;
           
            // move the first points to the end if they are all are valid azimiuth points
            if (pPoints[0].Alt >0 ) // then all points are above horizon
            {
                // find the first zero alt az point
                for (int z = pPtCount - 1; z >= 0; z--)
                {
                    // Searches from the end, so startidx is the last zero-altitude point. If no
                    // point sits on the horizon, startidx stays 0 and the rotation below leaves
                    // the order unchanged.
                    if (pPoints[z].Alt == 0)
                    {
                        startidx = z;
                        break;
                    }
                }

                int ct = 0;

                // copy from the startidx
                for (int z = startidx; z <= (pPtCount - 1); z++)
                {
                    reorderedPoints[ct] = pPoints[z];
                    ct++;
                }

                for (int z = 0; z <= (startidx - 1); z++)
                {
                    reorderedPoints[ct] = pPoints[z];
                    ct++;
                }

                // copy the reordered back to the original
                reorderedPoints.CopyTo(pPoints,0);

            }
            
            // is the distance between index 0 and index 1 greater than radius divided by 2
            // if it is then the line continues to next quadreant it will likely intersect with the index 0
            // move index 0 to the end and repeat until the the first and last points are with the rad/2 distance       
            if ((pPoints[0].Alt == 0) && (Math.Abs(grphcs.DistanceBetweenPoints(pPoints[0].PointXY, pPoints[1].PointXY)) > radiusby2 ))
            {
                    // Rotates left by one, so the leading horizon point becomes the last point
                    // when it is far from its neighbour.
                    lastpoint = pPoints[0];
                    for (int ct = 0; ct <= (pPtCount -2); ct++)
                    {
                        pPoints[ct] = pPoints[ct + 1];
                    }
                    pPoints[pPtCount-1] = lastpoint;

            }

            // While the two ends sit closer than half the radius, the array is rotated right by
            // one. Each pass trims repeated horizon points, which can change pPtCount.
            while (Math.Abs(grphcs.DistanceBetweenPoints(pPoints[0].PointXY, pPoints[pPtCount - 1].PointXY)) < radiusby2) { 
                    // this means the first point and the last point are near each other
                    // move the last point to the start of the array
                    firstPoint = pPoints[pPtCount - 1];
                for (int ct = (pPtCount - 1); ct >= 1; ct--)
                {
                    pPoints[ct] = pPoints[ct - 1];
                }
                pPoints[0] = firstPoint;
                removeMultipleLeadingAndTrailingAltZero(ref pPoints, ref pPtCount);
                rotations++;
                if (rotations >= pPtCount)
                    break;
            }
            removeMultipleLeadingAndTrailingAltZero(ref pPoints, ref pPtCount);
        }
            catch (Exception error)
            {
                EvroRio.AwbMsg.MsgFatal(error.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// combine the points on the 360 degrees alt 0 circle from the left and right ends of each line
        /// </summary>
        public Point[] combineAndJoinTopAndBottomLines(MilkyWayPointsType[] pTopLinePts, int pTopLinePtCt, MilkyWayPointsType[] pBottomLinePts, int pBottomLineCt, int pRotationDegrees, int pPlanesphereRadius, int pPlanespherecpX, int pPlanespherecpY)
        {
            try { 
        
            // find the start and end points
            int topStartAz = pTopLinePts[0].Az;
            int topEndAz = pTopLinePts[pTopLinePtCt - 1].Az;
            int bottomStartAz = pBottomLinePts[0].Az;
            int bottomEndAz = pBottomLinePts[pBottomLineCt - 1].Az;
            bool topCcw=false;
            bool bottomCcw=false;


            // calculate the degreees between points
            int degreestotaltop = Math.Abs(calcPlanesphere.degreesBewteen(topStartAz, bottomStartAz, ref topCcw));
            int degreestotalbottom = Math.Abs(calcPlanesphere.degreesBewteen(bottomEndAz,topEndAz, ref bottomCcw));


            // Each arc loop writes degrees + 1 points, which accounts for the two extra slots.
            // With 10 top points, 8 bottom points and arcs of 30 and 40 degrees, the array holds
            // 10 + 8 + 31 + 41 = 90 points.
            Point[] JoinedPoints = new Point[pTopLinePtCt + pBottomLineCt + degreestotaltop+ degreestotalbottom + 1 + 1];
            int ptct = 0;
            int increment, step;

            // add the top line points digress is 90 --> 0 --> 359 --> 270
            for (int z = 0; z<= pTopLinePtCt-1; z++) { 
                    JoinedPoints[ptct].X = pTopLinePts[z].PointXY.X;
                JoinedPoints[ptct].Y = pTopLinePts[z].PointXY.Y;
                ptct++;
            }

            // add the according to direction of travel between two points
            increment =  topEndAz<bottomEndAz ? 1 : -1;
              // When the shorter way round crosses 0/360, the arc steps the other way, through
              // north.
              if (bottomCcw) 
                    increment = -increment;
            step = topEndAz;
            for (int z = 0; z <= degreestotalbottom; z++)
            {
                    int tempX= JoinedPoints[ptct].X , tempy= JoinedPoints[ptct].Y;
                // Arc points are placed at altitude 0, so they follow the chart's horizon circle.
                // The seeded temp values are overwritten by the call.
                calcPlanesphere.calcPlanesphereXYfromAltAZ(0, step, ref tempX, ref tempy, pRotationDegrees, pPlanesphereRadius, pPlanespherecpX, pPlanespherecpY);
                    JoinedPoints[ptct].X = tempX;
                    JoinedPoints[ptct].Y = tempy;
                    ptct++;
                step = step + increment;
                // Keeps the azimuth in 0..359 as the arc crosses north either way.
                step = (step + 360) % 360;
                }



            // idwalk the bottom line backwards else the lines will overlap.

            for (int z = pBottomLineCt - 1; z >= 0; z--)
            {
                JoinedPoints[ptct].X = pBottomLinePts[z].PointXY.X;
                JoinedPoints[ptct].Y = pBottomLinePts[z].PointXY.Y;
                ptct++;
            }

            // add line according to direction of travel between two points
            increment = bottomStartAz< topStartAz ? 1 : -1;
            if (topCcw)
                increment = -increment;

            // The second arc runs from the bottom line's start back to the top line's start,
            // closing the polygon.
            step =  bottomStartAz;
            for (int z = 0; z <= degreestotaltop; z++)
            {
                    int tempX = JoinedPoints[ptct].X, tempy = JoinedPoints[ptct].Y;
                    calcPlanesphere.calcPlanesphereXYfromAltAZ(0, step, ref tempX, ref tempy, pRotationDegrees, pPlanesphereRadius, pPlanespherecpX, pPlanespherecpY);
                    JoinedPoints[ptct].X = tempX;
                    JoinedPoints[ptct].Y = tempy;
                    ptct++;
                    step = step + increment;
                step = (step + 360) % 360;
            }
                    return JoinedPoints;
        }
            catch (Exception error)
            {
                EvroRio.AwbMsg.MsgFatal(error.Message, MethodBase.GetCurrentMethod().Name);
            }
            // Returned only after an exception has been reported, so callers must handle a null
            // outline.
            return null;
        }

    }
}
