/*
 * Displays an object's RA/Dec, a 24-hour altitude/azimuth chart and its current altitude and
 * azimuth. The caller assigns objectName, ObjectRA and ObjectDec before the form loads. Load
 * formats the coordinates, computes sunrise and sunset for the user's location, builds and draws
 * the chart, then fills in the current position. After that, the timer (enabled in the designer)
 * calls refreshPosition every two seconds to recompute Alt/Az from the current time and location.
 */
using EvroRio;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Reflection;
using System.Windows.Forms;

namespace astro
{
    public partial class frmTrackCurrObjPosition
    {
        public frmTrackCurrObjPosition()
        {
            InitializeComponent();
        }
        private readonly Calculatiions calc = new Calculatiions();
        private readonly AltAzData altAzData = new AltAzData();
        /// <summary>
        /// Starts as a 24x3 array; Load replaces it with the array GetRADec12to12AltAz returns,
        /// which is what the chart plots.
        /// </summary>
        private System.Array _altAzarray = Array.CreateInstance(typeof(Single), new int[] { 24, 3 });
        private readonly Sun sun = new Sun();
        private readonly RADecToAltAzType radec = new RADecToAltAzType();
        /// <summary>
        /// Created in Load; null until then.
        /// </summary>
        private ObneFen.AltAzGraph _drawAltAzGraph;

        private string objectNameValue;

        public string objectName
        {
            get
            {
                return objectNameValue;
            }

            set
            {
                objectNameValue = value;
            }
        }

        private double objectRAValue;

        public double ObjectRA
        {
            get
            {
                return objectRAValue;
            }

            set
            {
                objectRAValue = value;
            }
        }

        private double objectDecValue;

        public double ObjectDec
        {
            get
            {
                return objectDecValue;
            }

            set
            {
                objectDecValue = value;
            }
        }

        private void frmTrackCurrObjPosition_Load(object sender, EventArgs e)
        {
            try
            {
                int raHours = 0;
                int raMins = 0;
                double raSecs = 0d;
                int decDeg = 0;
                int decMins = 0;
                double decSecs = 0d;
                int nightTime = 0;

                Text = "Track " + objectNameValue;
                lblObjectName.Text = objectNameValue;
                // Seconds are floored rather than rounded, so 12.7 s shows as 12.
                calc.DecimalToHMS(objectRAValue, ref raHours, ref raMins, ref raSecs);
                txtObjectRA.Text = raHours.ToString("00") + ":" + raMins.ToString("00") + ":" + Math.Floor(raSecs).ToString("00");
                // The same whole/minutes/seconds split is reused for degrees. Math.Abs below drops
                // any sign on decDeg, and the sign is taken from objectDecValue instead.
                calc.DecimalToHMS(objectDecValue, ref decDeg, ref decMins, ref decSecs);
                // The sign is taken from the declination itself: 12 gives "+12", -5 gives "-05",
                // -0.5 gives "-00:30".
                txtObjectDec.Text = (objectDecValue < 0 ? "-" : "+") + Math.Abs(decDeg).ToString("00") + ":" + decMins.ToString("00") + ":" + Math.Floor(decSecs).ToString("00");
                // nightTime becomes 1 only when daylight saving is in effect now in the user's
                // time zone. The same flag feeds both SunRiseSet and GetRADec12to12AltAz.
                if (globalSettings.UserTZInfo.IsDaylightSavingTime(DateTime.Now))
                    nightTime = 1;
                sun.SunRiseSet(DateTime.Now, nightTime, globalSettings.UserTZ.TotalHours, globalSettings.UserLongitude, globalSettings.UserLatitude);
                _drawAltAzGraph = new ObneFen.AltAzGraph(ref picAltAzGraph, "",
                    globalSettings.ColourAltAzGraphBorderLine,
                    globalSettings.ColourAltAzGphBackground,
                    globalSettings.ColourAltAzGph3DBorder,
                    globalSettings.ColourAltAzGraphDataLines,
                    globalSettings.ColourAltAzGraphContainerBackgroundStart,
                    globalSettings.ColourAltAzGraphContainerBackgroundEnd,
                    globalSettings.ColourAltAzGraphNight,
                    globalSettings.ColourAltAzAltGraphLabel);
                // Receives the sunrise and sunset horizons just computed, so SunRiseSet must run
                // before it.
                _drawAltAzGraph.Init12to12AltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false, true, true);
                _altAzarray = altAzData.GetRADec12to12AltAz(DateTime.Now, objectRAValue, objectDecValue, globalSettings.UserTZ.TotalHours, nightTime, globalSettings.UserLatitude, globalSettings.UserLongitude);
                // The plotted points, hidden altitude labels and zero border are assigned before
                // DrawAltAzChart, which again takes the sun times.
                _drawAltAzGraph.PlotXYPoints = _altAzarray;
                _drawAltAzGraph.ShowAltitudeValues = false;
                _drawAltAzGraph.BorderSize = 0;
                _drawAltAzGraph.DrawAltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false, true, true, true);
                // Fills Alt/Az at once instead of leaving them blank until the first two-second
                // tick.
                refreshPosition();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void tmrRefreshPosition_Tick(object sender, EventArgs e)
        {
            try
            {
                refreshPosition();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Recomputes the position from the stored RA/Dec and the current date, time and location
        /// on every call. Nothing is cached between calls, so a changed ObjectRA or ObjectDec shows
        /// up on the next tick.
        /// </summary>
        private void refreshPosition()
        {
            try
            {
                int hours = 0;
                int mins = 0;
                double secs = 0;
                GetDateTimeLocation.CurrDateTimeLatLong locinfo = GetDateTimeLocation.GetCurrentDateTimeLatLong(DateTime.Now, DateTime.Now);
                RADecToAltAzType.RADecResult topocentricAlAz = radec.RADecToAltAz(objectRAValue, objectDecValue, locinfo.longitudeDegrees, locinfo.latitudeRads, locinfo.localDay, locinfo.localMonth, locinfo.localYear, locinfo.localTime, locinfo.daylightSaving, locinfo.timeZone);
                // we now have Alt and Az in decimal form convert this into HMS DMS Dec values
                calc.DecimalToHMS(topocentricAlAz.Alt, ref hours, ref mins, ref secs);
                txtObjectAlt.Text = hours.ToString("00") + ":" + mins.ToString("00") + ":" + secs.ToString("00");
                calc.DecimalToHMS(topocentricAlAz.Az, ref hours, ref mins, ref secs);
                // Azimuth uses three-digit degrees because it can exceed 99, whereas altitude
                // above uses two. For example, 245.5 degrees shows as 245:30:00.
                txtObjectAz.Text = hours.ToString("000") + ":" + mins.ToString("00") + ":" + secs.ToString("00");
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
