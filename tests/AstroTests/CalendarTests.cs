/*
 * Checks that the Julian day of J2000 (2000 January 1.5) comes back as days counted from JD
 * 2415020.0, and that converting those days back gives the same year, month and day.
 */
using EvroRio;
using Xunit;

namespace AstroTests
{
    public class CalendarTests
    {
        [Fact]
        public void JulianDayOfJ2000RoundTrips()
        {
            var cal = new Calendar();
            // 2000 January 1.5 is JD 2451545.0.
            double days = cal.JulianIAUDate(1.5, 1, 2000);
            Assert.Equal(2451545.0 - 2415020.0, days, 6);
            int y = 0, m = 0; double d = 0;
            cal.JulianToCalendarDate(days, ref y, ref m, ref d);
            Assert.Equal((2000, 1, 1.5), (y, m, d));
        }
    }
}
