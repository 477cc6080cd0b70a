/*
 * Gathers a date, a time of day and the user's saved time zone and location into one struct for
 * astronomy calculations. The date parts come from pdate and the clock parts from pTime, so a
 * caller can pass one DateTime for both, as the sun chart does. The time zone, daylight-saving
 * flag, latitude and longitude are read from globalSettings on every call, and latitude and
 * longitude are also given in radians. On any exception the error is reported and a default struct
 * is returned, with every field zero and localDate set to DateTime.MinValue.
 */
using System;
using System.Reflection;
using EvroRio;

namespace astro
{
    public sealed class GetDateTimeLocation
    {
        //== struct CurrDateTimeLatLong =============================================================

        public struct CurrDateTimeLatLong
        {
            /// <summary>
            /// Date only, with the time part at midnight. The time of day is held separately in the
            /// fields below.
            /// </summary>
            public DateTime localDate;
            public int localDay;
            public int localMonth;
            public int localYear;

            public double timeZone;
            public int daylightSaving;

            public double latitudeDegrees;
            public double latitudeRads;
            public double longitudeDegrees;
            public double longitudeRads;

            public int localHr;
            public int localMin;
            public int localSecs;
            /// <summary>
            /// Built from the whole hour, minute and second, so any milliseconds in pTime are
            /// dropped.
            /// </summary>
            public double localTime;
        }

        #region GetCurrentDateTimeLatLong -----------------------------------------------------------
        private static readonly Calculatiions calc = new Calculatiions();
        //== GetCurrentDateTimeLatLong() ============================================================

        public static CurrDateTimeLatLong GetCurrentDateTimeLatLong( DateTime pdate, DateTime pTime)
        {
            // The struct is filled field by field, and C# definite assignment requires every field
            // to be set before it can be returned.
            CurrDateTimeLatLong pdtll;
            try
            {
                pdtll.localDate = pdate.Date;
                pdtll.localDay = pdate.Day;
                pdtll.localMonth = pdate.Month;
                pdtll.localYear = pdate.Year;
                pdtll.localHr = pTime.Hour;
                pdtll.localMin = pTime.Minute;
                pdtll.localSecs = pTime.Second;
                pdtll.localTime = calc.HmsToDecimal(pdtll.localHr, pdtll.localMin, pdtll.localSecs);

                // The UTC offset is kept in hours with its minutes as a fraction, so a half-hour
                // zone such as +09:30 gives 9.5.
                pdtll.timeZone = globalSettings.UserTZ.TotalHours;

                // Daylight saving is tested at the given date and time in the user's time zone,
                // and stored as 1 or 0.
                if (globalSettings.UserTZInfo.IsDaylightSavingTime(pdate.Date + pTime.TimeOfDay))
                    pdtll.daylightSaving = 1;
                else
                    pdtll.daylightSaving = 0;

                pdtll.latitudeDegrees = globalSettings.UserLatitude;
                pdtll.latitudeRads = calc.DegreesToRads(globalSettings.UserLatitude);
                pdtll.longitudeDegrees = globalSettings.UserLongitude;
                pdtll.longitudeRads = calc.DegreesToRads(globalSettings.UserLongitude);

                return pdtll;
            }
            catch (Exception e)
            {
                AwbMsg.MsgFatal(e.Message, MethodBase.GetCurrentMethod().Name);
            }
            // Returns a zeroed struct, so a caller gets latitude, longitude and time zone of 0
            // rather than an exception.
            return new CurrDateTimeLatLong();
        }
        #endregion
    }
}
