using System;
using ValroMex;

namespace EvroRio
{
    /// <summary>
    /// The altitude and azimuth of an object hour by hour from local noon of a date to noon of
    /// the next day: a float array of 25 rows by 3, each row holding the local hour (12 to 36,
    /// counted from the date's midnight), the altitude and the azimuth in degrees.
    /// </summary>
    public class AltAzData
    {
        public const int Points = 25;
        private readonly RADecToAltAzType radec = new RADecToAltAzType();
        private readonly MoonPoistion moon = new MoonPoistion();
        private readonly Calculatiions calc = new Calculatiions();

        public Array GetRADec12to12AltAz(DateTime pDate, double pRA, double pDec, double pTZ, int pDS, double pLatitude, double pLongitude)
        {
            return Get12to12AltAz(pDate, pTZ, pDS, pLatitude, pLongitude, (DateTime d, int hr, ref double ra, ref double dec) => { ra = pRA; dec = pDec; });
        }

        public Array GetMoon12to12AltAz(DateTime pDate, int pDS, double pTZ, double pLatitude, double pLongitude)
        {
            return Get12to12AltAz(pDate, pTZ, pDS, pLatitude, pLongitude, (DateTime d, int hr, ref double ra, ref double dec) =>
            {
                double raGeo = 0, decGeo = 0;
                moon.CalcMoonRADec(d, hr, 0, pTZ, pDS, pLatitude, pLongitude, ref ra, ref dec, ref raGeo, ref decGeo);
            });
        }

        private delegate void PositionAt(DateTime pLocalDate, int pLocalHr, ref double pRA, ref double pDec);

        private Array Get12to12AltAz(DateTime pDate, double pTZ, int pDS, double pLatitude, double pLongitude, PositionAt pPosition)
        {
            float[,] points = new float[Points, 3];
            for (int i = 0; i < Points; i++)
            {
                int hour = 12 + i;
                DateTime day = pDate.Date.AddDays(hour / 24);
                double ra = 0, dec = 0;
                pPosition(day, hour % 24, ref ra, ref dec);
                RADecToAltAzType.RADecResult r = radec.RADecToAltAz(ra, dec, pLongitude, calc.DegreesToRads(pLatitude),
                    day.Day, day.Month, day.Year, hour % 24, pDS, pTZ);
                points[i, 0] = hour;
                points[i, 1] = (float)r.Alt;
                points[i, 2] = (float)r.Az;
            }
            return points;
        }
    }
}
