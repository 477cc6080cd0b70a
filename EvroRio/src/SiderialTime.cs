using System;
using Microsoft.VisualBasic;

namespace EvroRio
{
    // Class to calculate the local sidereal time

    public class SiderialTime
    {
        #region ConvertLocalTimeToLST
        // Local Sidereal time (LST) is based on the Greenwich Sidereal Time (GST) for the observers longitude.
        // It uses Universal Time for GST.
        //
        // T = (JD - 2415020.0) / 36525 ;     No. of centuries elapsed since epoch at 0 hr
        // GST = 00:00:00 = 5.5545 hrs + 8640184.8.T + 0.6309s.T2
        //
        // For ANY time GST = GST(00) + delta_T(09)(23/24)
        // where delta_T(09) = 8623663.6s/cy
        //
        // GST = GST(00) + (elapsed time in years - leap years)/100.23796 x 8526364
        //
        // GST(00) is calculated for the Julian Epoch 2000.0
        //
        // Thus  LST(HH:MM:SS) =  GST + observers longitude
        // Once LST is known, local hours are known (HA)
        // th = LST - RA   (hour angle of the object)
        //
        // Source Bomar Quant & Astronomy, p64 - Springer-Verlag 1987

        /// <summary>
        /// Calculate the Greenwich and the Local Sidereal time from local day, month, year and time
        /// </summary>
        /// <param name="pDs">Daylight savings or 0 if non</param>
        /// <param name="pTz">Time zone</param>
        /// <param name="pLongitude">Longitude</param>
        /// <param name="pDy">Day - local time</param>
        /// <param name="pMn">Month - local time</param>
        /// <param name="pYr">Year - local time</param>
        /// <param name="pLocalTm">Timee - local time</param>
        /// <param name="pUT">Reference parameter: Universal Time</param>
        /// <param name="pGST">Reference parameter: Greenwich Sidereal Time</param>
        /// <param name="pLST">Reference parameter: Local Sidereal Time</param>
        public void ConvertLocalTimeToLST(int pDs, double pTz, double pLongitude, int pDy, int pMn, int pYr, double pLocalTm, ref double pUT, ref double pGST, ref double pLST)
        {
            // day receives the -1, 0 or +1 carry from wrapping UT into 0-24 hours.
            double day = 0D;
            Calendar cal = new Calendar();
            double julianDay = cal.JulianIAUDate(pDy, pMn, pYr);

            // cal.JulianIAUDate is read here as days since JD 2415020 (1900.0), so dividing by
            // 36525 and subtracting 1 gives centuries from 2000.0.
            julianDay = (julianDay / 36525.0) - 1.0;   //Calculate days since 2000.0

            // No. of arc seconds added to GST (correct for Julian Date 2000)
            double gmds = julianDay * (0.0513366 + julianDay * (0.00002586222 - julianDay * 0.000000001722));

            // Calculate Greenwich time, arcsecs part is converted to seconds and added
            double g = 6.697374558 + (2400D * (julianDay - ((pYr - 2000D) / 100D)));

            double gst24 = calc.Normalise0to24(gmds + g);

            //Need Universal time to calculate Greenwich Mean Time
            pUT = pLocalTm - pDs - pTz;

            // Account for day overflow
            calc.Normalise0to24withDay(ref pUT, ref day);

            // When converting local time to UT crosses midnight, GST at 0h moves by one day's
            // sidereal gain, 0.0657098244 hours (about 3m56.6s).
            if (day == 1)
                gst24 = gst24 + 0.0657098244D;
            if (day == -1)
                gst24 = gst24 - 0.0657098244D;

            // Calculate GST in hours from UT
            pGST = (pUT * 1.002737908D) + gst24;
            pGST = calc.Normalise0to24(pGST);

            // Calculate LST to the nearest second
            pLST = pGST + (pLongitude / 15D);
            pLST = calc.Normalise0to24(pLST);
        }
        #endregion

        /// <summary>
        /// Calculates the mean and apparent Greenwich and local sideral times given the UTC date and UTC time.
        /// </summary>
        /// <param name="pUTCDate">UTC Date.</param>
        /// <param name="UTHHMMSS">Time as a string in the form HH:MM:SS.</param>
        /// <param name="pLong">Longitude.</param>
        /// <remarks>All results are in degrees.</remarks>
        public static void ConvertUTCToLST(DateTime pUTCDate, string UTHHMMSS, double pLong, ref double pGMST, ref double pLMST, ref double pApparentGMST, ref double pApparentLMST)
        {

            // A time given as HH:MM gets ":00" added; any other form that is not exactly HH:mm:ss
            // makes ParseExact throw.
            string HHMMSS = Strings.Trim(UTHHMMSS);
            if (HHMMSS.Length == 5)
                HHMMSS = HHMMSS + ":00";

            DateTime HHMMSSTime = DateTime.ParseExact(HHMMSS, "HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture);

            // d0 is days from J2000.0 at 0h UT on the given date, using integer-truncated calendar
            // arithmetic; the 730531.5 offset sets the zero at 2000 January 1.5.
            double d0 = 367 * pUTCDate.Year -
                    Conversion.Int(7 * (pUTCDate.Year + Conversion.Int((pUTCDate.Month + 9) / (double)12)) / 4)
                    + Conversion.Int(275 * pUTCDate.Month / (double)9) + pUTCDate.Day - 730531.5;

            double UT = (HHMMSSTime.Hour + HHMMSSTime.Minute / (double)60 + HHMMSSTime.Second / (double)3600) / 24;

            double dT = d0 + UT; // In augmented Julian days

            // The mean sidereal angle is 280.46061837 degrees at J2000.0, advancing
            // 360.98564736629 degrees per day; longitude is added in degrees.
            pGMST = 280.46061837 + 360.98564736629 * dT;
            pGMST = Range0to360(pGMST);
            pLMST = 280.46061837 + 360.98564736629 * dT + pLong;
            pLMST = Range0to360(pLMST);


            // Get Apparent GMST
            pApparentGMST = 280.46061837 + 360.98564736629 * dT;
            pApparentGMST = Range0to360(pApparentGMST);
            pApparentLMST = 280.46061837 + 360.98564736629 * dT + pLong;
            pApparentLMST = Range0to360(pApparentLMST);

            // Nutation correction factor
            Calendar cal = new Calendar();
            // Adding 2415020.0 turns the library's day count into a full Julian Date for the
            // nutation routines.
            double term1 = cal.JulianIAUDate(pUTCDate.Day, pUTCDate.Month, pUTCDate.Year) + 2415020.0;
            double ecl = Obliquity.ObliquityOfEcliptic(term1, ApparentOrMean.Apparent);
            double JDEphem = term1 + TimeToFractionOfDay(UTHHMMSS);  // Julian Ephemeris Day
            // The equation of the equinoxes is the nutation in longitude times cos(obliquity); it
            // is added after range reduction, so the apparent values can slip just outside 0-360.
            double nut = Nutation.NutationInLongitude(ref JDEphem) * Math.Cos(ecl * gDegsToRads);
            pApparentGMST += nut;
            pApparentLMST += nut;

        }
        #region Range0to360
        // Normalise to 0 - 360 deg
        private static double Range0to360(double pVal)
        {
            double dval = pVal;

            while (dval > 360)
                dval -= 360;

            while (dval < 0)
                dval += 360;

            return dval;
        }
        #endregion
        /// <summary>
        /// Converts Hour Angle into HH:MM:SS format
        /// </summary>
        /// <param name="pHA"></param>
        /// <returns></returns>
        public static string ConvertHourAngleToHMS(double pHA)
        {
            // One degree of hour angle is 240 seconds of time (86400/360); for example, 15 degrees
            // gives 3600 seconds, which is 01:00:00.
            double sec = Math.Abs(pHA) * 240D; // convert to seconds, 3600*24/360
            string hHA;

            if (pHA < 0D)
                hHA = "-";
            else
                hHA = "";

            TimeSpan timeSpanHourAngle = TimeSpan.FromSeconds(sec);
            // TimeSpan.Hours wraps at 24, so an angle of 360 degrees or more loses whole days.
            return hHA + (timeSpanHourAngle.Hours.ToString("0#", System.Globalization.CultureInfo.InvariantCulture) + ":" + (timeSpanHourAngle.Minutes.ToString("0#", System.Globalization.CultureInfo.InvariantCulture) + (":" + ((timeSpanHourAngle.Seconds + (timeSpanHourAngle.Milliseconds / 1000d)).ToString("0#", System.Globalization.CultureInfo.InvariantCulture)))));
        }

        #region TimeToFractionOfDay
        // Converts time in string (HH:MM:SS) to fraction of day
        // + if Local Meridian preceeds Zhero meridian
        // ? if Local Meridian follows Zhero meridian
        private static double TimeToFractionOfDay(string pTime)
        {

            try
            {
                if (pTime == null)
                    throw new ArgumentNullException(nameof(pTime));

                bool preceeds = false;

                string THMS = Strings.Trim(pTime);
                // A leading "-" marks a negative time, which is parsed without its sign and
                // negated afterwards.
                if ((Strings.Left(pTime, 1) == "-"))
                {
                    // Remove sign for parsing
                    THMS = Strings.Right(THMS, pTime.Length - 1);
                    preceeds = true;
                }

                // Pad to Full length HH:MM:SS
                if (THMS.Length == 5)
                    THMS = THMS + ":00";

                // Pad leading 0 if single char
                if (THMS.Substring(1, 1) == ":")
                    THMS = "0" + THMS;

                DateTime HHMMSSTime = DateTime.ParseExact(THMS, "HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture);

                double FracDay = ((HHMMSSTime.Hour) * 3600 + HHMMSSTime.Minute * 60 + HHMMSSTime.Second) / (double)86400;

                if (preceeds == true)
                {
                    FracDay = -FracDay;
                }

                return FracDay;
            }
            catch (Exception error)
            {
                // Any parse failure shows a modal message box and returns 0, so the caller gets no
                // nutation time offset rather than an exception.
                Interaction.MsgBox("Unexpected error in " + System.Reflection.MethodBase.GetCurrentMethod().Name + "\r\n\r\n" + error.Message, MsgBoxStyle.ApplicationModal, null);
                return 0D;
            }
        }
        #endregion

        public enum ApparentOrMean
        {
            Apparent = 0,
            Mean = 1
        }

        private const double gDegsToRads = 0.017453292519943295D; // PI/180
        private const int gSecsInDay = 86400;
        private readonly Calculatiions calc = new Calculatiions();


    }
}
