/*
 * For the month in the date picker, the form draws a sun rise and set graph, and for the day on
 * the track bar it draws a moon altitude and azimuth chart and shows the moon's phase. Load sets
 * the picker to today, builds the chart object, draws both graphs and then clears gStartup. After
 * that, changing the date resizes the track bar to the month's length and moves it to the new day,
 * which redraws the moon chart, and then redraws the sun graph. Moving the mouse over the sun
 * graph shows the times under the pointer.
 */
using EvroRio;
using ValroMex;
using System;
using System.Drawing;
using System.Windows.Forms;
using astro.My;

namespace astro
{
    public partial class FrmSunMoonPresence
    {
        private readonly Sun sun = new Sun();
        private readonly Moon moon = new Moon();
        private readonly Calculatiions calc = new Calculatiions();
        private readonly AltAzData altAzData = new AltAzData();
        private Bitmap gSunBmp;
        private DrawSunRiseSetGraph grph = new DrawSunRiseSetGraph();
        /// <summary>
        /// Load sets the date picker before it creates _drawAltAzGraph, and that change can move
        /// the track bar, so this flag makes tbMoonDay_ValueChanged return until Load has finished.
        /// </summary>
        private bool gStartup = true;
        /// <summary>
        /// Starts as a 24 by 3 float array and is replaced by the result of GetMoon12to12AltAz on
        /// each moon redraw.
        /// </summary>
        private Array gAltAzarrayMoon = Array.CreateInstance(typeof(float), 24, 3);
        private ObneFen.AltAzGraph _drawAltAzGraph;

        public FrmSunMoonPresence()
        {
            this.InitializeComponent();
        }

        private void FrmSunMoonPresence_Load(System.Object sender, System.EventArgs e)
        {
            try
            {
                int daylightSaving = 0;
                this.dtpDate.Value = DateTime.Now;
                _drawAltAzGraph = new ObneFen.AltAzGraph(ref this.picMoonAltAz, "Moon Altitude / Azimuth & Time", globalSettings.ColourAltAzGraphBorderLine, globalSettings.ColourAltAzGphBackground, globalSettings.ColourAltAzGph3DBorder, globalSettings.ColourAltAzGraphDataLines, globalSettings.ColourAltAzGraphContainerBackgroundStart, globalSettings.ColourAltAzGraphContainerBackgroundEnd, globalSettings.ColourAltAzGraphNight, globalSettings.ColourAltAzAltGraphLabel);
                // Daylight saving is passed on as an int flag, 1 when the user's time zone
                // observes it on the picked date.
                if (globalSettings.UserTZInfo.IsDaylightSavingTime(this.dtpDate.Value))
                    daylightSaving = 1;
                sun.SunRiseSet(this.dtpDate.Value, daylightSaving, globalSettings.UserTZ.TotalHours, globalSettings.UserLongitude, globalSettings.UserLatitude);
                _drawAltAzGraph.Init12to12AltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false, false, false);
                _drawAltAzGraph.ShowAzimuthLabels = true;
                this.drawSunGraph();
                this.txtMoonDayOfMonth.BorderStyle = BorderStyle.None;
                // Maximum is set before Value so the day can never go past the month's length.
                this.tbMoonDay.Maximum = DateTime.DaysInMonth(this.dtpDate.Value.Year, this.dtpDate.Value.Month);
                this.tbMoonDay.Value = this.dtpDate.Value.Day;
                this.drawMoonAltAzGraph(this.dtpDate.Value);
                this.gStartup = false;
            }
            catch (Exception ex)
            {
                // Any failure during load is reported with the name of this method.
                EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void dtpDate_ValueChanged(System.Object sender, System.EventArgs e)
        {
            // Lowering Maximum below the current day moves the slider down first. For example,
            // going from 31 January to 10 February 2023 moves it to 28, which draws 28 February,
            // and then the next step moves it to 10.
            this.tbMoonDay.Maximum = DateTime.DaysInMonth(this.dtpDate.Value.Year, this.dtpDate.Value.Month);
            // The track bar raises no event when the day is unchanged, so the moon graph for the
            // new month is drawn here then.
            if (this.tbMoonDay.Value == this.dtpDate.Value.Day)
                tbMoonDay_ValueChanged(sender, e);
            else
                this.tbMoonDay.Value = this.dtpDate.Value.Day;
            drawSunGraph();
        }

        private void drawSunGraph()
        {
            this.gbSun.Text = "Sun rise and set for " + this.dtpDate.Value.ToString("MMMM") + " " + this.dtpDate.Value.ToString("yyyy");
            this.gbMoon.Text = "Moon altitude for " + this.tbMoonDay.Value.ToString() + " " + this.dtpDate.Value.ToString("MMMM") + " " + this.dtpDate.Value.ToString("yyyy");
            // A new bitmap the size of the picture box is made for each redraw, and the graph
            // object draws into it before it is shown.
            this.gSunBmp = new Bitmap(this.picSun.Width, this.picSun.Height);
            this.grph.SetGraphicsObject(this.gSunBmp);
            this.grph.drawSunRiseSetGraph(this.gSunBmp.Width, this.gSunBmp.Height, this.dtpDate.Value);
            this.picSun.Image = this.gSunBmp;
        }

        private void picSun_MouseMove(System.Object sender, System.Windows.Forms.MouseEventArgs e)
        {
            // The text depends on the pointer position and on the month in the picker.
            this.txtSunRiseSet.Text = this.grph.getMousePosSunRiseSet(e.X, e.Y, this.dtpDate.Value);
        }

        private void tbMoonDay_ValueChanged(System.Object sender, System.EventArgs e)
        {
            if (gStartup == true)
                return;
            this.txtMoonDayOfMonth.Text = tbMoonDay.Value.ToString();
            gbMoon.Text = "Moon altitude / azimuth for " + tbMoonDay.Value.ToString() + " " + this.dtpDate.Value.ToString("MMMM") + " " + this.dtpDate.Value.ToString("yyyy");
            // The day from the track bar is combined with the year and month in the picker, which
            // the Maximum setting keeps a valid date.
            drawMoonAltAzGraph(new DateTime(this.dtpDate.Value.Year, this.dtpDate.Value.Month, this.tbMoonDay.Value));
        }

        private void drawMoonAltAzGraph(DateTime pDate)
        {
            double gRise, gSet;
            int daylightSaving = 0;

            GetDateTimeLocation.CurrDateTimeLatLong gDateLatLong = GetDateTimeLocation.GetCurrentDateTimeLatLong(pDate, pDate);

            // This flag, taken from the user's time zone, goes to the moon altitude and azimuth
            // call, while the sun call uses the flag in gDateLatLong.
            if (globalSettings.UserTZInfo.IsDaylightSavingTime(pDate))
                daylightSaving = 1;
            sun.SunRiseSet(pDate, gDateLatLong.daylightSaving, gDateLatLong.timeZone, gDateLatLong.longitudeDegrees, gDateLatLong.latitudeDegrees);
            // Rise and set hours and minutes, with seconds as zero, are converted with
            // HmsToDecimal and then passed to DrawAltAzChart.
            gRise = calc.HmsToDecimal(sun.RiseHrsHorizon, sun.RiseMinsHorizon, 0.0);
            gSet = calc.HmsToDecimal(sun.SetHrsHorizon, sun.SetMinsHorizon, 0.0);
            gAltAzarrayMoon = altAzData.GetMoon12to12AltAz(pDate, daylightSaving, gDateLatLong.timeZone, gDateLatLong.latitudeDegrees, gDateLatLong.longitudeDegrees);

            _drawAltAzGraph.PlotXYPoints = this.gAltAzarrayMoon;
            _drawAltAzGraph.DrawAltAzChart(gRise, gSet, false, false, false, false);

            Moon.MoonData gMoonData = this.moon.CalcMoonData(pDate.Day, pDate.Month, pDate.Year, gDateLatLong.timeZone, gDateLatLong.daylightSaving, gDateLatLong.latitudeDegrees, gDateLatLong.longitudeDegrees, 0.0);
            // Math.Round with no mode rounds halves to even, so 46.5 shows as 46 % and 47.6 as 48
            // %.
            this.txtMoonDayData.Text = "Phase: " + Math.Round(gMoonData.phasePcnt, 0).ToString() + " %";
        }

        private void FrmSunMoonPresence_FormClosed(System.Object sender, System.Windows.Forms.FormClosedEventArgs e)
        {
            try
            {
                // When the form closes, the MDI parent is asked to restore its logo, and any error
                // is reported.
                My.MyProject.Forms.frmMDI.RestablishMDILogo();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
