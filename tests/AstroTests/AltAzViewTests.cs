/*
 * Drives a FrmChartAltAzView through its private handlers by reflection, after setting the
 * program-wide globals to a fixed observer, zone and zoom and replacing the star list with four
 * stars. Each test gets a fresh form from the constructor and leaves it to Dispose. Of, Get and
 * Call reach private members by name, Place runs the form's own calcXYfromRADec, and Drawn and
 * IsDrawnAt read the objects the last draw registered. Expected works out the stereographic
 * position independently so the form's placement can be checked against it. A timer closes any
 * message box and records its text, and Dispose fails the test if anything was recorded.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using ASCOM.Com.DriverAccess;
using astro;
using EvroRio;
using RalroMex;
using Xunit;

namespace AstroTests
{
    /// <summary>
    /// Charts > Altitude &amp; Azimuth View, driven through the form's own handlers. The chart is
    /// drawn black on white, which needs no settings file, for an observer at 52N 1.5W in UTC on
    /// 2024-01-15 at 22:00, with a few bright stars loaded. The Moon layer stays off. The globals
    /// are the program's, so these run in the collection of the other tests of its statics.
    /// </summary>
    [Collection("astro statics")]
    public class AltAzViewTests : IDisposable
    {
        /// <summary>
        /// Instance members of either visibility only, so a static member is never found through
        /// these flags.
        /// </summary>
        private const BindingFlags Any = BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance;
        /// <summary>
        /// The same instant feeds the pickers and Expected; Expected passes only the hour, so the
        /// minutes and seconds here must stay zero.
        /// </summary>
        private static readonly DateTime ChartTime = new DateTime(2024, 1, 15, 22, 0, 0);
        /// <summary>
        /// Shared by the catalogue entry and every Place call, so the star looked up is the star
        /// that was loaded.
        /// </summary>
        private const double SiriusRA = 6.7525, SiriusDec = -16.716;
        /// <summary>
        /// Text of each box the timer closed; Dispose asserts it is empty, and one test asserts it
        /// directly.
        /// </summary>
        private readonly List<string> messages = new List<string>();
        /// <summary>
        /// A Windows Forms timer ticks on the UI thread and only while messages are pumped, such as
        /// inside a modal box's own loop or in DoEvents.
        /// </summary>
        private readonly Timer boxCloser = new Timer { Interval = 100 };
        /// <summary>
        /// Captured at construction, before the constructor changes the folder, and put back in
        /// Dispose.
        /// </summary>
        private readonly string oldDirectory = Environment.CurrentDirectory;
        private readonly FrmChartAltAzView frm;

        public AltAzViewTests()
        {
            // An unexpected error box would block the test: it is closed and recorded instead.
            boxCloser.Tick += (s, e) =>
            {
                // One box is closed per tick; any further box is found on a later tick.
                foreach (Form f in Application.OpenForms)
                {
                    // Any open form whose type name contains MessageBox is treated as an error
                    // box.
                    if (f.GetType().Name.Contains("MessageBox"))
                    {
                        // If the private text field is absent, the null from GetField leaves the
                        // text part blank but the box is still recorded.
                        messages.Add(f.Text + ": " + f.GetType().GetField("msgbox_text", Any)?.GetValue(f));
                        f.Close();
                        break;
                    }
                }
            };
            // Started before the form is built, so a box raised during construction or the first
            // draw is also caught.
            boxCloser.Start();
            // Load reads the catalogues from DAL/ in the working folder, as astro.exe does.
            Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory;
            // The zone is set both as a TimeZoneInfo and as a fixed offset, both UTC, so chart
            // time equals the universal time Expected passes on.
            globalSettings.UserTZInfo = TimeZoneInfo.Utc;
            globalSettings.UserTZ = TimeSpan.Zero;
            // The same latitude and longitude Expected gives RADecToAltAz, there with the latitude
            // in radians.
            globalSettings.UserLatitude = 52d;
            globalSettings.UserLongitude = -1.5d;
            globalSettings.ASCOMEnabled = false;
            globalSettings.ASCOMDisplayMountRefreshSecs = 1.5d;
            globalSettings.StarChartAutoRefreshSecs = 15;
            globalSettings.StarChartsShowClocks = false;
            globalSettings.SyncToSystemStarCharts = false;
            // Not maximised and not synced to the system clock, so the window size and the picker
            // values stay as the tests set them.
            globalSettings.StartupAltAzMaximised = false;
            globalSettings.StarChartsZoomFactor = 0.25d;
            // The step btnAddMinutes uses; ChangingTheTimeMovesTheStars expects exactly 5 minutes.
            globalSettings.StarChartTimeButtonMinuteIncrement = 5;
            // "Faint" at magnitude 5.5 exists so the magnitude limit test has a star to lose.
            var stars = new (string name, double ra, double dec, double mag)[]
            {
                ("Sirius", SiriusRA, SiriusDec, -1.46), ("Procyon", 7.655, 5.225, 0.34), ("Vega", 18.6156, 38.78, 0.03), ("Faint", 5.5, 0.0, 5.5)
            };
            // The list is read from index 1: four stars give an array of five, slot 0 left null,
            // slots 1 to 4 filled.
            ChartObjectsDataSets.starsMag9.pos = new ChartObjectsDataSets.AllStarPositions[stars.Length + 1];
            for (int i = 0; i < stars.Length; i++)
            {
                // Each entry carries its own name, which the pointer test reads back through the
                // description box and currentDSOobject.
                ChartObjectsDataSets.starsMag9.pos[i + 1] = new ChartObjectsDataSets.AllStarPositions
                {
                    Name = stars[i].name, RA = stars[i].ra, Dec = stars[i].dec, MagVisual = stars[i].mag,
                    constCode = "", SpectralType = "", varMinMag = "", skyscanAlignYN = "N"
                };
            }
            // TotalStars of 4 and the loaded flag together mark slots 1 to 4 as the whole list.
            ChartObjectsDataSets.starsMag9.TotalStars = stars.Length;
            ChartObjectsDataSets.starsMag9.StarsLoaded = true;
            // A single constellation at index 1; the find test asks for it by the lower-case code
            // "lyr".
            ChartObjectsDataSets.constellations[1] = new ChartObjectsDataSets.ConstellationType { code = "LYR", Name = "Lyra", MidRA = 18.8, MidDec = 36 };
            ChartObjectsDataSets.totalConst = 1;
            ChartObjectsDataSets.constLoaded = true;

            frm = new FrmChartAltAzView();
            // These menu items are changed before Show, so the first draw already has Messier
            // objects, constellation shapes, Moon and planets off.
            Get<ToolStripMenuItem>("menuDisplayMessier").Checked = false;
            Get<ToolStripMenuItem>("menuDisplayConstShape").Checked = false;
            Get<ToolStripMenuItem>("menuDisplayMoon").Checked = false;
            Get<ToolStripMenuItem>("menuDisplayPlanets").Checked = false;
            // Checking black on white copies the menu into the toolbar (Moon and planets off).
            Get<ToolStripMenuItem>("chkDisplayBlackOnWhite").Checked = true;
            // SetChartTime after Show pumps messages, so the picker handlers and the redraw they
            // start run before any test reads state.
            frm.Show();
            SetChartTime(ChartTime);
        }

        /// <summary>
        /// The assertion comes last, so the form and timer are released and the folder restored
        /// even when it fails.
        /// </summary>
        public void Dispose()
        {
            frm.Dispose();
            boxCloser.Dispose();
            Environment.CurrentDirectory = oldDirectory;
            Assert.True(messages.Count == 0, string.Join(Environment.NewLine, messages));
        }

        /// <summary>
        /// A property of that name wins over a field; a name matching neither gives a
        /// NullReferenceException, and a member of another type an InvalidCastException.
        /// </summary>
        private static T Of<T>(FrmChartAltAzView f, string name)
        {
            var p = typeof(FrmChartAltAzView).GetProperty(name, Any);
            return (T)(p != null ? p.GetValue(f) : typeof(FrmChartAltAzView).GetField(name, Any).GetValue(f));
        }

        private T Get<T>(string name) => Of<T>(frm, name);

        /// <summary>A second chart, black on white like the first.</summary>
        private static FrmChartAltAzView OpenOther()
        {
            // OpenOther's callers dispose the form through using; black on white is checked before
            // Show, as for the main form.
            var other = new FrmChartAltAzView();
            Of<ToolStripMenuItem>(other, "chkDisplayBlackOnWhite").Checked = true;
            other.Show();
            return other;
        }

        /// <summary>
        /// Methods are found by name alone; Invoke writes ref and out results back into args, which
        /// Place depends on.
        /// </summary>
        private object Call(string name, params object[] args) => typeof(FrmChartAltAzView).GetMethod(name, Any).Invoke(frm, args);

        private void SetChartTime(DateTime t)
        {
            // The date picker takes the date and the time picker the full value; DoEvents then
            // lets the queued change handlers run.
            Get<DateTimePicker>("dtpDateLocal").Value = t.Date;
            Get<DateTimePicker>("dtpTimeLocal").Value = t;
            Application.DoEvents();
        }

        /// <summary>calcXYfromRADec: (x, y, azimuth, altitude).</summary>
        private (int x, int y, double az, double alt) Place(double ra, double dec)
        {
            // Slots 2 to 5 receive x, y, azimuth and altitude from the call and are read back once
            // it returns.
            var a = new object[] { ra, dec, 0, 0, 0d, 0d };
            Call("calcXYfromRADec", a);
            return ((int)a[2], (int)a[3], (double)a[4], (double)a[5]);
        }

        /// <summary>
        /// Copies the objects registered by the last draw into a typed list; an element of another
        /// type would make the cast throw.
        /// </summary>
        private List<ChartObjectsDataSets.AllChartObjects> Drawn()
        {
            var l = new List<ChartObjectsDataSets.AllChartObjects>();
            foreach (ChartObjectsDataSets.AllChartObjects o in Get<ArrayList>("gChartObjects"))
                l.Add(o);
            return l;
        }

        /// <summary>
        /// Matches within one pixel on each axis to absorb rounding: an object at (400, 300)
        /// matches a query at (401, 299).
        /// </summary>
        private bool IsDrawnAt(int x, int y) => Drawn().Exists(o => Math.Abs(o.Xpos - x) <= 1 && Math.Abs(o.YPos - y) <= 1);

        /// <summary>
        /// Coordinates are picture-box coordinates, so callers add gImgCurrOffset to bitmap
        /// positions; the picture box is passed as the sender.
        /// </summary>
        private void Mouse(string handler, MouseButtons b, int x, int y, int delta = 0) =>
            Call(handler, Get<PictureBox>("picAltAzChart"), new MouseEventArgs(b, 1, x, y, delta));

        /// <summary>
        /// The stereographic rule: tangent at the horizon on the centre line, radius R, plane origin
        /// at the middle of the view and 30 pixels above its bottom, on the centre tile of a bitmap
        /// three views wide and high.
        /// </summary>
        private Point Expected(double ra, double dec, int centreAz)
        {
            // Arguments: longitude in degrees, latitude in radians, day, month, year, then hour,
            // minute and second; Alt and Az come back in degrees.
            var r = new RADecToAltAzType().RADecToAltAz(ra, dec, -1.5, 52d * Math.PI / 180d, ChartTime.Day, ChartTime.Month, ChartTime.Year, ChartTime.Hour, 0, 0);
            // Folds azimuth relative to the centre line into -180 to 180: Az 162 with centre 180
            // gives (162 - 180 + 540) % 360 - 180 = -18, and with centre 270 gives -108.
            double rel = (r.Az - centreAz + 540d) % 360d - 180d;
            double alt = r.Alt * Math.PI / 180d, az = rel * Math.PI / 180d;
            // Stereographic scale 2R / (1 + cos alt · cos az); at alt 0 and az 0 it is R and both
            // offsets are zero, so that point is the plane origin.
            double k = 2d * Get<double>("gStereoSphereRadius") / (1d + Math.Cos(alt) * Math.Cos(az));
            var pic = Get<PictureBox>("picAltAzChart");
            // The centre tile spans W to 2W and H to 2H, so 1.5W is its middle and 2H - 30 lies 30
            // pixels above its bottom.
            return new Point((int)Math.Round(pic.Width * 1.5 + k * Math.Cos(alt) * Math.Sin(az)), (int)Math.Round(pic.Height * 2d - 30d - k * Math.Sin(alt)));
        }

        [Fact]
        public void StarIsPlacedByTheStereographicProjectionAndDrawnThere()
        {
            var sirius = Place(SiriusRA, SiriusDec);
            var expected = Expected(SiriusRA, SiriusDec, 180);
            Assert.InRange(sirius.x, expected.X - 1, expected.X + 1);
            Assert.InRange(sirius.y, expected.Y - 1, expected.Y + 1);
            // At this time and place Sirius sits between 19 and 20 degrees up.
            Assert.InRange(sirius.alt, 19d, 20d);
            Assert.True(IsDrawnAt(sirius.x, sirius.y));
            var bmp = Get<Bitmap>("gbmp");
            // A pixel 40 pixels down and right of the star is expected to be background white,
            // while the star's own pixel is not.
            Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(sirius.x + 40, sirius.y + 40).ToArgb());
            Assert.NotEqual(Color.White.ToArgb(), bmp.GetPixel(sirius.x, sirius.y).ToArgb());
        }

        [Fact]
        public void LookingRightTurnsTheViewWestAndMovesTheStar()
        {
            var south = Place(SiriusRA, SiriusDec);
            // The default span is 240 degrees: facing West (270) gives 270 - 120 = 150 and 270 +
            // 120 = 390, which wraps to 30.
            Call("lookRight_Click", frm, EventArgs.Empty);
            Assert.Equal("West", Get<ToolStripComboBox>("nESWview").Text);
            Assert.Equal((150, 30), (Get<int>("gAzDegreesFrom"), Get<int>("gAzDegreesTo")));
            var west = Place(SiriusRA, SiriusDec);
            // Turning from south to west moves Sirius more than 100 pixels left.
            Assert.True(west.x < south.x - 100);
            Assert.InRange(west.x, Expected(SiriusRA, SiriusDec, 270).X - 1, Expected(SiriusRA, SiriusDec, 270).X + 1);
            Assert.True(IsDrawnAt(west.x, west.y));
            Call("lookLeft_Click", frm, EventArgs.Empty);
            Assert.Equal("South", Get<ToolStripComboBox>("nESWview").Text);
        }

        [Fact]
        public void FieldOfViewLimitsTheAzimuthsDrawn()
        {
            var procyon = Place(7.655, 5.225);
            Assert.True(IsDrawnAt(procyon.x, procyon.y));
            // A 40 degree field facing South gives 160 to 200; Sirius at azimuth 162 stays inside
            // while Procyon drops out.
            Get<ToolStripComboBox>("cbFOV").SelectedItem = "40";
            Assert.Equal((160, 200), (Get<int>("gAzDegreesFrom"), Get<int>("gAzDegreesTo")));
            Assert.False(IsDrawnAt(procyon.x, procyon.y));
            var sirius = Place(SiriusRA, SiriusDec);
            Assert.True(IsDrawnAt(sirius.x, sirius.y));
        }

        [Fact]
        public void ViewRangeWrapsThroughNorthAndStopsAtTheHorizon()
        {
            // Facing North, 0 - 120 wraps to 240 and 0 + 120 gives 120, so the range passes
            // through 0 and holds 350 and 100 but not 180.
            Get<ToolStripComboBox>("nESWview").SelectedItem = "North";
            Assert.Equal((240, 120), (Get<int>("gAzDegreesFrom"), Get<int>("gAzDegreesTo")));
            Assert.True((bool)Call("isAltAzInProectionView", 10d, 350d));
            Assert.True((bool)Call("isAltAzInProectionView", 10d, 100d));
            Assert.False((bool)Call("isAltAzInProectionView", 10d, 180d));
            // Below the horizon nothing is in view, whatever the azimuth.
            Assert.False((bool)Call("isAltAzInProectionView", -1d, 0d));
            var vega = Place(18.6156, 38.78);
            Assert.True(vega.alt > 0d && IsDrawnAt(vega.x, vega.y));
        }

        [Fact]
        public void PointerOverAStarShowsItsPositionAndMakesItCurrent()
        {
            var sirius = Place(SiriusRA, SiriusDec);
            // The view starts on the centre tile, so this offset begins at (-W, -H) and turns a
            // bitmap position into a pointer position.
            var offset = Get<Point>("gImgCurrOffset");
            Mouse("img_MouseMove", MouseButtons.None, sirius.x + offset.X, sirius.y + offset.Y);
            Assert.InRange(Get<double>("gCurrMouseAltitude"), sirius.alt - 0.5, sirius.alt + 0.5);
            Assert.InRange(Get<double>("gCurrMouseAzimuth"), sirius.az - 0.5, sirius.az + 0.5);
            // The text box ends with the azimuth in whole degrees, 162 for Sirius here.
            Assert.EndsWith(" / 162", Get<TextBox>("txtAltAz").Text);
            Assert.Contains("Sirius", Get<TextBox>("txtItemDescription").Text);
            Assert.Equal("Sirius", currentDSOobject.nbr);
            Assert.Equal(Drawn().Find(o => o.Xpos == sirius.x && o.YPos == sirius.y).type, currentDSOobject.chartCatalogueType);
            Assert.Equal(SiriusRA, currentDSOobject.raDouble, 6);
            // (20, 20) is away from every loaded star, so the description goes back to the
            // no-object text.
            Mouse("img_MouseMove", MouseButtons.None, 20, 20);
            Assert.Equal(currentDSOobject.noObject, Get<TextBox>("txtItemDescription").Text);
        }

        [Fact]
        public void DraggingMovesTheChartByTheDragDistance()
        {
            var before = Place(SiriusRA, SiriusDec);
            Mouse("img_MouseDown", MouseButtons.Left, 100, 100);
            // A left-button drag from (100, 100) to (130, 80) moves the offset by (+30, -20) from
            // (-W, -H).
            Mouse("img_MouseMove", MouseButtons.Left, 130, 80);
            var pic = Get<PictureBox>("picAltAzChart");
            Assert.Equal(new Point(-pic.Width + 30, -pic.Height - 20), Get<Point>("gImgCurrOffset"));
            // Releasing the button commits the drag, after which each star's bitmap position has
            // moved by the same (+30, -20).
            Mouse("picAltAzChart_MouseUp", MouseButtons.Left, 130, 80);
            var after = Place(SiriusRA, SiriusDec);
            Assert.Equal((before.x + 30, before.y - 20), (after.x, after.y));
            Assert.True(IsDrawnAt(after.x, after.y));
        }

        [Fact]
        public void WheelZoomEnlargesTheChartAboutThePointer()
        {
            var before = Place(SiriusRA, SiriusDec);
            var procyonBefore = Place(7.655, 5.225);
            var offset = Get<Point>("gImgCurrOffset");
            double radius = Get<double>("gStereoSphereRadius");
            // One wheel notch of 120 over Sirius; the zoom is expected to hold the point under the
            // pointer within a pixel while spreading other stars apart.
            Mouse("img_MouseWheel", MouseButtons.None, before.x + offset.X, before.y + offset.Y, 120);
            Assert.True(Get<double>("gStereoSphereRadius") > radius);
            var after = Place(SiriusRA, SiriusDec);
            Assert.InRange(after.x, before.x - 1, before.x + 1);
            Assert.InRange(after.y, before.y - 1, before.y + 1);
            var procyon = Place(7.655, 5.225);
            Assert.True(Math.Abs(procyon.x - after.x) > Math.Abs(procyonBefore.x - before.x));
        }

        [Fact]
        public void ResetViewReturnsToTheStartupView()
        {
            var start = Place(SiriusRA, SiriusDec);
            Call("lookLeft_Click", frm, EventArgs.Empty);
            Mouse("img_MouseWheel", MouseButtons.None, 300, 200, 120);
            Mouse("img_MouseDown", MouseButtons.Left, 100, 100);
            Mouse("picAltAzChart_MouseUp", MouseButtons.Left, 150, 150);
            // After a turn, a zoom and a drag, reset is expected to bring back South, zoom 1 and
            // the starting position exactly.
            Get<ToolStripMenuItem>("ResetViewToolStripMenuItem").PerformClick();
            Assert.Equal("South", Get<ToolStripComboBox>("nESWview").Text);
            Assert.Equal(1d, Get<double>("gZoomAmount"));
            var reset = Place(SiriusRA, SiriusDec);
            Assert.Equal((start.x, start.y), (reset.x, reset.y));
            Assert.True(IsDrawnAt(reset.x, reset.y));
        }

        [Fact]
        public void ToolbarLayerButtonSetsTheMenuAndHidesTheLayer()
        {
            var sirius = Place(SiriusRA, SiriusDec);
            // The toolbar button and the menu item stay in step in both directions, and the layer
            // follows them.
            Get<ToolStripButton>("showStars").PerformClick();
            Assert.False(Get<ToolStripMenuItem>("menuDisplayStars").Checked);
            Assert.False(IsDrawnAt(sirius.x, sirius.y));
            Get<ToolStripMenuItem>("menuDisplayStars").PerformClick();
            Assert.True(Get<ToolStripButton>("showStars").Checked);
            Assert.True(IsDrawnAt(sirius.x, sirius.y));
        }

        [Fact]
        public void StarMagnitudeLimitHidesFainterStars()
        {
            var faint = Place(5.5, 0.0);
            Assert.True(IsDrawnAt(faint.x, faint.y));
            // One step down sets the limit to 5, below Faint's 5.5.
            Get<ToolStripButton>("cmdStarsMagDecrement").PerformClick();
            Assert.Equal("5", Get<ToolStripTextBox>("txtDisplayStarsToMag").Text);
            Assert.False(IsDrawnAt(faint.x, faint.y));
        }

        [Fact]
        public void ChangingTheTimeMovesTheStars()
        {
            var before = Place(SiriusRA, SiriusDec);
            Get<Button>("btnAddMinutes").PerformClick();
            Assert.Equal(ChartTime.AddMinutes(5).TimeOfDay, Get<DateTimePicker>("dtpTimeLocal").Value.TimeOfDay);
            var after = Place(SiriusRA, SiriusDec);
            // Five minutes later Sirius's azimuth is more than half a degree greater.
            Assert.True(after.az > before.az + 0.5);
            Assert.True(IsDrawnAt(after.x, after.y));
        }

        [Fact]
        public void OnTheDayTheClocksGoForwardTheHoursAfterTheChangeAreSummerTime()
        {
            // 12:00 BST on 29 March 2026 is 11:00 UTC, so the sky of 11:00 on a UTC chart.
            SetChartTime(new DateTime(2026, 3, 29, 11, 0, 0));
            // Only the zone object changes, not the fixed offset of zero, so the chart is expected
            // to take the summer offset in force on that date from the zone.
            var utc = Place(SiriusRA, SiriusDec);
            globalSettings.UserTZInfo = TimeZoneInfo.FindSystemTimeZoneById("Europe/London");
            SetChartTime(new DateTime(2026, 3, 29, 12, 0, 0));
            Assert.Equal(utc, Place(SiriusRA, SiriusDec));
        }

        [Fact]
        public void InAHalfHourZoneTheChartKeepsTheMinutesOfTheOffset()
        {
            // 12:00 in Adelaide (+09:30, no summer time in June) on 15 June 2026 is 02:30 UTC.
            SetChartTime(new DateTime(2026, 6, 15, 2, 30, 0));
            var utc = Place(SiriusRA, SiriusDec);
            globalSettings.UserTZInfo = TimeZoneInfo.FindSystemTimeZoneById("Australia/Adelaide");
            // Here the fixed offset is set too, to the zone's base offset, and the chart is
            // expected to keep its half hour.
            globalSettings.UserTZ = globalSettings.UserTZInfo.BaseUtcOffset;
            SetChartTime(new DateTime(2026, 6, 15, 12, 0, 0));
            Assert.Equal(utc, Place(SiriusRA, SiriusDec));
        }

        [Fact]
        public void FromASouthernSiteNoRADecGridLineIsJoinedToTheOneBefore()
        {
            // At 34 S dec -75 never sets and dec +75 never rises, so each RA line starts above the
            // horizon just after the one before ended below it.
            typeof(FrmChartAltAzView).GetField("gObserversLatitude", Any).SetValue(frm, -34d);
            // The latitude is set straight on the form's private field; the grid is drawn black
            // for this draw only so its pixels differ from the white background.
            Get<ToolStripButton>("showRADecGrid").Checked = true;
            Color gridColour = globalSettings.ColourChartGridRADecLines;
            globalSettings.ColourChartGridRADecLines = Color.Black;
            Call("drawChart", false);
            globalSettings.ColourChartGridRADecLines = gridColour;

            var bmp = Get<Bitmap>("gbmp");
            var (x0, y0, _, _) = Place(0d, 75d);
            var (x1, y1, _, _) = Place(1d, -75d);
            int inside = 0, drawn = 0;
            for (int i = 10; i <= 90; i++)
            {
                // Samples points 10% to 90% of the way along the straight line from the +75 end of
                // one RA line to the -75 end of the next, with integer steps.
                int x = x0 + (x1 - x0) * i / 100, y = y0 + (y1 - y0) * i / 100;
                // A point below the horizon can project outside the bitmap, so it is skipped and
                // not counted.
                if (x < 0 || y < 0 || x >= bmp.Width || y >= bmp.Height)
                    continue;
                inside++;
                if (bmp.GetPixel(x, y).ToArgb() != Color.White.ToArgb())
                    drawn++;
            }
            // More than 20 points must lie inside and fewer than half be painted, so no straight
            // joining stroke was drawn.
            Assert.True(inside > 20 && drawn < inside / 2, drawn + " of " + inside + " points drawn");
        }

        [Fact]
        public void SyncToSystemPutsTheChartOnTheClock()
        {
            // Ticking the box is expected to start the clock timer and move both pickers to now;
            // the time may lag by up to 5 seconds.
            Get<CheckBox>("chkSyncTimeToNow").Checked = true;
            Assert.True(Get<Timer>("tmrNow").Enabled);
            Assert.Equal(DateTime.Today, Get<DateTimePicker>("dtpDateLocal").Value.Date);
            Assert.InRange((DateTime.Now - Get<DateTimePicker>("dtpTimeLocal").Value).TotalSeconds, -1d, 5d);
        }

        [Fact]
        public void ResizingRebuildsTheChartForTheNewSize()
        {
            var pic = Get<PictureBox>("picAltAzChart");
            double radius = Get<double>("gStereoSphereRadius");
            int height = pic.Height;
            frm.Size = new Size(frm.Width + 120, frm.Height + 80);
            Application.DoEvents();
            // The bitmap stays three views wide and high, and the radius scales with the height:
            // 300 at height 400 becomes 360 at height 480.
            Assert.Equal(new Size(pic.Width * 3, pic.Height * 3), Get<Bitmap>("gbmp").Size);
            Assert.Equal(radius * pic.Height / height, Get<double>("gStereoSphereRadius"), 6);
            var sirius = Place(SiriusRA, SiriusDec);
            Assert.InRange(sirius.x, Expected(SiriusRA, SiriusDec, 180).X - 1, Expected(SiriusRA, SiriusDec, 180).X + 1);
            Assert.True(IsDrawnAt(sirius.x, sirius.y));
        }

        [Fact]
        public void PlanetsAreDrawnOnlyAboveTheHorizon()
        {
            // Planets were turned off in the constructor; this click turns them on and redraws.
            Get<ToolStripMenuItem>("menuDisplayPlanets").PerformClick();
            int above = 0, belowInRange = 0;
            for (int i = 1; i <= 8; i++)
            {
                var p = Place(ChartObjectsDataSets.planetData.RA[i], ChartObjectsDataSets.planetData.Dec[i]);
                // Altitude 0 holds the altitude at the horizon, so this asks about the azimuth
                // alone.
                bool inRange = (bool)Call("isAltAzInProectionView", 0d, p.az);
                Assert.Equal(p.alt > 0d && inRange, IsDrawnAt(p.x, p.y));
                above += p.alt > 0d && inRange ? 1 : 0;
                belowInRange += p.alt < 0d && inRange ? 1 : 0;
            }
            // Jupiter and Uranus are up in the south-west; Saturn has set in the west.
            Assert.True(above > 0 && belowInRange > 0);
        }

        [Fact]
        public void FindingAConstellationTurnsTheViewTowardsIt()
        {
            // Lyra is low in the north on a January evening.
            Call("showUserSelectedConstellation", "lyr", false);
            Assert.Equal("North", Get<ToolStripComboBox>("nESWview").Text);
            Assert.Equal(0, Get<int>("gAzDegreesCentreLine"));
            var vega = Place(18.6156, 38.78);
            Assert.True(IsDrawnAt(vega.x, vega.y));
        }
        [Fact]
        public void OpeningTheChartLoadsTheCataloguesItDraws()
        {
            // Clearing the flag and the array makes the second form's opening reload the Messier
            // list from the DAL folder.
            ChartObjectsDataSets.messierLoaded = false;
            ChartObjectsDataSets.messier = new ChartObjectsDataSets.TypeMessierCaldwell[111];
            using (OpenOther())
            {
            }
            Assert.Equal(5.5879, ChartObjectsDataSets.messier[42].RA, 3);
        }

        [Fact]
        public void OpeningMaximisedDrawsAtOnceWithoutWaitingForTheResize()
        {
            // Without a window manager the resize that maximising causes never comes.
            globalSettings.StartupAltAzMaximised = true;
            using (var other = OpenOther())
            {
                // A radius recorded as drawn shows a draw happened while the form opened.
                Assert.True(Of<double>(other, "gDrawnStereoSphereRadius") > 0d);
            }
        }

        [Fact]
        public void EveryShippedMessierAndCaldwellObjectIsDescribedWithoutAnError()
        {
            // An object type that the one-line description does not know shows an error box at
            // every draw that reaches the object.
            ChartObjectsDataSets.messierLoaded = ChartObjectsDataSets.caldwellLoaded = false;
            // Reloads both lists from their files, then describes each object; any box raised is
            // recorded by the timer and must leave messages empty.
            new DataAccessLayer().getAllMessierAsChartData();
            new DataAccessLayer().getAllCaldwellAsChartData();
            for (int i = 1; i <= 110; i++)
                currentDSOobject.setValues(ChartObjectsDataSets.CatalogueType.Messier, i, 0, 0);
            for (int i = 1; i <= ChartObjectsDataSets.CaldwellNbrLoaded; i++)
                currentDSOobject.setValues(ChartObjectsDataSets.CatalogueType.Caldwell, i, 0, 0);
            Assert.Empty(messages);
        }

        [Fact]
        public void PointerOverTheChartGivesItTheWheel()
        {
            // The wheel goes to the focused control.
            Get<DateTimePicker>("dtpDateLocal").Focus();
            Mouse("img_MouseMove", MouseButtons.None, 10, 10);
            Assert.True(Get<PictureBox>("picAltAzChart").Focused);
        }

        [Fact]
        public void ADisplayMenuLayerKeepsTheToolbarsPlanetsAndMoon()
        {
            using (var other = OpenOther())
            {
                // OpenOther does not turn planets or Moon off, so both start on and must stay on
                // after a Display menu item is clicked.
                Of<ToolStripMenuItem>(other, "_menuDisplayCelestialPoles").PerformClick();
                Assert.True(Of<ToolStripButton>(other, "showPlanets").Checked);
                Assert.True(Of<ToolStripButton>(other, "btnShowMoon").Checked);
            }
        }

        [Fact]
        public void RightClickMenuActsOnTheStarUnderThePointerThoughTheChartIsRedrawn()
        {
            var sirius = Place(SiriusRA, SiriusDec);
            var offset = Get<Point>("gImgCurrOffset");
            Mouse("img_MouseMove", MouseButtons.None, sirius.x + offset.X, sirius.y + offset.Y);
            // A redraw leaves the last object drawn as the current one.
            Call("reDrawChart");
            Mouse("picAltAzChart_MouseUp", MouseButtons.Right, sirius.x + offset.X, sirius.y + offset.Y);
            Assert.Contains("Sirius", Get<ToolStripMenuItem>("RightClickMenuCurrObjectDetails").Text);
            // While the menu is open the clock's tick waits.
            Call("tmrNow_Tick", null, EventArgs.Empty);
            Assert.Equal("Sirius", currentDSOobject.nbr);
            Get<ContextMenuStrip>("RightClickMenu").Close();
        }

        [Fact]
        public void WithTheMountConnectedTheScopeTimerOffersSlewGoToAndSync()
        {
            // A connected simulator mount; finally disconnects it and clears the global so other
            // tests see no mount.
            scopeCtl.gTelescope = new Telescope(Telescope.SimulatorId) { Connected = true };
            try
            {
                // The mount buttons stay hidden until the scope timer has ticked once with the
                // mount connected.
                Assert.False(Get<ToolStripButton>("btnSlewScope").Available);
                Call("tmrShowScopePosition_Tick", null, EventArgs.Empty);
                Assert.True(Get<ToolStripButton>("btnSlewScope").Available);
                Assert.True(Get<ToolStripButton>("btnGotoSelectedObject").Available);
                Assert.True(Get<ToolStripButton>("btnSlewToRAdec").Available);
                Assert.True(Get<ToolStripButton>("btnSyncScope").Available);
            }
            finally
            {
                scopeCtl.gTelescope.Connected = false;
                scopeCtl.gTelescope = null;
            }
        }
    }
}
