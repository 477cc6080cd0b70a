using EvroRio;
using Microsoft.VisualBasic;
using System;
using System.Reflection;

namespace ValroMex
{
    // Calculates RA and Dec of the Moon.
    public class MoonPoistion
    {
        private const double twoPI = 2 * Math.PI;
        private const double rads = Math.PI / 180d;  // convert degrees to radians
        private const double degs = 180d / Math.PI;  // convert radians to degrees
        readonly Calculatiions calc = new();

        /// <summary>
        /// Right ascension is returned in decimal hours and declination in decimal degrees, for
        /// both the topocentric and geocentric positions.
        /// </summary>
        public void CalcMoonRADec(DateTime pLocalDate, int pLocalHr, double pLocalMin, double pTZ, int pDS,
            double pLatitudeDegs, double pLongitudeDegs, ref double pRATopocentric, ref double pDecTopocentric,
            ref double pRAGeocentric, ref double pDecGeocentric)
        {
            // Seconds are dropped, and the minute is rounded to the nearest whole number.
            DateTime localDateHrMinute = new DateTime(pLocalDate.Year, pLocalDate.Month, 
                pLocalDate.Day, pLocalHr, 0, 0).AddMinutes(Math.Round(pLocalMin));

            DateTime utDateHrMin = calc.LocalToUTC(localDateHrMinute, pTZ, pDS);
           
            // Only the date, hour and minute of UT are passed on. The UT date can differ from the
            // local date when the time-zone shift crosses midnight.
            CalculateMoonRaDec(utDateHrMin.Date, utDateHrMin.Hour, utDateHrMin.Minute,
                pLatitudeDegs, pLongitudeDegs, ref pRATopocentric, ref pDecTopocentric, ref pRAGeocentric, ref pDecGeocentric);

        }

        private void CalculateMoonRaDec(DateTime pUTdate, int pUThr, double pUTmin, double pLatitudeDegs,
            double pLongitudeDegs, ref double pRATopocentric, ref double pDecTopocentric,
            ref double pRAGeocentric, ref double pDecGeocentric)
        {
            try
            {
                double D, M, Y, H, day, N, I, ecl;
                double X1, X2, Y1, Y2, Z1, Z2;
                double xequat, yequat, zequat;
                double lunarTime, latitude, longitude;
                double lunarDist;
                double lonecl, latecl, w, Ms, r, w1;
                double m, Ls, D1, F;
                double Ma1;
                double Nm;

                latitude = pLatitudeDegs;
                longitude = pLongitudeDegs;

                Y = pUTdate.Year;
                M = pUTdate.Month;
                D = pUTdate.Day;
                H = pUThr + (pUTmin / 60d);

                day = FNday(Y, M, D, H);

                //orbital elements of moon
                N = FNrange((125.1228 - (0.0529538083 * day)) * rads);
                I = 5.1454 * rads;
                w = FNrange((318.0634 + (0.1643573223 * day)) * rads);
                double a = 60.2666;  //a = semi-major axis
                double mo_e = 0.0549;
                Ma1 = FNrange((115.3654 + (13.0649929509 * day)) * rads);
                Ls = FNrange((282.9404 + (0.0000470935 * day)) * rads);
                Ms = FNrange((356.047 + (0.9856002585 * day)) * rads);

                // This is a single-step approximation of Kepler's equation and is not iterated. It
                // is accurate enough for the Moon's small eccentricity of 0.0549.
                m = Ma1 + mo_e * Math.Sin(Ma1) * (1 + (mo_e * Math.Cos(Ma1)));       //m - eccentric anomaly

                X1 = a * (Math.Cos(m) - mo_e);
                Y1 = a * (Math.Sqrt(1 - mo_e * mo_e) * Math.Sin(m));

                w1 = FNatn2(Y1, X1);               //w1 - true anomaly
                r = Math.Sqrt(X1 * X1 + Y1 * Y1);     //r - provisional distance

                X1 = r * (Math.Cos(N) * Math.Cos((w1 + w)) - Math.Sin(N) * Math.Sin((w1 + w)) * Math.Cos(I));
                Y1 = r * (Math.Sin(N) * Math.Cos((w1 + w)) + Math.Cos(N) * Math.Sin((w1 + w)) * Math.Cos(I));
                Z1 = r * (Math.Sin((w1 + w)) * Math.Sin(I));

                lonecl = FNatn2(Y1, X1);
                latecl = FNatn2(Z1, Math.Sqrt(X1 * X1 + Y1 * Y1));

                Nm = Ls + Ms;
                D1 = Ma1 + w + N;
                // m is reused here for the Moon's mean elongation from the Sun. X1 and Y1 have
                // already consumed the eccentric anomaly, so this line must stay after them.
                m = D1 - Nm;
                F = D1 - N;

                //# Major perturbations of segment A
                lonecl = (-1.274 * Math.Sin(Ma1 - 2 * m) + 0.658 * Math.Sin(2 * m) - 0.186 * Math.Sin(Ms) -
                    0.059 * Math.Sin(2 * Ma1 - 2 * m) - 0.057 * Math.Sin(Ma1 - 2 * m + Ms)
                    + 0.053 * Math.Sin(Ma1 + 2 * m) + 0.046 * Math.Sin(2 * m - Ms) + 0.041 * Math.Sin(Ma1 - Ms)
                    - 0.035 * Math.Sin(m) - 0.031 * Math.Sin(Ma1 + Ms) - 0.015 * Math.Sin(2 * F - 2 * m) + 0.011 * Math.Sin(Ma1 - 4 * m)) * rads + lonecl;

                //# Major perturbations of segment B
                latecl = (-0.173 * Math.Sin(F - 2 * m) - 0.055 * Math.Sin(Ma1 - F - 2 * m) -
                    0.046 * Math.Sin(Ma1 + F - 2 * m) + 0.033 * Math.Sin(F + 2 * m)
                    + 0.017 * Math.Sin(2 * Ma1 + F)) * rads + latecl;

                //# Distance perturbations over segment C
                lunarDist = r - 0.58 * Math.Cos(Ma1 - 2 * m) - 0.46 * Math.Cos(2 * m);

                // The distance is in Earth radii, because a is 60.2666 Earth radii.
                xequat = lunarDist * Math.Cos(lonecl) * Math.Cos(latecl);
                yequat = lunarDist * Math.Sin(lonecl) * Math.Cos(latecl);
                zequat = lunarDist * Math.Sin(latecl);
                //# The equations above provide a ecliptic rectangular(x, y, z) geocentric position of the moon.

                //# Segment D: rotate the ecliptic coordinates about the X-axis through the mean obliquity of the ecliptic:
                ecl = (23.4393 - (0.0000003563 * day)) * rads;  //# ecliptic in radians
                Y2 = yequat * Math.Cos(ecl) - zequat * Math.Sin(ecl);
                Z2 = yequat * Math.Sin(ecl) + zequat * Math.Cos(ecl);

                pRAGeocentric = FNatn2(Y2, xequat);
                // Atan is enough here because the denominator is never negative, so the
                // declination stays within ±90 degrees.
                pDecGeocentric = Math.Atan(Z2 / Math.Sqrt(xequat * xequat + Y2 * Y2));

                //# Segment E: Compute the Horizontal Coordinates: 
                //# Calculate local top centrix position of the Moon.
                //# Do this to account for parallax of the nearby Moon, 
                //# which makes the Moon appear slightly lower in the sky from this location.
                //# tOTAL PARLAX TO FIRST ORDER, FORMULA SAME AS SUN's
                //# hour angle of vernal equinox (x = y = r = 1):
                lunarTime = 100.46 + (0.985647352 * day) + (H * 15) + longitude;

                //# latitude, longitude of observer in radians:
                latitude = latitude * rads;
                longitude = longitude * rads;
                lunarTime = FNrange(lunarTime * rads);  //# full range in radians          
                // The observer is taken as a point on a unit sphere, which is one Earth radius.
                // Subtracting that point shifts the origin from the Earth's centre to the
                // observer, which produces the parallax.
                X2 = xequat - Math.Cos(latitude) * Math.Cos(lunarTime);
                // Y2 and Z2 must already hold the equatorial values from the geocentric rotation
                // above.
                Y2 = Y2 - Math.Cos(latitude) * Math.Sin(lunarTime);
                Z2 = Z2 - Math.Sin(latitude);

                lunarDist = Math.Sqrt(X2 * X2 + Y2 * Y2 + Z2 * Z2);  //#local distance 

                pRATopocentric = FNatn2(Y2, X2);
                pDecTopocentric = Math.Atan(Z2 / Math.Sqrt(X2 * X2 + Y2 * Y2));
                // One hour of right ascension equals 15 degrees, so 180 degrees becomes 12 hours.
                pRAGeocentric = pRAGeocentric * degs / 15d;   //RAg is now in decimal hours (earth)
                pDecGeocentric = pDecGeocentric * degs;       //Decg is now decimal degrees (earth)

                pRATopocentric = pRATopocentric * degs / 15d;          //RA convert to hours local    
                pDecTopocentric = pDecTopocentric * degs;  //Dec convert to degrees local

            }
            catch (Exception ex)
            {
                // If an exception occurs, the ref outputs keep whatever values they held when it
                // happened.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private double FNrange(double pX)
        {
            // # Reduces angle to within the range of 0 and 2pi (360 degrees)

            try
            {
                double FNrangeRet;

                double b = pX / twoPI;
                // For negative input the fractional part is negative, for example pX = -1 gives a
                // = -1, which is lifted below to about 5.283.
                double a = twoPI * (b - FNipart(b));

                if (a < 0)
                {
                    //'make sure it's not a negative number
                    a = twoPI + a;
                }
                FNrangeRet = a;

                return FNrangeRet;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return 0;
        }

        private double FNipart(double pX)
        {
            //    'Returns the integer part of a number.
            try
            {
                // This truncates toward zero, so FNipart(-2.7) is -2.
                return Math.Sign(pX) * Conversion.Int(Math.Abs(pX));
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return 0;
        }

        /// <summary>
        /// The result is put in the range 0 to 2π. Atan alone covers only ±π/2, so π is added when
        /// pX is negative and 2π is added in the fourth quadrant.
        /// </summary>
        private double FNatn2(double pY, double pX)
        {
            //  'Returns the arc tan in the correct quadrant, between 0 and 2 pi.
            try
            {
                double a;
                // A zero pX gives an infinite double quotient rather than an exception, and Atan
                // of that is ±π/2.
                a = Math.Atan(pY / pX);

                if (pX < 0)
                {
                    a = a + Math.PI;
                }
                if (pY < 0 & pX > 0)
                {
                    a = a + twoPI;
                }

                return a;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return 0;
        }

        private double FNday(double pY, double pM, double pD, double pH)
        {
            //' Returns the day number, from 1 Jan 2000 12h UT (= JD 2451545.0)
            //' Note that Y, M, D, H are doubles
            try
            {
                double V1, V2, V3, V4;
                V1 = (367 * pY);
                // Both divisions here are integer divisions, so fractions are dropped before the
                // result is stored. For 1 Jan 2000 at 0h UT, V2 = 3500 and V3 = 30, so V4 = 1.0.
                V2 = (int)Math.Round(7 * (pY + (int)Math.Round(pM + 9) / 12)) / 4;
                V3 = (int)Math.Round(275 * pM) / 9;
                V4 = V1 - V2 + V3 + pD - 730530 + (pH / 24);

                return V4;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }

            return 0;
        }
    }
}
