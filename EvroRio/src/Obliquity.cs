namespace EvroRio
{
    public sealed class Obliquity
    {
        #region ObliquityOfEcliptic
        // Routine from the book Astronomical Algorithms by Jean Meeus
        // Input:       JD
        // Output:      Epsilon in degrees
        // Optional:    Apparent - if true, then include nutation correction
        // Dated:       94-11-28
        // Calculate the inclination of the ecliptic to the equator for a given date
        // This is the angle between the plane of the Earth's orbit round the Sun and the Earth's rotational plane
        // pJulianDate - JD
        // returns the Obliquity in degrees
        public static double ObliquityOfEcliptic(double pJulianDate, SiderialTime.ApparentOrMean pApprentOrMean)
        {
            // T here counts units of 10,000 Julian years (3,652,500 days), not centuries, so the
            // polynomial coefficients are in arcseconds per power of that unit.
            double t = (pJulianDate - 2451545.0) / 3652500.0;
            // 84381.448 arcseconds is the mean obliquity at J2000.0, about 23.439 degrees; the
            // higher powers are built up one at a time through P.
            double eA = 84381.448 - 4680.93 * t;
            double P = t * t;
            eA -= 1.55 * P;
            P *= t;
            eA += 1999.25 * P;
            P *= t;
            eA -= 51.38 * P;
            P *= t;
            eA -= 249.67 * P;
            P *= t;
            eA -= 39.05 * P;
            P *= t;
            eA += 7.12 * P;
            P *= t;
            eA += 27.87 * P;
            P *= t;
            eA += 5.79 * P;
            P *= t;
            eA += 2.45 * P;
            // Divides by 3600 to turn arcseconds into degrees, so the result matches the degrees
            // returned by CalcNutation.
            eA /= 3600D;

            if (pApprentOrMean == SiderialTime.ApparentOrMean.Mean)
            {
                return eA;
            }
            else
            {
                // Apply Nutation Correction to the Obliquity
                double nutation = Nutation.CalcNutation(pJulianDate);
                // Apparent obliquity is the mean obliquity plus the nutation in obliquity; both
                // are in degrees.
                return eA + nutation;
            }
        }
        #endregion

    }
}
