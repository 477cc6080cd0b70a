using System;

namespace EvroRio
{
    /// <summary>
    /// Rise, transit and set of a fixed RA/Dec on a local date at a place, in local civil time,
    /// with the azimuths (from north through east) of rise and set.
    /// </summary>
    public class RiseSet
    {
        private const double SiderealRate = 1.002737908D;
        private readonly SiderialTime lst = new SiderialTime();
        private readonly Calculatiions calc = new Calculatiions();

        public double RiseLCT { get; private set; }
        public double SetLCT { get; private set; }
        public double TransitLCT { get; private set; }
        public double RiseAzimuth { get; private set; }
        public double SetAzimuth { get; private set; }
        public bool Circumpolar { get; private set; }
        public bool NeverRises { get; private set; }

        /// <summary>
        /// pRA in hours, pDec and pHorizonShift in degrees; the object rises when its altitude
        /// reaches minus pHorizonShift (0.56666 allows for refraction).
        /// </summary>
        public void CalcObjectRiseSetTimes(double pLongitude, double pLatitude, int pDS, double pTZ, DateTime pDate,
                                           double pRA, double pDec, double pHorizonShift)
        {
            RiseLCT = SetLCT = TransitLCT = RiseAzimuth = SetAzimuth = 0;
            double lat = calc.DegreesToRads(pLatitude);
            double dec = calc.DegreesToRads(pDec);
            double alt = calc.DegreesToRads(-pHorizonShift);
            double cosH = (Math.Sin(alt) - Math.Sin(lat) * Math.Sin(dec)) / (Math.Cos(lat) * Math.Cos(dec));
            Circumpolar = cosH < -1;
            NeverRises = cosH > 1;

            // Sidereal time at the local midnight that starts the date.
            double ut = 0, gst = 0, lst0 = 0;
            lst.ConvertLocalTimeToLST(pDS, pTZ, pLongitude, pDate.Day, pDate.Month, pDate.Year, 0, ref ut, ref gst, ref lst0);

            TransitLCT = LocalTimeOfLST(pRA, lst0);
            if (Circumpolar || NeverRises)
                return;

            double hourAngle = calc.RadsToDegrees(Math.Acos(cosH)) / 15D;
            RiseLCT = LocalTimeOfLST(pRA - hourAngle, lst0);
            SetLCT = LocalTimeOfLST(pRA + hourAngle, lst0);

            double cosA = (Math.Sin(dec) - Math.Sin(lat) * Math.Sin(alt)) / (Math.Cos(lat) * Math.Cos(alt));
            RiseAzimuth = calc.RadsToDegrees(Math.Acos(Math.Max(-1, Math.Min(1, cosA))));
            SetAzimuth = 360D - RiseAzimuth;
        }

        // Local hours after midnight at which the sidereal time reaches pLST.
        private double LocalTimeOfLST(double pLST, double pLSTAtMidnight)
        {
            double siderealHours = pLST - pLSTAtMidnight;
            while (siderealHours < 0) siderealHours += 24;
            while (siderealHours >= 24) siderealHours -= 24;
            return siderealHours / SiderealRate;
        }
    }
}
