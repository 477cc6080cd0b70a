using System;

namespace EvroRio
{
    //RADecToAltAz - Convert RA and Dec to Alt and Az given time, day, year and place

    public class RADecToAltAzType
    {
        // Given RA and date/time, day and place calculate altitude and azimuth from South
        public RADecResult RADecToAltAz(double pRA, double pDec, double pLongitudeDegs, double pLatitudeRads, int pDy, int pMn, int pYr, double pTm, int pDS, double pTZ)
        {
            RADecResult rst = new RADecResult();
            double HA, Dec;
            double Az = 0D, Alt = 0D;

            //Work out the Local Sidereal Time

            lst.ConvertLocalTimeToLST(pDS, pTZ, pLongitudeDegs, pDy, pMn, pYr, pTm, ref rst.UT, ref rst.GST, ref rst.LST);

            // Hour Angle of the object = LST - RA

            HA = HourAngle(pRA, rst.GST, pLongitudeDegs);

            // Convert Dec and RA to radians for Az and Alt
            Dec = calc.DegreesToRads(pDec);
            // convert to decimal degrees, then to radians
            HA *= 15;
            // HA comes out of HourAngle in hours; multiplying by 15 degrees per hour and then
            // converting to radians gives the angle EquatorialToHorizontal expects.
            HA = calc.DegreesToRads(HA);

            // Latitude must already be in radians, unlike longitude, which is in degrees.
            EquatorialToHorizontal(HA, Dec, pLatitudeRads, ref Az, ref Alt);

            // Both Az and Alt are in radians, so convert to degrees

            rst.Az = calc.RadsToDegrees(Az);
            rst.Alt = calc.RadsToDegrees(Alt);

            return rst;
        }

        private double HourAngle(double pRA, double pGST, double pLongitude)
        {
            // Local sidereal time is GST plus longitude/15 hours, with east longitude taken as
            // positive; the hour angle is re-wrapped to 0-24 hours after RA (in hours) is
            // subtracted.
            return calc.Normalise0to24(calc.Normalise0to24(pGST + pLongitude / 15D) - pRA);
        }

        //Description the Intermediate coordinate of Equatorial to Horizontal of Azimuth
        //
        //Input:
        //   Double: AzEquatorial: Azimuth(RA) of Equatorial coordinate,
        //   DecEquatorial: Declination(DEC) of Equatorial coordinate,
        //   Lat: the Latitude of local site
        //Output:
        //   AzHorizontal: Azimuth of horizontal coordinate,
        //   DecHorizontal: Altitude of horizontal coordinate
        private void EquatorialToHorizontal(double pAzEquatorial, double pDecEquatorial, double pLatitude, ref double pAzHorizontal, ref double pAltHorizontal)
        {
            // Azimuth is acos not asin
            pAltHorizontal = Math.Asin(Math.Sin(pDecEquatorial) * Math.Sin(pLatitude) + Math.Cos(pDecEquatorial) * Math.Cos(pLatitude) * Math.Cos(pAzEquatorial));
            // Acos only gives 0 to pi, so the sign of sin(HA) below picks the half of the circle;
            // when cos(latitude) or cos(altitude) is zero (at a pole or the zenith) the division
            // fails.
            pAzHorizontal = Math.Acos((Math.Sin(pDecEquatorial) - (Math.Sin(pLatitude) * Math.Sin(pAltHorizontal))) / (Math.Cos(pLatitude) * Math.Cos(pAltHorizontal)));

            // Make Sure we take the correct path from South round West for RA
            if (Math.Sin(pAzEquatorial) > 0)
                pAzHorizontal = (Math.PI * 2) - pAzHorizontal;  //  2*Pi - Az

        }

        public struct RADecResult
        {
            public double UT;
            public double GST;
            public double LST;
            public double Alt;
            public double Az;
        }

        private readonly Calculatiions calc = new Calculatiions();
        private readonly SiderialTime lst = new SiderialTime();
    }
}
