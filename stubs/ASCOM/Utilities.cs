// Stand-in for ASCOM.Tools.Utilities (the ASCOM library is not served by any registry here): the
// two formatters the astro program calls, in ASCOM's default forms: hours as "hh:mm:ss" and degrees
// as "dd° mm' ss\"", rounded to the whole second, with a leading "-" for negative values.
using System;
using System.Globalization;

namespace ASCOM.Tools
{
    public class Utilities
    {
        public static string HoursToHMS(double hours)
        {
            return Sexagesimal(hours, ":", ":", "");
        }

        public static string DegreesToDMS(double degrees)
        {
            return Sexagesimal(degrees, "° ", "' ", "\"");
        }

        // Rounds to whole seconds first, so 59.6 s carries into the minutes and never shows as 60.
        private static string Sexagesimal(double value, string unitDelim, string minDelim, string secDelim)
        {
            long totalSecs = (long)Math.Round(Math.Abs(value) * 3600.0, MidpointRounding.AwayFromZero);
            long units = totalSecs / 3600;
            long mins = totalSecs / 60 % 60;
            long secs = totalSecs % 60;
            string sign = value < 0 && totalSecs > 0 ? "-" : "";
            return sign + units.ToString("00", CultureInfo.InvariantCulture) + unitDelim
                   + mins.ToString("00", CultureInfo.InvariantCulture) + minDelim
                   + secs.ToString("00", CultureInfo.InvariantCulture) + secDelim;
        }
    }
}
