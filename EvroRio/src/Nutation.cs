/*
 * Computes the nutation corrections in obliquity and in longitude, in degrees, for a Julian date.
 * Both methods use the same steps: count Julian centuries from 2451545.0, evaluate five lunar and
 * solar argument polynomials in degrees and convert them to radians, then sum a fixed
 * trigonometric series whose coefficients are in units of 0.0001 arcseconds. CalcNutation sums
 * cosines and is added to the obliquity by ObliquityOfEcliptic. NutationInLongitude sums sines and
 * is used by ConvertUTCToLST for apparent sidereal time. The only shared state is the
 * degree-to-radian constant.
 */
using System;

namespace EvroRio
{
    // Class to calculate the nutation corrections in Longitude and Obliquity

    public sealed class Nutation
    {
        #region CalcNutation
        //Routine from the book Astronomical Algorithms by Jean Meeus
        //INPUT:   JD
        //OUTPUT:  Nutation in Obliquity
        private const double gDegsToRads = 0.017453292519943295D;  // PI/180

        /// <summary>
        /// Calculate the nutation correction in Obliquity
        /// </summary>
        /// <param name="pJulianDate"></param>
        /// <returns></returns>
        public static double CalcNutation(double pJulianDate)
        {
            // Julian centuries since 2451545.0; for example, JD 2446895.5 gives t = -4649.5 /
            // 36525 ≈ -0.1273, and 2451545.0 itself gives t = 0.
            double t = (pJulianDate - 2451545.0) / 36525.0;
            // The square and cube of t feed the small second- and third-order terms of each
            // argument polynomial.
            double t2 = t * t;
            double t3 = t * t * t;

            // Each argument is a cubic in t, in degrees, and is not reduced to 0-360; far from t =
            // 0 the linear term alone grows by hundreds of thousands of degrees per century.
            double d = 297.85036 + 445267.11148 * t - 0.0019142 * t2 + t3 / 189474.0;  // Mean Elongation of the Moon
            // Math.Cos and Math.Sin take radians, so every argument must be converted before it
            // enters the series.
            d *= gDegsToRads;

            double m = 357.52772 + 35999.05034 * t - 0.0001603 * t2 - t3 / 300000.0;  // Sun's mean anomaly
            m *= gDegsToRads;

            double f = 134.96298 + 477198.867398 * t + 0.0086972 * t2 + t3 / 56250.0;  // Moon's mean anomaly
            f *= gDegsToRads;

            double mp = 93.27191 + 483202.017538 * t - 0.0036825 * t2 + t3 / 327270.0;  // Moon's arg of latitude
            mp *= gDegsToRads;

            // This argument decreases with time because of the negative linear coefficient, unlike
            // the other four.
            double omega = 125.04452 - 1934.136261 * t + 0.0020708 * t2 + t3 / 450000.0;  // Longitude of the ascending node of the Moon's mean orbit
            omega *= gDegsToRads;

            //Work out the nutation in Obliquity
            double deltaRightAscension = 0D;
            // The obliquity sum is accumulated in deltaRightAscension. This first assignment
            // replaces the initial zero, and each later line adds one periodic term in 0.0001
            // arcseconds. At t = 0, cos(125.04452°) ≈ -0.574, so this term is about -52800 units,
            // or -5.28 arcseconds.
            deltaRightAscension = Math.Cos(omega) * (92025D + 8.9D * t);
            deltaRightAscension += Math.Cos(2D * (mp - d + omega)) * (5736D - 3.1D * t);
            deltaRightAscension += Math.Cos(2D * (mp + omega)) * (977D - 0.5D * t);
            // Written as (0.5t - 895), this amplitude is negative and shrinks slightly in size as
            // t grows.
            deltaRightAscension += Math.Cos(2D * omega) * (0.5D * t - 895D);
            deltaRightAscension += Math.Cos(m) * (54D - 0.1D * t);
            // From here on, most terms have constant amplitudes with no t part, so only the
            // arguments change with the date.
            deltaRightAscension += -7D * Math.Cos(f);
            deltaRightAscension += Math.Cos(m + 2D * (mp - d + omega)) * (224D - 0.6D * t);
            deltaRightAscension += 200D * Math.Cos(2D * mp + omega);
            deltaRightAscension += Math.Cos(f + 2D * (mp + omega)) * (129D - 0.1D * t);
            deltaRightAscension += Math.Cos(2D * (mp - d + omega) - m) * (0.3D * t - 95D);
            deltaRightAscension += -70D * Math.Cos(2D * (mp - d) + omega);
            deltaRightAscension += -53D * Math.Cos(2D * (mp + omega) - f);
            deltaRightAscension += -33D * Math.Cos(f + omega);
            deltaRightAscension += 26D * Math.Cos(2D * (d + mp + omega) - f);
            deltaRightAscension += 32D * Math.Cos(omega - f);
            deltaRightAscension += 27D * Math.Cos(f + 2D * mp + omega);
            deltaRightAscension += -24D * Math.Cos(2D * (mp - f) + omega);
            deltaRightAscension += 16D * Math.Cos(2D * (d + mp + omega));
            deltaRightAscension += 13D * Math.Cos(2D * (f + mp + omega));
            deltaRightAscension += -12D * Math.Cos(f + 2D * (mp - d + omega));
            deltaRightAscension += -10D * Math.Cos(2D * mp + omega - f);
            deltaRightAscension += -8D * Math.Cos(2D * d - f + omega);
            deltaRightAscension += 7D * Math.Cos(2D * (m - d + mp + omega));
            deltaRightAscension += 9D * Math.Cos(m + omega);
            deltaRightAscension += 7D * Math.Cos(f + omega - 2D * d);
            deltaRightAscension += 6D * Math.Cos(omega - m);
            deltaRightAscension += 5D * Math.Cos(2D * (d + mp) - f + omega);
            deltaRightAscension += 3D * Math.Cos(f + 2D * (mp + d + omega));
            deltaRightAscension += -3D * Math.Cos(m + 2D * (mp + omega));
            deltaRightAscension += 3D * Math.Cos(2D * (mp + omega) - m);
            deltaRightAscension += 3D * Math.Cos(2D * (d + mp) + omega);
            deltaRightAscension += -3D * Math.Cos(2D * (f + mp + omega - d));
            deltaRightAscension += -3D * Math.Cos(f + 2D * (mp - d) + omega);
            deltaRightAscension += 3D * Math.Cos(2D * (d - f) + omega);
            deltaRightAscension += 3D * Math.Cos(2D * d + omega);
            deltaRightAscension += 3D * Math.Cos(2D * (mp - d) + omega - m);
            deltaRightAscension += 3D * Math.Cos(omega - 2D * d);
            deltaRightAscension += 3D * Math.Cos(2D * (f + mp) + omega);
            // 36,000,000 is 3600 arcseconds per degree times 10,000 units per arcsecond; for
            // example, 92025 units becomes 9.2025 arcseconds, or about 0.002556 degrees.
            deltaRightAscension = deltaRightAscension / 36000000.0D; // change to degrees

            // The result is in degrees, so ObliquityOfEcliptic can add it directly to the mean
            // obliquity, which it also holds in degrees.
            return deltaRightAscension;
        }
        #endregion
        #region NutationInLongitude

        //Routine from the book Astronomical Algorithms by Jean Meeus
        //INPUT:   Julian Ephemeris day
        //OUTPUT:  Nutation in Longitude
        public static double NutationInLongitude(ref double pJde)
        {
            // pJde is passed by ref but only read here, so the caller's value is never changed by
            // this method. The century count matches CalcNutation's.
            double t = (pJde - 2451545.0) / 36525.0;
            double t2 = t * t;
            double t3 = t * t * t;

            // This is a copy of the argument set in CalcNutation; changing a polynomial in only
            // one method would make the two corrections use different arguments for the same date.
            double d = 297.85036 + 445267.11148 * t - 0.0019142 * t2 + t3 / 189474.0;  // Mean Elongation of the Moon
            d *= gDegsToRads;

            double m = 357.52772 + 35999.05034 * t - 0.0001603 * t2 - t3 / 300000.0;  // Sun's mean anomaly
            m *= gDegsToRads;

            double f = 134.96298 + 477198.867398 * t + 0.0086972 * t2 + t3 / 56250.0;  // Moon's mean anomaly
            f *= gDegsToRads;

            double mp = 93.27191 + 483202.017538 * t - 0.0036825 * t2 + t3 / 327270.0;  // Moon's arg of latitude
            mp *= gDegsToRads;

            double omega = 125.04452 - 1934.136261 * t + 0.0020708 * t2 + t3 / 450000.0;  // Longitude of the ascending node of the Moon's mean orbit
            omega *= gDegsToRads;

            //Work out the nutation in Longitude
            double deltaLongitude = 0.0D;
            // The leading term dominates the sum. At t = 0, sin(125.04452°) ≈ 0.819, so it
            // contributes about -140900 units, or roughly -14.1 arcseconds.
            deltaLongitude = (-171996.0 - t * 174.2) * Math.Sin(omega);
            deltaLongitude += (-13187D - 1.6D * t) * Math.Sin(2D * (mp + omega - d));
            deltaLongitude += (-2274D - 0.2D * t) * Math.Sin(2D * (mp + omega));
            deltaLongitude += (2062.0 + 0.2 * t) * Math.Sin(2D * omega);
            deltaLongitude += (1426D - 3.4D * t) * Math.Sin(m);
            // The amplitudes of this term and of the next one, (1.2t - 517), both change with
            // time, just as the amplitude of the leading term does.
            deltaLongitude += (0.1D * t + 712.0) * Math.Sin(f);
            deltaLongitude += (1.2D * t - 517.0) * Math.Sin(m + 2D * (mp + omega - d));
            deltaLongitude += (-0.4D * t - 386D) * Math.Sin(2D * mp + omega);
            deltaLongitude += -301D * Math.Sin(f + 2D * (mp + omega));
            deltaLongitude += (217D - 0.5D * t) * Math.Sin(2D * (mp + omega - d) - m);
            deltaLongitude += -158D * Math.Sin(f - 2D * d);
            deltaLongitude += (129D + 0.1D * t) * Math.Sin(2D * (mp - d) + omega);
            deltaLongitude += 123D * Math.Sin(2D * (mp + omega) - f);
            // Some terms, like this one, depend on a single argument without omega; their periods
            // follow from d alone.
            deltaLongitude += 63D * Math.Sin(2D * d);
            deltaLongitude += (0.1D * t + 63D) * Math.Sin(f + omega);
            deltaLongitude += -59D * Math.Sin(2D * (d + mp + omega) - f);
            deltaLongitude += (-0.1D * t - 58D) * Math.Sin(omega - f);
            deltaLongitude += -51D * Math.Sin(f + 2D * mp + omega);
            deltaLongitude += 48D * Math.Sin(2D * (f - d));
            deltaLongitude += 46D * Math.Sin(2D * (mp - f) + omega);
            deltaLongitude += -38D * Math.Sin(2D * (d + mp + omega));
            deltaLongitude += -31D * Math.Sin(2D * (f + mp + omega));
            deltaLongitude += 29D * Math.Sin(2D * f);
            deltaLongitude += 29D * Math.Sin(f + 2D * (mp + omega - d));
            deltaLongitude += 26D * Math.Sin(2D * mp);
            deltaLongitude += -22D * Math.Sin(2D * (mp - d));
            deltaLongitude += 21D * Math.Sin(2D * mp + omega - f);
            // This is the last term in the series whose amplitude depends on t; all later
            // amplitudes are whole-number constants.
            deltaLongitude += (17D - 0.1D * t) * Math.Sin(2D * m);
            deltaLongitude += 16D * Math.Sin(2D * d - f + omega);
            deltaLongitude += (0.1D * t - 16D) * Math.Sin(2D * (m + mp + omega - d));
            deltaLongitude += -15D * Math.Sin(m + omega);
            deltaLongitude += -13D * Math.Sin(f + omega - 2D * d);
            deltaLongitude += -12D * Math.Sin(omega - m);
            deltaLongitude += 11D * Math.Sin(2D * (f - mp));
            deltaLongitude += -10D * Math.Sin(2D * (d + mp) + omega - f);
            deltaLongitude += -8D * Math.Sin(f + 2D * (d + mp + omega));
            deltaLongitude += 7D * Math.Sin(m + 2D * (mp + omega));
            deltaLongitude += -7D * Math.Sin(m + f - 2D * d);
            deltaLongitude += -7D * Math.Sin(2D * (mp + omega) - m);
            deltaLongitude += -7D * Math.Sin(2D * d + 2D * mp + omega);
            deltaLongitude += 6D * Math.Sin(2D * d + f);
            deltaLongitude += 6D * Math.Sin(2D * (f + mp + omega - d));
            deltaLongitude += 6D * Math.Sin(f + 2D * (mp - d) + omega);
            deltaLongitude += -6D * Math.Sin(2D * (d - f) + omega);
            deltaLongitude += -6D * Math.Sin(2D * d + omega);
            deltaLongitude += 5D * Math.Sin(f - m);
            deltaLongitude += -5D * Math.Sin(2D * (mp - d) + omega - m);
            deltaLongitude += -5D * Math.Sin(omega - 2D * d);
            deltaLongitude += -5D * Math.Sin(2D * (f + mp) + omega);
            deltaLongitude += 4D * Math.Sin(2D * (f - d) + omega);
            deltaLongitude += 4D * Math.Sin(m + 2D * (mp - d) + omega);
            deltaLongitude += 4D * Math.Sin(f - 2D * mp);
            deltaLongitude += -4D * Math.Sin(f - d);
            deltaLongitude += -4D * Math.Sin(m - 2D * d);
            // The smallest amplitudes, of 3 or 4 units, are 0.0003 to 0.0004 arcseconds each, so a
            // slip in one of them barely changes the result.
            deltaLongitude += -4D * Math.Sin(d);
            deltaLongitude += 3D * Math.Sin(f + 2D * mp);
            deltaLongitude += -3D * Math.Sin(2D * (mp + omega - f));
            deltaLongitude += -3D * Math.Sin(f - d - m);
            deltaLongitude += -3D * Math.Sin(m + f);
            deltaLongitude += -3D * Math.Sin(f + 2D * (mp + omega) - m);
            deltaLongitude += -3D * Math.Sin(2D * (d + mp + omega) - m - f);
            deltaLongitude += -3D * Math.Sin(3D * f + 2D * (mp + omega));
            deltaLongitude += -3D * Math.Sin(2D * (d + mp + omega) - m);
            // The same 36,000,000 divisor as in CalcNutation converts the 0.0001-arcsecond sum to
            // degrees.
            deltaLongitude = deltaLongitude / 36000000.0D; // change to degrees

            // ConvertUTCToLST multiplies this degree value by the cosine of the obliquity and adds
            // it to the mean sidereal angles, which are also in degrees.
            return deltaLongitude;
        }
        #endregion
    }
}
