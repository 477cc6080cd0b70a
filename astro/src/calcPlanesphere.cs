/*
 * Converts between pixel positions on a round planisphere chart and altitude/azimuth, and turns
 * altitude/azimuth into RA/Dec. Altitude maps linearly to distance from the centre point: 90 sits
 * on the centre and 0 on the rim. Azimuth 0 points up, 90 left, 180 down and 270 right, all
 * shifted by a rotation in degrees. calcAltAzFromXY inverts the pixel mapping when given the same
 * rotation. calcRADecFromAltAz finishes the chain through local sidereal time. Each method catches
 * exceptions and passes the message and its own method name to AwbMsg.MsgFatal.
 */
using EvroRio;
using System;
using System.Reflection;

namespace astro
{
    public sealed class calcPlanesphere
    {
        /// <summary>
        /// Both helpers are created once, when the class is first used, and are shared by every
        /// call to calcRADecFromAltAz.
        /// </summary>
        private static readonly SiderialTime lst = new SiderialTime();
        private static readonly Coordinates gcoord = new Coordinates();
        public static void calcPlanesphereXYfromAltAZ(double pAltitude, double pAzimuth, ref int pX, ref int py,
            int pRotationDegrees, int pPlanesphereRadius, int pPlanespherecpX, int pPlanespherecpY)
        {
            try
            {
                double X;
                double Y;
                double L;

                // This is pixels per arcminute of altitude, paired with alt*60 below, so the two
                // factors cancel and L = radius × (1 − alt/90); negative altitudes give L beyond
                // the rim.
                double pixelsPerAltDegree = pPlanesphereRadius / (double)(90 * 60);

                // Apply viewing rotation before plotting

                pAzimuth += pRotationDegrees;
                // Only one wrap is applied, so an azimuth still above 360 or below 0 matches none
                // of the branches below and leaves pX and py as the caller passed them.
                if (pAzimuth > 360.0)
                {
                    pAzimuth -= 360.0;
                }

                L = pPlanesphereRadius - (pixelsPerAltDegree * (pAltitude * 60));
                // Y = sqrt(L²−X²) is the unsigned cosine part, so each branch supplies the signs.
                // Example: radius 300 and alt 30 give L 200; az 30 gives X 100 and Y 173, so the
                // point is (cx−100, cy−173).
                if (pAzimuth >= 0.0 & pAzimuth <= 90.0)
                {
                    X = Math.Sin(pAzimuth * Math.PI / 180.0) * L;
                    Y = Math.Sqrt(((L * L) - (X * X)));
                    pX = (int)Math.Round(pPlanespherecpX - X);
                    py = (int)Math.Round(pPlanespherecpY - Y);
                }
                else if (pAzimuth > 90.0 & pAzimuth <= 180.0)
                {
                    X = Math.Sin((180.0 - pAzimuth) * Math.PI / 180.0) * L;
                    Y = Math.Sqrt(((L * L) - (X * X)));
                    pX = (int)Math.Round(pPlanespherecpX - X);
                    py = (int)Math.Round(pPlanespherecpY + Y);
                }
                else if (pAzimuth > 180.0 & pAzimuth <= 270.0)
                {
                    // Here the sine of (270−az) is the vertical offset, so X is added to y and Y
                    // to x.
                    X = Math.Sin((270.0 - pAzimuth) * Math.PI / 180.0) * L;
                    Y = Math.Sqrt(((L * L) - (X * X)));
                    pX = (int)Math.Round(pPlanespherecpX + Y);
                    py = (int)Math.Round(pPlanespherecpY + X);
                }
                else if (pAzimuth > 270.0 & pAzimuth <= 360.0)
                {
                    X = Math.Sin((360.0 - pAzimuth) * Math.PI / 180.0) * L;
                    Y = Math.Sqrt(((L * L) - (X * X)));
                    pX = (int)Math.Round(pPlanespherecpX + X);
                    py = (int)Math.Round(pPlanespherecpY - Y);
                }

            }
            catch (Exception ex)
            {
                // On an exception pX and py keep whatever values they already had.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }

        }

        public static int degreesBewteen(int pAngle1, int pAngle2, ref bool pSpan360)
        {

            try
            {
                // A difference within 180 degrees either way is returned as is, with pSpan360
                // false. A larger one is the short way round across 0/360, returned positive with
                // pSpan360 true: 10 and 350 give 20, as 350 and 10 do.
                int angle = pAngle1 - pAngle2;

                if (angle < -180)
                {
                    pSpan360 = true;
                    return 360 + angle;
                }
                // Exactly −180 and 180 both land here and come back unchanged; the sign is kept,
                // so 10 and 30 give −20.
                if (angle <= 180)
                {
                    pSpan360 = false;
                    return angle;
                }
                else
                {
                    pSpan360 = true;
                    return 360 - angle;
                }
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return 0;

        }

        /// <summary>
        /// Round trip of the earlier example: (cx−100, cy−173) with radius 300 takes the second
        /// branch, atan(1.73) ≈ 60 gives az ≈ 30, and distance 200 gives alt 30.
        /// </summary>
        public static void calcAltAzFromXY(int pX, int pY, int pPlanespherecpX, int pPlanespherecpY,
            int pPlanesphereRadius, int pRotationDegrees, ref double pAlt, ref double pAz)
        {
            try
            {
                int diffX;
                int diffY;
                int xp;
                int yp;
                double tanTheta;
                double alt;
                double az = 0.0;
                int l;

                diffX = pX - pPlanespherecpX;
                diffY = pY - pPlanespherecpY;
                // A point exactly at the centre matches no branch and keeps az at 0 before
                // rotation.
                if (diffX > 0 & diffY <= 0)
                {
                    xp = Math.Abs(diffX);
                    yp = Math.Abs(diffY);
                    // On the vertical axis xp is 0, so the division gives positive infinity and
                    // Atan gives 90 degrees: straight up comes out as az 0 and straight down as
                    // 180.
                    tanTheta = yp / (double)xp;
                    az = 270 + (Math.Atan(tanTheta) * (180 / Math.PI));
                }
                if (diffX <= 0 & diffY < 0)
                {
                    xp = Math.Abs(diffX);
                    yp = Math.Abs(diffY);
                    tanTheta = yp / (double)xp;
                    az = 90 - (Math.Atan(tanTheta) * (180 / Math.PI));
                }
                if (diffX < 0 & diffY >= 0)
                {
                    xp = Math.Abs(diffX);
                    yp = Math.Abs(diffY);
                    tanTheta = yp / (double)xp;
                    az = 90 + (Math.Atan(tanTheta) * (180 / Math.PI));
                }
                if (diffX >= 0 & diffY > 0)
                {
                    xp = Math.Abs(diffX);
                    yp = Math.Abs(diffY);
                    tanTheta = yp / (double)xp;
                    az = 270 - (Math.Atan(tanTheta) * (180 / Math.PI));
                }
                xp = Math.Abs(diffX);
                yp = Math.Abs(diffY);
                // The distance is rounded to whole pixels, so the altitude moves in steps of
                // 90/radius degrees; points beyond the rim give negative altitudes.
                l = (int)Math.Round(Math.Sqrt(((xp * xp) + (yp * yp))));
                alt = 90 - ((l / (double)pPlanesphereRadius) * 90);

                if (alt > 90.0)
                {
                    alt = 90.0;
                }
                // Apply orientation correction
                az += 360 - pRotationDegrees;

                if (az < 0.0)
                {
                    az = 360 - Math.Abs(az);
                }
                // For az below 720, 360 − az is zero or negative, and the Math.Abs on pAz turns it
                // into az − 360. With rotation 0, az 30 becomes 390, then −30, then 30.
                if (az >= 360.0)
                {
                    az = 360 - az;
                }
                // pAlt and pAz are written only when no exception occurred.
                pAlt = alt;
                pAz = Math.Abs(az);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }

        }

        /// <summary>
        /// The date is split into day, month and year for ConvertLocalTimeToLST, which also takes
        /// pDS, pTZ, longitude and pTm. Of its three outputs only lmst is used. AltAzToRaDec then
        /// combines lmst with latitude to write pRA and pDec.
        /// </summary>
        public static void calcRADecFromAltAz(double pAlt, double pAz, double pLatitudeDegs, double pLongitudeDegs,
            System.DateTime pDate, double pTm, int pDS, double pTZ, ref double pRA, ref double pDec)
        {
            try
            {
                int d = pDate.Day;
                int m = pDate.Month;
                int y = pDate.Year;

                double tm = 0.0;
                double gmst = 0.0;
                double lmst = 0.0;
                lst.ConvertLocalTimeToLST(pDS, pTZ, pLongitudeDegs, d, m, y, pTm, ref tm, ref gmst, ref lmst);

                gcoord.AltAzToRaDec(pAlt, pAz, pLatitudeDegs, lmst, ref pRA, ref pDec);

            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
