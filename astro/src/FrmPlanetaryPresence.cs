/*
 * Shows, for the date in the picker, nine hourly altitude charts (the Sun, then Mercury through
 * Pluto) with rise and set times under each one. Load sets the date, initAllCharts builds every
 * graph object with the Sun's rise and set times for the night shading, and DrawAllCharts then
 * does the calculations and drawing. DrawAllCharts first gets the Sun's rise, set and position,
 * then runs CalcPlanetPositions and reads ChartObjectsDataSets.planetData for each planet. Each
 * body's RA and Dec are turned into hourly alt/az rows, and gAltAzArrayData holds those rows while
 * that body's chart draws. Later picker changes rerun DrawAllCharts once gStarting has been
 * cleared.
 */
#pragma warning disable IDE1006, IDE0079
using RalroMex;
using EvroRio;
using System;
using System.Drawing;
using System.Windows.Forms;

namespace astro
{

    /// <summary>
    /// Designer-style form: controls are built in InitializeComponent, and the chart objects are
    /// built later in initAllCharts during Load.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public class FrmPlanetaryPresence : global::System.Windows.Forms.Form
    {
        /// <summary>
        /// One graph per body. Each stays null until initAllCharts runs, so nothing may draw before
        /// Load has created them.
        /// </summary>
        private ObneFen.AltAzGraph _sunAltAzGraph;
        /// <summary>
        /// Each of these is created in initAllCharts with a ref to the picture box of the same
        /// planet, for example pbMercury for Mercury, and is redrawn in place on every date change.
        /// </summary>
        private ObneFen.AltAzGraph _mercuryAltAzGraph;
        private ObneFen.AltAzGraph _venusAltAzGraph;
        private ObneFen.AltAzGraph _marsAltAzGraph;
        private ObneFen.AltAzGraph _jupiterAltAzGraph;
        private ObneFen.AltAzGraph _saturnAltAzGraph;
        private ObneFen.AltAzGraph _uranusAltAzGraph;
        private ObneFen.AltAzGraph _neptuneAltAzGraph;
        private ObneFen.AltAzGraph _plutoAltAzGraph;

        /// <summary>
        /// InitializeComponent never assigns this container, so it stays null and Dispose skips it.
        /// </summary>
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// Limited in InitializeComponent to 1900-01-01 through 2100-12-31, and its ValueChanged
        /// event drives every redraw after startup.
        /// </summary>
        internal DateTimePicker dtpDate;
        /// <summary>
        /// Drawing surfaces for the graphs, all 250 by 80 and laid out three per row, with the text
        /// box for each one placed just below it.
        /// </summary>
        internal PictureBox pbSun;
        internal PictureBox pbMercury;
        internal PictureBox pbVenus;
        internal PictureBox pbSaturn;
        internal PictureBox pbJupiter;
        internal PictureBox pbMars;
        internal PictureBox pbPluto;
        internal PictureBox pbNeptune;
        internal PictureBox pbUranus;
        /// <summary>
        /// Read-only, centred text boxes that DrawAllCharts fills with rise and set times, using
        /// each name as it stands, for example txtMerucuryInfo.
        /// </summary>
        internal TextBox txtSunInfo;
        internal TextBox txtMerucuryInfo;
        internal TextBox txtVenusInfo;
        internal TextBox txtSaturnInfo;
        internal TextBox txtJupiterInfo;
        internal TextBox txtMarsInfo;
        internal TextBox txtPlutoInfo;
        internal TextBox txtNeptuneInfo;
        internal TextBox txtUranusInfo;
        /// <summary>
        /// Fixed caption below the grid that explains what the charts cover.
        /// </summary>
        internal Label Label1;

        /// <summary>
        /// Shared across redraws. Each SunRiseSet call overwrites HorizonSunRise and HorizonSunSet,
        /// and every chart reads those values afterwards.
        /// </summary>
        private readonly Sun sun = new();
        /// <summary>
        /// Used here only for DecimalToHMS, which splits a planet's decimal rise or set time into
        /// hour, minute and second.
        /// </summary>
        private readonly Calculatiions calc = new();
        /// <summary>
        /// Turns one RA/Dec pair for the chosen date into the 24-row table that a chart plots.
        /// </summary>
        private readonly AltAzData altAzData = new();
        /// <summary>
        /// The form never reads results from this object. After CalcPlanetPositions, the values are
        /// taken from ChartObjectsDataSets.planetData.
        /// </summary>
        private readonly DalnoLor.PlanetsCalc planets = new();
        /// <summary>
        /// Stays true until the first full draw in Load. This lets dtpDate_ValueChanged ignore the
        /// change fired when Load sets the picker value.
        /// </summary>
        private bool gStarting = true;
        /// <summary>
        /// 24 rows, one per hour on the chart. This first instance is replaced by each
        /// GetRADec12to12AltAz result before any chart gets it.
        /// </summary>
        private Array gAltAzArrayData = Array.CreateInstance(typeof(float), 24, 3);

        /// <summary>
        /// Builds and wires the controls only; the graph objects stay null until the Load handler
        /// calls initAllCharts.
        /// </summary>
        public FrmPlanetaryPresence()
        {
            // Wires Load, FormClosed and the picker's ValueChanged, so it must run before any of
            // those events can fire.
            this.InitializeComponent();
        }

        /// <summary>
        /// Startup order: set the date, strip the text box borders, create the graphs, draw once,
        /// then allow redraws from the picker.
        /// </summary>
        private void FrmPlanetaryPresence_Load(object sender, EventArgs e)
        {
            // the default time is always NOW plus the time in the day
            try
            {
                // Setting Value raises ValueChanged here. The handler does nothing because
                // gStarting is still true and the graphs do not exist yet.
                dtpDate.Value = DateTime.Now;
                // Removing the borders makes each read-only info box look like a caption under its
                // chart.
                txtSunInfo.BorderStyle = BorderStyle.None;
                txtMerucuryInfo.BorderStyle = BorderStyle.None;
                txtVenusInfo.BorderStyle = BorderStyle.None;
                txtMarsInfo.BorderStyle = BorderStyle.None;
                txtJupiterInfo.BorderStyle = BorderStyle.None;
                txtSaturnInfo.BorderStyle = BorderStyle.None;
                txtUranusInfo.BorderStyle = BorderStyle.None;
                txtNeptuneInfo.BorderStyle = BorderStyle.None;
                txtPlutoInfo.BorderStyle = BorderStyle.None;

                // Must run before DrawAllCharts, which uses the graph objects created here.
                this.initAllCharts();
                // initAllCharts and DrawAllCharts each catch and report their own exceptions and
                // then return. A failure inside either of them therefore does not reach the catch
                // below, and gStarting is still cleared.
                this.DrawAllCharts(dtpDate.Value);
                // Cleared only after a successful first draw. If anything above throws, the flag
                // stays true and later picker changes do not redraw.
                gStarting = false;
            }
            catch (Exception ex)
            {
                // Failures are reported with the current method's name rather than rethrown, so
                // the form still opens.
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Creates all nine graph objects. Each one gets the same colour settings from
        /// globalSettings and the same Sun rise and set times, and only the picture box and the
        /// title differ.
        /// </summary>
        private void initAllCharts()
        {
            // A throw partway through leaves every later graph null. DrawAllCharts then throws on
            // the first null graph it touches and reports it in its own catch.
            try
            {
                // Passed on as a 0/1 flag, not a bool.
                int daylightSavings = 0;
                // A picker date inside the user's daylight-saving period gives 1 and any other
                // date gives 0. SunRiseSet uses this to shift its clock times.
                if (globalSettings.UserTZInfo.IsDaylightSavingTime(dtpDate.Value))
                    daylightSavings = 1;
                // calc the Sun info so we can graph only between Sunset and SunRise
                sun.SunRiseSet(dtpDate.Value, daylightSavings, globalSettings.UserTZ.TotalHours,
                    globalSettings.UserLongitude, globalSettings.UserLatitude);
                // The Sun times used here come from the date at load, because initAllCharts runs
                // once. Each redraw passes fresh times to DrawAltAzChart.
                _sunAltAzGraph = new(ref pbSun, "Sun", globalSettings.ColourAltAzGraphBorderLine,
                    globalSettings.ColourAltAzGphBackground, globalSettings.ColourAltAzGph3DBorder,
                    globalSettings.ColourAltAzGraphDataLines, globalSettings.ColourAltAzGraphContainerBackgroundStart,
                    globalSettings.ColourAltAzGraphContainerBackgroundEnd, globalSettings.ColourAltAzGraphNight,
                    globalSettings.ColourAltAzAltGraphLabel);
                // Every chart gets the Sun's rise and set times, so the night shading lines up
                // across all nine charts.
                _sunAltAzGraph.Init12to12AltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false, true, false);

                // The flags passed to Init12to12AltAzChart (false, true, false) are the same for
                // all nine charts and match the first three flags that DrawAltAzChart is given in
                // DrawAllCharts.
                _mercuryAltAzGraph = new(ref pbMercury, "Mercury", globalSettings.ColourAltAzGraphBorderLine,
                    globalSettings.ColourAltAzGphBackground, globalSettings.ColourAltAzGph3DBorder,
                    globalSettings.ColourAltAzGraphDataLines, globalSettings.ColourAltAzGraphContainerBackgroundStart,
                    globalSettings.ColourAltAzGraphContainerBackgroundEnd, globalSettings.ColourAltAzGraphNight,
                    globalSettings.ColourAltAzAltGraphLabel);
                _mercuryAltAzGraph.Init12to12AltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false, true, false);

                _venusAltAzGraph = new(ref pbVenus, "Venus", globalSettings.ColourAltAzGraphBorderLine, globalSettings.ColourAltAzGphBackground,
                    globalSettings.ColourAltAzGph3DBorder, globalSettings.ColourAltAzGraphDataLines,
                    globalSettings.ColourAltAzGraphContainerBackgroundStart, globalSettings.ColourAltAzGraphContainerBackgroundEnd,
                    globalSettings.ColourAltAzGraphNight, globalSettings.ColourAltAzAltGraphLabel);
                _venusAltAzGraph.Init12to12AltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false, true, false);

                _marsAltAzGraph = new(ref pbMars, "Mars", globalSettings.ColourAltAzGraphBorderLine, globalSettings.ColourAltAzGphBackground,
                    globalSettings.ColourAltAzGph3DBorder, globalSettings.ColourAltAzGraphDataLines,
                    globalSettings.ColourAltAzGraphContainerBackgroundStart, globalSettings.ColourAltAzGraphContainerBackgroundEnd,
                    globalSettings.ColourAltAzGraphNight, globalSettings.ColourAltAzAltGraphLabel);
                _marsAltAzGraph.Init12to12AltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false, true, false);

                _jupiterAltAzGraph = new(ref pbJupiter, "Jupiter", globalSettings.ColourAltAzGraphBorderLine, globalSettings.ColourAltAzGphBackground,
                    globalSettings.ColourAltAzGph3DBorder, globalSettings.ColourAltAzGraphDataLines,
                    globalSettings.ColourAltAzGraphContainerBackgroundStart, globalSettings.ColourAltAzGraphContainerBackgroundEnd,
                    globalSettings.ColourAltAzGraphNight, globalSettings.ColourAltAzAltGraphLabel);
                _jupiterAltAzGraph.Init12to12AltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false, true, false);

                _saturnAltAzGraph = new(ref pbSaturn, "Saturn", globalSettings.ColourAltAzGraphBorderLine, globalSettings.ColourAltAzGphBackground,
                    globalSettings.ColourAltAzGph3DBorder, globalSettings.ColourAltAzGraphDataLines,
                    globalSettings.ColourAltAzGraphContainerBackgroundStart, globalSettings.ColourAltAzGraphContainerBackgroundEnd,
                    globalSettings.ColourAltAzGraphNight, globalSettings.ColourAltAzAltGraphLabel);
                _saturnAltAzGraph.Init12to12AltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false, true, false);

                _uranusAltAzGraph = new(ref pbUranus, "Uranus", globalSettings.ColourAltAzGraphBorderLine, globalSettings.ColourAltAzGphBackground,
                    globalSettings.ColourAltAzGph3DBorder, globalSettings.ColourAltAzGraphDataLines,
                    globalSettings.ColourAltAzGraphContainerBackgroundStart, globalSettings.ColourAltAzGraphContainerBackgroundEnd,
                    globalSettings.ColourAltAzGraphNight, globalSettings.ColourAltAzAltGraphLabel);
                _uranusAltAzGraph.Init12to12AltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false, true, false);

                _neptuneAltAzGraph = new(ref pbNeptune, "Neptune", globalSettings.ColourAltAzGraphBorderLine, globalSettings.ColourAltAzGphBackground,
                    globalSettings.ColourAltAzGph3DBorder, globalSettings.ColourAltAzGraphDataLines,
                    globalSettings.ColourAltAzGraphContainerBackgroundStart, globalSettings.ColourAltAzGraphContainerBackgroundEnd,
                    globalSettings.ColourAltAzGraphNight, globalSettings.ColourAltAzAltGraphLabel);
                _neptuneAltAzGraph.Init12to12AltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false, true, false);

                _plutoAltAzGraph = new(ref pbPluto, "Pluto", globalSettings.ColourAltAzGraphBorderLine, globalSettings.ColourAltAzGphBackground,
                    globalSettings.ColourAltAzGph3DBorder, globalSettings.ColourAltAzGraphDataLines,
                    globalSettings.ColourAltAzGraphContainerBackgroundStart, globalSettings.ColourAltAzGraphContainerBackgroundEnd,
                    globalSettings.ColourAltAzGraphNight, globalSettings.ColourAltAzAltGraphLabel);
                // Pluto's graph is created last. Once this returns without a throw, every graph
                // field is non-null and DrawAllCharts can use them all.
                _plutoAltAzGraph.Init12to12AltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false, true, false);
            }
            catch (Exception ex)
            {
                // Graphs created before the failure are kept, and the error is reported rather
                // than rethrown, so Load continues to the first draw.
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Recomputes the Sun and all planets for pDate and redraws every chart. Safe to call
        /// repeatedly once initAllCharts has run.
        /// </summary>
        private void DrawAllCharts(DateTime pDate)
        {
            // Every step runs in sequence inside one try. If a step throws, the charts and text
            // boxes updated before it show pDate, while those after it keep their previous
            // content.
            try
            {
                // Two location sources are used below. SunRiseSet and SunRADec take
                // globalSettings.UserTZ, UserLongitude and UserLatitude, while the alt-az and
                // planet calls take the timeZone, latitude and longitude returned by
                // GetCurrentDateTimeLatLong.
                int daylightSavings = 0;
                // Time zone
                GetDateTimeLocation.CurrDateTimeLatLong currDateTime =
                    GetDateTimeLocation.GetCurrentDateTimeLatLong(pDate, pDate);
                // The DST flag is taken for pDate, so a date across a DST change gets its own
                // offset.
                if (globalSettings.UserTZInfo.IsDaylightSavingTime(pDate))
                    daylightSavings = 1;
                // These three start at zero and are filled through ref by SunRADec. currRa and
                // currDec then feed the Sun's alt-az table.
                double currRa = 0;
                double currDec = 0;
                double currLastLST = 0;
                // calc the Sun info so we can graph only between Sunset and SunRise
                sun.SunRiseSet(pDate, daylightSavings, globalSettings.UserTZ.TotalHours,
                    globalSettings.UserLongitude, globalSettings.UserLatitude);
                // Set comes before Rise because the chart is centred on midnight: the evening set
                // is followed by the next morning's rise.
                txtSunInfo.Text = "Sun: Set " + sun.SetStrHorizon + "  Rise " + sun.RiseStrHorizon;
                // get the RA Dec
                sun.SunRADec(
                    pDate.Day,
                    pDate.Month, pDate.Year, 0, 0,
                    globalSettings.UserTZ.TotalHours,
                    daylightSavings,
                    ref currRa, ref currDec, ref currLastLST);
                // get the local alt az from ra and dec
                gAltAzArrayData =
                    altAzData.GetRADec12to12AltAz(pDate,
                    currRa, currDec,
                    currDateTime.timeZone,
                    daylightSavings,
                    currDateTime.latitudeDegrees, currDateTime.longitudeDegrees);
                // The Sun's RA/Dec was taken once for the date at hour 0, minute 0, so every
                // hourly point on this chart uses that one position.
                _sunAltAzGraph.PlotXYPoints = gAltAzArrayData;
                // The horizon times passed here come from the SunRiseSet call for pDate just
                // above, not from the date used in initAllCharts.
                _sunAltAzGraph.DrawAltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false,
                    true, false, false);
                // get the current date's planet's info
                planets.CalcPlanetPositions(pDate, currDateTime.timeZone, daylightSavings,
                                                       currDateTime.latitudeDegrees,
                                                       currDateTime.longitudeDegrees);
                //Now get the rise/set and graph AltAz for each planet
                string[] riseStr = new string[9];
                // Sized 9 but filled only at indexes 0..7.
                string[] setStr = new string[9];
                // ra[i] and dec[i] hold planetData index i+1. For example, ra[0] is Mercury's RA
                // from planetData.RA[1].
                double[] ra = new double[9];
                // Filled with the same one-place shift as ra: dec[i] comes from
                // planetData.Dec[i+1].
                double[] dec = new double[9];
                // Reused as ref outputs on every call. DecimalToHMS overwrites them each time.
                int currHour = 0;
                // Starting values do not matter, because each DecimalToHMS call overwrites all
                // three.
                int currMinute = 0;
                double currSec = 0;

                // Reads ChartObjectsDataSets.planetData, so CalcPlanetPositions must have run
                // first for pDate. counter 0..7 maps to planetData 1..8, Mercury through Pluto.
                for (int counter = 0; counter <= 7; counter++)
                {
                    // If RiseLocalTime holds decimal hours, a value of 5.12 gives hour 5, minute 7
                    // and about 12 seconds (0.12 h is 7.2 min), which the next line shows as
                    // "05:07".
                    this.calc.DecimalToHMS(ChartObjectsDataSets
                        .planetData.RiseLocalTime[counter + 1], ref currHour, ref currMinute, ref currSec);
                    // Seconds are dropped and both parts are zero-padded. For example, hour 5 and
                    // minute 7 become "05:07".
                    riseStr[counter] = (currHour.ToString("00") + ":") + currMinute.ToString("00");

                    // Reuses the same three ref variables, so riseStr must be built from them
                    // before this call overwrites them with the set time.
                    this.calc.DecimalToHMS(ChartObjectsDataSets
                        .planetData.SetLocalTime[counter + 1], ref currHour, ref currMinute, ref currSec);
                    // Same format as the rise string. For example, 21.5 hours becomes hour 21 and
                    // minute 30, shown as "21:30".
                    setStr[counter] = (currHour.ToString("00") + ":") + currMinute.ToString("00");

                    // Copying into local arrays lets each chart block below take plain indexes
                    // 0..7 in place of planetData's 1..8.
                    ra[counter] = ChartObjectsDataSets.planetData.RA[counter + 1];
                    dec[counter] = ChartObjectsDataSets.planetData.Dec[counter + 1];
                }
                // pname[n] pairs with riseStr[n-1] and setStr[n-1] because of the one-place shift
                // in the loop above.
                txtMerucuryInfo.Text = ChartObjectsDataSets.planetData.pname[1] + ": Rise " +
                    riseStr[0] + "  Set " + setStr[0];
                // Each line follows the same pattern, shown here for Venus, which is pname[2] with
                // riseStr[1] and setStr[1].
                txtVenusInfo.Text = ChartObjectsDataSets.planetData.pname[2] + ": Rise " +
                    riseStr[1] + "  Set " + setStr[1];
                txtMarsInfo.Text = ChartObjectsDataSets.planetData.pname[3] + ": Rise " +
                    riseStr[2] + "  Set " + setStr[2];
                txtJupiterInfo.Text = ChartObjectsDataSets.planetData.pname[4] + ": Rise " +
                    riseStr[3] + "  Set " + setStr[3];
                txtSaturnInfo.Text = ChartObjectsDataSets.planetData.pname[5] + ": Rise " +
                    riseStr[4] + "  Set " + setStr[4];
                txtUranusInfo.Text = ChartObjectsDataSets.planetData.pname[6] + ": Rise " +
                    riseStr[5] + "  Set " + setStr[5];
                txtNeptuneInfo.Text = ChartObjectsDataSets.planetData.pname[7] + ": Rise " +
                    riseStr[6] + "  Set " + setStr[6];
                // Pluto 7 - row 8 on chart
                txtPlutoInfo.Text = ChartObjectsDataSets.planetData.pname[8] + ": Rise " +
                    riseStr[7] + "  Set " + setStr[7];

                // Index 0 is Mercury, following the shifted order. Each block below uses the next
                // index and its own graph.
                gAltAzArrayData =
                    altAzData.GetRADec12to12AltAz(pDate,
                    ra[0], dec[0],
                    currDateTime.timeZone,
                    daylightSavings,
                    currDateTime.latitudeDegrees, currDateTime.longitudeDegrees);
                // Each chart takes its points before it is drawn. gAltAzArrayData is reassigned
                // for the next planet only after this draw.
                _mercuryAltAzGraph.PlotXYPoints = gAltAzArrayData;
                // Like the Sun chart, each planet chart is given the Sun's rise and set times for
                // pDate, so the night band falls at the same place on every chart.
                _mercuryAltAzGraph.DrawAltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false,
                    true, false, false);

                // The same three steps repeat for each planet: build the table from that planet's
                // ra and dec, hand it to the planet's graph, then draw.
                gAltAzArrayData =
                    altAzData.GetRADec12to12AltAz(pDate,
                    ra[1], dec[1],
                    currDateTime.timeZone,
                    daylightSavings,
                    currDateTime.latitudeDegrees, currDateTime.longitudeDegrees);
                _venusAltAzGraph.PlotXYPoints = gAltAzArrayData;
                _venusAltAzGraph.DrawAltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false,
                    true, false, false);

                gAltAzArrayData =
                    altAzData.GetRADec12to12AltAz(pDate,
                    ra[2], dec[2],
                    currDateTime.timeZone,
                    daylightSavings,
                    currDateTime.latitudeDegrees, currDateTime.longitudeDegrees);
                _marsAltAzGraph.PlotXYPoints = gAltAzArrayData;
                _marsAltAzGraph.DrawAltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false,
                    true, false, false);

                gAltAzArrayData =
                    altAzData.GetRADec12to12AltAz(pDate,
                    ra[3], dec[3],
                    currDateTime.timeZone,
                    daylightSavings,
                    currDateTime.latitudeDegrees, currDateTime.longitudeDegrees);
                _jupiterAltAzGraph.PlotXYPoints = gAltAzArrayData;
                _jupiterAltAzGraph.DrawAltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false,
                    true, false, false);

                gAltAzArrayData =
                    altAzData.GetRADec12to12AltAz(pDate,
                    ra[4], dec[4],
                    currDateTime.timeZone,
                    daylightSavings,
                    currDateTime.latitudeDegrees, currDateTime.longitudeDegrees);
                _saturnAltAzGraph.PlotXYPoints = gAltAzArrayData;
                _saturnAltAzGraph.DrawAltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false,
                    true, false, false);

                gAltAzArrayData =
                    altAzData.GetRADec12to12AltAz(pDate,
                    ra[5], dec[5],
                    currDateTime.timeZone,
                    daylightSavings,
                    currDateTime.latitudeDegrees, currDateTime.longitudeDegrees);
                _uranusAltAzGraph.PlotXYPoints = gAltAzArrayData;
                _uranusAltAzGraph.DrawAltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false,
                    true, false, false);

                gAltAzArrayData =
                    altAzData.GetRADec12to12AltAz(pDate,
                    ra[6], dec[6],
                    currDateTime.timeZone,
                    daylightSavings,
                    currDateTime.latitudeDegrees, currDateTime.longitudeDegrees);
                _neptuneAltAzGraph.PlotXYPoints = gAltAzArrayData;
                _neptuneAltAzGraph.DrawAltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false,
                    true, false, false);

                gAltAzArrayData =
                    altAzData.GetRADec12to12AltAz(pDate,
                    ra[7], dec[7],
                    currDateTime.timeZone,
                    daylightSavings,
                    currDateTime.latitudeDegrees, currDateTime.longitudeDegrees);
                // Pluto is the last chart, taking ra[7] and dec[7], the highest indexes the loop
                // fills.
                _plutoAltAzGraph.PlotXYPoints = gAltAzArrayData;
                _plutoAltAzGraph.DrawAltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false,
                    true, false, false);
            }
            catch (Exception ex)
            {
                // Reports the failure under this method's name and returns, so neither Load nor
                // the picker handler sees the exception.
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Every date change after startup recomputes the Sun and all planets for the new value and
        /// redraws all nine charts and info boxes.
        /// </summary>
        private void dtpDate_ValueChanged(object sender, EventArgs e)
        {
            // DrawAllCharts catches its own exceptions, so this catch handles only failures that
            // happen outside it.
            try
            {
                // Skips the change raised while Load sets the initial date, before the charts
                // exist.
                if (!gStarting)
                    this.DrawAllCharts(dtpDate.Value);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Runs after the form has closed, whichever way it was closed.
        /// </summary>
        private void FrmPlanetaryPresence_FormClosed(object sender, FormClosedEventArgs e)
        {
            try
            {
                // Closing this child window asks the MDI parent form to restore its logo.
                My.MyProject.Forms.frmMDI.RestablishMDILogo();
            }
            catch (Exception ex)
            {
                // A failure to restore the logo is reported, but it does not stop the close.
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Only the base form's resources and the components container are released here. The graph
        /// objects are not disposed by this method.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                // components holds designer-created components. It can be null when none were
                // added.
                if (disposing && components != null)
                    components.Dispose();
            }
            finally
            {
                // Runs even if disposing components throws, so the base form is always released.
                base.Dispose(disposing);
            }
        }

        /// <summary>
        /// Creates every control, sets its fixed position and size, and wires the form's and
        /// picker's events. The BeginInit/EndInit calls and SuspendLayout/ResumeLayout bracket the
        /// setup so the picture boxes and the layout are finalised only after all properties are
        /// set.
        /// </summary>
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FrmPlanetaryPresence));
            this.dtpDate = new DateTimePicker();
            this.pbSun = new PictureBox();
            this.pbMercury = new PictureBox();
            this.pbVenus = new PictureBox();
            this.pbSaturn = new PictureBox();
            this.pbJupiter = new PictureBox();
            this.pbMars = new PictureBox();
            this.pbPluto = new PictureBox();
            this.pbNeptune = new PictureBox();
            this.pbUranus = new PictureBox();
            this.txtSunInfo = new TextBox();
            this.txtMerucuryInfo = new TextBox();
            this.txtVenusInfo = new TextBox();
            this.txtSaturnInfo = new TextBox();
            this.txtJupiterInfo = new TextBox();
            this.txtMarsInfo = new TextBox();
            this.txtPlutoInfo = new TextBox();
            this.txtNeptuneInfo = new TextBox();
            this.txtUranusInfo = new TextBox();
            this.Label1 = new Label();
            ((System.ComponentModel.ISupportInitialize)this.pbSun).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.pbMercury).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.pbVenus).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.pbSaturn).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.pbJupiter).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.pbMars).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.pbPluto).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.pbNeptune).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.pbUranus).BeginInit();
            this.SuspendLayout();
            // 
            // dtpDate
            // 
            this.dtpDate.Location = new Point(13, 13);
            this.dtpDate.Margin = new Padding(4);
            this.dtpDate.MaxDate = new DateTime(2100, 12, 31, 0, 0, 0, 0);
            this.dtpDate.MinDate = new DateTime(1900, 1, 1, 0, 0, 0, 0);
            this.dtpDate.Name = "dtpDate";
            this.dtpDate.Size = new Size(162, 22);
            this.dtpDate.TabIndex = 4;
            this.dtpDate.ValueChanged += new EventHandler(this.dtpDate_ValueChanged);
            // 
            // pbSun
            // 
            this.pbSun.Location = new Point(13, 43);
            this.pbSun.Name = "pbSun";
            this.pbSun.Size = new Size(250, 80);
            this.pbSun.TabIndex = 5;
            this.pbSun.TabStop = false;
            // 
            // pbMercury
            // 
            this.pbMercury.Location = new Point(284, 43);
            this.pbMercury.Name = "pbMercury";
            this.pbMercury.Size = new Size(250, 80);
            this.pbMercury.TabIndex = 6;
            this.pbMercury.TabStop = false;
            // 
            // pbVenus
            // 
            this.pbVenus.Location = new Point(555, 43);
            this.pbVenus.Name = "pbVenus";
            this.pbVenus.Size = new Size(250, 80);
            this.pbVenus.TabIndex = 7;
            this.pbVenus.TabStop = false;
            // 
            // pbSaturn
            // 
            this.pbSaturn.Location = new Point(555, 168);
            this.pbSaturn.Name = "pbSaturn";
            this.pbSaturn.Size = new Size(250, 80);
            this.pbSaturn.TabIndex = 10;
            this.pbSaturn.TabStop = false;
            // 
            // pbJupiter
            // 
            this.pbJupiter.Location = new Point(284, 168);
            this.pbJupiter.Name = "pbJupiter";
            this.pbJupiter.Size = new Size(250, 80);
            this.pbJupiter.TabIndex = 9;
            this.pbJupiter.TabStop = false;
            // 
            // pbMars
            // 
            this.pbMars.Location = new Point(13, 168);
            this.pbMars.Name = "pbMars";
            this.pbMars.Size = new Size(250, 80);
            this.pbMars.TabIndex = 8;
            this.pbMars.TabStop = false;
            // 
            // pbPluto
            // 
            this.pbPluto.Location = new Point(556, 294);
            this.pbPluto.Name = "pbPluto";
            this.pbPluto.Size = new Size(250, 80);
            this.pbPluto.TabIndex = 13;
            this.pbPluto.TabStop = false;
            // 
            // pbNeptune
            // 
            this.pbNeptune.Location = new Point(285, 294);
            this.pbNeptune.Name = "pbNeptune";
            this.pbNeptune.Size = new Size(250, 80);
            this.pbNeptune.TabIndex = 12;
            this.pbNeptune.TabStop = false;
            // 
            // pbUranus
            // 
            this.pbUranus.Location = new Point(14, 294);
            this.pbUranus.Name = "pbUranus";
            this.pbUranus.Size = new Size(250, 80);
            this.pbUranus.TabIndex = 11;
            this.pbUranus.TabStop = false;
            // 
            // txtSunInfo
            // 
            this.txtSunInfo.Location = new Point(14, 123);
            this.txtSunInfo.Name = "txtSunInfo";
            this.txtSunInfo.ReadOnly = true;
            this.txtSunInfo.Size = new Size(250, 22);
            this.txtSunInfo.TabIndex = 14;
            this.txtSunInfo.TextAlign = HorizontalAlignment.Center;
            // 
            // txtMerucuryInfo
            // 
            this.txtMerucuryInfo.Location = new Point(285, 123);
            this.txtMerucuryInfo.Name = "txtMerucuryInfo";
            this.txtMerucuryInfo.ReadOnly = true;
            this.txtMerucuryInfo.Size = new Size(250, 22);
            this.txtMerucuryInfo.TabIndex = 15;
            this.txtMerucuryInfo.TextAlign = HorizontalAlignment.Center;
            // 
            // txtVenusInfo
            // 
            this.txtVenusInfo.Location = new Point(556, 123);
            this.txtVenusInfo.Name = "txtVenusInfo";
            this.txtVenusInfo.ReadOnly = true;
            this.txtVenusInfo.Size = new Size(250, 22);
            this.txtVenusInfo.TabIndex = 16;
            this.txtVenusInfo.TextAlign = HorizontalAlignment.Center;
            // 
            // txtSaturnInfo
            // 
            this.txtSaturnInfo.Location = new Point(555, 248);
            this.txtSaturnInfo.Name = "txtSaturnInfo";
            this.txtSaturnInfo.ReadOnly = true;
            this.txtSaturnInfo.Size = new Size(250, 22);
            this.txtSaturnInfo.TabIndex = 19;
            this.txtSaturnInfo.TextAlign = HorizontalAlignment.Center;
            // 
            // txtJupiterInfo
            // 
            this.txtJupiterInfo.Location = new Point(284, 248);
            this.txtJupiterInfo.Name = "txtJupiterInfo";
            this.txtJupiterInfo.ReadOnly = true;
            this.txtJupiterInfo.Size = new Size(250, 22);
            this.txtJupiterInfo.TabIndex = 18;
            this.txtJupiterInfo.TextAlign = HorizontalAlignment.Center;
            // 
            // txtMarsInfo
            // 
            this.txtMarsInfo.Location = new Point(13, 248);
            this.txtMarsInfo.Name = "txtMarsInfo";
            this.txtMarsInfo.ReadOnly = true;
            this.txtMarsInfo.Size = new Size(250, 22);
            this.txtMarsInfo.TabIndex = 17;
            this.txtMarsInfo.TextAlign = HorizontalAlignment.Center;
            // 
            // txtPlutoInfo
            // 
            this.txtPlutoInfo.Location = new Point(556, 374);
            this.txtPlutoInfo.Name = "txtPlutoInfo";
            this.txtPlutoInfo.ReadOnly = true;
            this.txtPlutoInfo.Size = new Size(250, 22);
            this.txtPlutoInfo.TabIndex = 22;
            this.txtPlutoInfo.TextAlign = HorizontalAlignment.Center;
            // 
            // txtNeptuneInfo
            // 
            this.txtNeptuneInfo.Location = new Point(285, 374);
            this.txtNeptuneInfo.Name = "txtNeptuneInfo";
            this.txtNeptuneInfo.ReadOnly = true;
            this.txtNeptuneInfo.Size = new Size(250, 22);
            this.txtNeptuneInfo.TabIndex = 21;
            this.txtNeptuneInfo.TextAlign = HorizontalAlignment.Center;
            // 
            // txtUranusInfo
            // 
            this.txtUranusInfo.Location = new Point(14, 374);
            this.txtUranusInfo.Name = "txtUranusInfo";
            this.txtUranusInfo.ReadOnly = true;
            this.txtUranusInfo.Size = new Size(250, 22);
            this.txtUranusInfo.TabIndex = 20;
            this.txtUranusInfo.TextAlign = HorizontalAlignment.Center;
            // 
            // Label1
            // 
            this.Label1.AutoSize = true;
            this.Label1.Location = new Point(21, 405);
            this.Label1.Name = "Label1";
            this.Label1.Size = new Size(774, 16);
            this.Label1.TabIndex = 23;
            this.Label1.Text = "All charts cover 24 hours centered on midnight local time and show the altitude (0-90 degrees) on the hour. Max altitude is indicated.";
            // 
            // FrmPlanetaryPresence
            // 
            this.AutoScaleDimensions = new SizeF(8f, 16f);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(820, 426);
            this.Controls.Add(this.Label1);
            this.Controls.Add(this.txtPlutoInfo);
            this.Controls.Add(this.txtNeptuneInfo);
            this.Controls.Add(this.txtUranusInfo);
            this.Controls.Add(this.txtSaturnInfo);
            this.Controls.Add(this.txtJupiterInfo);
            this.Controls.Add(this.txtMarsInfo);
            this.Controls.Add(this.txtVenusInfo);
            this.Controls.Add(this.txtMerucuryInfo);
            this.Controls.Add(this.txtSunInfo);
            this.Controls.Add(this.pbPluto);
            this.Controls.Add(this.pbNeptune);
            this.Controls.Add(this.pbUranus);
            this.Controls.Add(this.pbSaturn);
            this.Controls.Add(this.pbJupiter);
            this.Controls.Add(this.pbMars);
            this.Controls.Add(this.pbVenus);
            this.Controls.Add(this.pbMercury);
            this.Controls.Add(this.pbSun);
            this.Controls.Add(this.dtpDate);
            this.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
            this.FormBorderStyle = FormBorderStyle.FixedSingle;
            this.Icon = (Icon)resources.GetObject("$this.Icon");
            this.Margin = new Padding(4);
            this.MaximizeBox = false;
            this.Name = "FrmPlanetaryPresence";
            this.Text = "Planetary Presence";
            this.FormClosed += new FormClosedEventHandler(this.FrmPlanetaryPresence_FormClosed);
            this.Load += new EventHandler(this.FrmPlanetaryPresence_Load);
            ((System.ComponentModel.ISupportInitialize)this.pbSun).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.pbMercury).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.pbVenus).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.pbSaturn).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.pbJupiter).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.pbMars).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.pbPluto).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.pbNeptune).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.pbUranus).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
