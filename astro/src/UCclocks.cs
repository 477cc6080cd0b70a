/*
 * Shows the current local time, UTC and local sidereal time as HH:MM:SS in three read-only boxes.
 * Both init and each tick of tmrClocks call displayTimes. It reads the clock, plus the zone
 * offset, daylight-saving flag and longitude from globalSettings, and passes them to SiderialTime
 * to get UT and LST as decimal hours. Calculatiions converts h/m/s to decimal hours before that
 * call and back afterwards. Exceptions are reported through AwbMsg.MsgFatal with the method name,
 * not rethrown.
 */
namespace astro
{
    using EvroRio;
    using System.Reflection;
    using System;
    using System.Globalization;
    using System.Windows.Forms;

    public partial class UCclocks
    {
        private readonly Calculatiions calc=new Calculatiions();

        private readonly SiderialTime cal=new SiderialTime();

        public UCclocks()
        {
            InitializeComponent();
        }
        #region "PROCEDURES"
        /// <summary>
        /// Fills the boxes once, so they show times before the timer's first tick.
        /// </summary>
        public void init()
        {
            try
            {
                displayTimes();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void displayTimes()
        {
            int day=0, month=0, year=0;
            double PosibleHour, UTdecimalhour=0.0, LTdecimalhour=0.0, LSTdecimalhour=0.0;
            try
            {
                double lat = globalSettings.UserLatitude;
                double lng = globalSettings.UserLongitude;

                // TotalHours keeps the minutes of the offset, so +05:30 passes 5.5.
                double tz = globalSettings.UserTZ.TotalHours;
                int IsDST = 0;

                // IsDST is passed on as 0 or 1 and is judged for the current time in the user's zone.
                if (globalSettings.UserTZInfo.IsDaylightSavingTime(DateTime.Now)) IsDST = 1;

                day = DateTime.Now.Day;
                month = DateTime.Now.Month;
                year = DateTime.Now.Year;

                int hr = DateTime.Now.Hour;
                int mt = DateTime.Now.Minute;
                double sc = DateTime.Now.Second;

                PosibleHour = calc.HmsToDecimal(hr, mt, sc);

                txtClocksLT.Text = hr.ToString("00", CultureInfo.InvariantCulture) + ":" + mt.ToString("00", CultureInfo.InvariantCulture) + ":" + sc.ToString("00", CultureInfo.InvariantCulture);

                // UT and LST come back through the ref arguments, computed from the same local
                // time already shown in the first box.
                cal.ConvertLocalTimeToLST(IsDST, tz, lng, day, month, year, PosibleHour, ref UTdecimalhour, ref LTdecimalhour, ref LSTdecimalhour);

                // hr, mt and sc are reused as outputs, overwriting the local values after the
                // first box is written. Seconds are floored because the converted values can carry
                // a fraction: 12.7 shows as 12, not the 13 that "00" formatting would round to.
                calc.DecimalToHMS(UTdecimalhour, ref hr, ref mt, ref sc);
                txtClocksLUTC.Text = hr.ToString("00", CultureInfo.InvariantCulture) + ":" + mt.ToString("00", CultureInfo.InvariantCulture) + ":" + Math.Floor(sc).ToString("00", CultureInfo.InvariantCulture);

                calc.DecimalToHMS(LSTdecimalhour, ref hr, ref mt, ref sc);
                txtClocksLST.Text = hr.ToString("00", CultureInfo.InvariantCulture) + ":" + mt.ToString("00", CultureInfo.InvariantCulture) + ":" + Math.Floor(sc).ToString("00", CultureInfo.InvariantCulture);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void tmrClocks_Tick(System.Object sender, System.EventArgs e)
        {
            try
            {
                displayTimes();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
        #endregion
    }
}
