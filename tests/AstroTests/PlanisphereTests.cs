/*
 * xUnit tests drive the planisphere form through its own handlers, reaching its non-public
 * controls, fields and methods by reflection, after OpenChart and SetChartData have put fixed
 * values into the static settings and chart catalogues. Each UI test runs its body on a separate
 * STA thread through OnUiThread, which rethrows any failure on the test thread and fails the test
 * if the body runs past a minute. Expected positions are worked out separately from the form: the
 * star's RA and Dec become altitude and azimuth at latitude 51.5 N for the chart time, and
 * calcPlanesphereXYfromAltAZ projects them onto a bitmap three times the picture's size.
 * DrawnStars reads where the form recorded the star in gChartObjects, and ToWindow adds
 * gImgCurrOffset to turn bitmap points into picture-box points for the mouse events. The class
 * joins the "astro statics" collection because it rewrites static state such as globalSettings,
 * ChartObjectsDataSets, currentDSOobject and scopeCtl.gTelescope.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Runtime.ExceptionServices;
using System.Threading;
using System.Windows.Forms;
using ASCOM.Com.DriverAccess;
using astro;
using EvroRio;
using RalroMex;
using Xunit;

namespace AstroTests
{
    /// <summary>
    /// The planisphere (Charts > Planisphere) through its own handlers, with one star set into the
    /// chart data: Capella, which never sets at latitude 51.5 N.
    /// </summary>
    [Collection("astro statics")]
    public class PlanisphereTests
    {
        /// <summary>
        /// Right ascension in hours and declination in degrees. The same constants feed both the
        /// star in the chart data and the expected-position calculation, so the two agree by
        /// construction.
        /// </summary>
        private const double StarRA = 5.278;
        private const double StarDec = 45.998;
        private static readonly DateTime ChartDate = new DateTime(2024, 1, 15);
        /// <summary>
        /// Settings are UTC at longitude 0, so this local time is also the universal time that
        /// ExpectedPosition passes to the alt/az conversion.
        /// </summary>
        private static readonly DateTime ChartTime = new DateTime(2024, 1, 15, 16, 0, 0);

        [Fact]
        public void Projection_PutsZenithAtCentreHorizonOnRim_AndReadsBack()
        {
            int x = 0, y = 0;
            // The arguments are altitude, azimuth, the x and y outputs, rotation, radius, and the
            // centre's x and y. At altitude 90 the distance from the centre is zero, so the point
            // is the centre (500, 400).
            calcPlanesphere.calcPlanesphereXYfromAltAZ(90, 0, ref x, ref y, 0, 300, 500, 400);
            Assert.Equal((500, 400), (x, y));
            // North at the top, east to the left (looking up), south at the bottom.
            calcPlanesphere.calcPlanesphereXYfromAltAZ(0, 0, ref x, ref y, 0, 300, 500, 400);
            // At altitude 0 the distance is the full radius of 300, and azimuth 0 puts it straight
            // up: y = 400 - 300 = 100.
            Assert.Equal((500, 100), (x, y));
            calcPlanesphere.calcPlanesphereXYfromAltAZ(0, 90, ref x, ref y, 0, 300, 500, 400);
            // Azimuth 90 (east) lies to the left: x = 500 - 300 = 200.
            Assert.Equal((200, 400), (x, y));
            calcPlanesphere.calcPlanesphereXYfromAltAZ(45, 180, ref x, ref y, 0, 300, 500, 400);
            // The distance grows linearly with zenith distance: altitude 45 gives (90 - 45) / 90 *
            // 300 = 150 px, and azimuth 180 puts it below the centre at y = 550.
            Assert.Equal((500, 550), (x, y));
            // A rotation of 90 degrees turns north to the left.
            calcPlanesphere.calcPlanesphereXYfromAltAZ(0, 0, ref x, ref y, 90, 300, 500, 400);
            // Rotation 90 moves the north point of (500, 100) to the left side at (200, 400).
            Assert.Equal((200, 400), (x, y));

            // Each point is projected and then read back. The tolerance of half a degree covers
            // rounding to whole pixels, where one pixel is 90 / 300 = 0.3 degrees of altitude.
            foreach (var (alt, az) in new[] { (30.0, 40.0), (60.0, 130.0), (20.0, 250.0), (70.0, 300.0) })
            {
                calcPlanesphere.calcPlanesphereXYfromAltAZ(alt, az, ref x, ref y, 0, 300, 500, 400);
                double alt2 = 0, az2 = 0;
                // calcAltAzFromXY takes its arguments in a different order from the forward
                // projection: x, y, centre x, centre y, radius, then rotation.
                calcPlanesphere.calcAltAzFromXY(x, y, 500, 400, 300, 0, ref alt2, ref az2);
                Assert.InRange(alt2, alt - 0.5, alt + 0.5);
                Assert.InRange(az2, az - 0.5, az + 0.5);
            }
        }

        [Fact]
        public void OpeningTheChart_DrawsTheStarWhereTheProjectionPutsIt()
        {
            OnUiThread(() =>
            {
                using (var frm = OpenChart())
                {
                    // Both the expected point and the recorded positions are in bitmap
                    // coordinates, so no offset is applied here.
                    Point p = ExpectedStarPosition(frm, ChartTime);
                    Assert.Contains(p, DrawnStars(frm));
                    // The star pixel must be black because OpenChart selects black on white before
                    // the form is shown.
                    Assert.Equal(Color.Black.ToArgb(), Bitmap(frm).GetPixel(p.X, p.Y).ToArgb());
                }
            });
        }

        [Fact]
        public void StarsButtonAndMenuItem_HideAndShowTheStarsTogether()
        {
            OnUiThread(() =>
            {
                using (var frm = OpenChart())
                {
                    Point p = ExpectedStarPosition(frm, ChartTime);
                    // Clicking the toolbar button also unchecks the menu item. The redraw then
                    // drops the star from gChartObjects and leaves its pixel white.
                    Control<ToolStripButton>(frm, "btnShowStars").PerformClick();
                    Assert.False(Control<ToolStripMenuItem>(frm, "chkDisplayStars").Checked);
                    Assert.DoesNotContain(p, DrawnStars(frm));
                    Assert.Equal(Color.White.ToArgb(), Bitmap(frm).GetPixel(p.X, p.Y).ToArgb());

                    // The menu item works the other way too: clicking it rechecks the button and
                    // puts the star back.
                    Control<ToolStripMenuItem>(frm, "chkDisplayStars").PerformClick();
                    Assert.True(Control<ToolStripButton>(frm, "btnShowStars").Checked);
                    Assert.Contains(p, DrawnStars(frm));
                }
            });
        }

        [Fact]
        public void StarMagnitudeButtons_KeepStarsUpToHalfAMagnitudeFainterThanTheLimit()
        {
            OnUiThread(() =>
            {
                // A magnitude 4.4 star is kept while 4.4 is no fainter than the limit plus 0.5.
                // With a limit of 4 it stays (4.4 <= 4.5); with a limit of 3 it goes (4.4 > 3.5).
                using (var frm = OpenChart(starMagnitude: 4.4))
                {
                    var limit = Control<ToolStripTextBox>(frm, "txtDisplayStarsToMag");
                    Assert.Equal("5", limit.Text);
                    Control<ToolStripButton>(frm, "cmdStarsMagDecrement").PerformClick();
                    Assert.Equal("4", limit.Text);
                    Assert.Single(DrawnStars(frm));
                    Control<ToolStripButton>(frm, "cmdStarsMagDecrement").PerformClick();
                    Assert.Empty(DrawnStars(frm));
                    Control<ToolStripButton>(frm, "cmdStarsMagIncrement").PerformClick();
                    Assert.Single(DrawnStars(frm));
                }
            });
        }

        [Fact]
        public void DayAndMinuteButtons_MoveTheChartsTimeAndRedrawTheSky()
        {
            OnUiThread(() =>
            {
                using (var frm = OpenChart())
                {
                    // The increment is set after the form has opened, so the button must read the
                    // setting when it is clicked: 16:00 plus 90 minutes gives 17:30.
                    globalSettings.StarChartTimeButtonMinuteIncrement = 90;
                    Control<Button>(frm, "btnAddMinutes").PerformClick();
                    var date = Control<DateTimePicker>(frm, "dtpDateLocal");
                    var time = Control<DateTimePicker>(frm, "dtpTimeLocal");
                    Assert.Equal(new TimeSpan(17, 30, 0), time.Value.TimeOfDay);
                    Assert.Contains(ExpectedStarPosition(frm, ChartTime.AddMinutes(90)), DrawnStars(frm));

                    // The day button keeps the 17:30 time and moves the date to 16 January, and
                    // the expected position is computed for that new moment.
                    Control<Button>(frm, "btnDayPlusOne").PerformClick();
                    Assert.Equal(ChartDate.AddDays(1), date.Value.Date);
                    Assert.Contains(ExpectedStarPosition(frm, ChartTime.AddMinutes(90).AddDays(1)), DrawnStars(frm));
                }
            });
        }

        [Fact]
        public void PointerOverTheStar_DescribesIt()
        {
            OnUiThread(() =>
            {
                using (var frm = OpenChart())
                {
                    // Mouse events use picture-box coordinates, so the bitmap position is shifted
                    // by the current offset.
                    Point p = ToWindow(frm, ExpectedStarPosition(frm, ChartTime));
                    var pic = Control<PictureBox>(frm, "picPlanisphere");
                    // Three pixels off the star still counts as over it.
                    RaiseMouse(pic, "OnMouseMove", new MouseEventArgs(MouseButtons.None, 0, p.X + 3, p.Y - 3, 0));
                    Assert.Contains("Capella", Control<TextBox>(frm, "txtItemDescription").Text);
                    // Hovering also sets the static currentDSOobject that other handlers act on.
                    Assert.Equal(ChartObjectsDataSets.CatalogueType.Star, currentDSOobject.chartCatalogueType);

                    // Thirty pixels away in each direction is outside the hit area, and the
                    // description falls back to its placeholder text.
                    RaiseMouse(pic, "OnMouseMove", new MouseEventArgs(MouseButtons.None, 0, p.X + 30, p.Y + 30, 0));
                    Assert.Equal("No object currently under mouse pointer", Control<TextBox>(frm, "txtItemDescription").Text);
                }
            });
        }

        [Fact]
        public void DetailsOnTheRightClickMenu_OpenThePopupForTheObjectUnderThePointer()
        {
            OnUiThread(() =>
            {
                using (var frm = OpenChart())
                {
                    Point p = ToWindow(frm, ExpectedStarPosition(frm, ChartTime));
                    var pic = Control<PictureBox>(frm, "picPlanisphere");
                    RaiseMouse(pic, "OnMouseMove", new MouseEventArgs(MouseButtons.None, 0, p.X, p.Y, 0));
                    var details = Control<ToolStripMenuItem>(frm, "RightClickMenuCurrObjectDetails");
                    // A right-button release over the star opens the context menu with the details
                    // item enabled for it.
                    RaiseMouse(pic, "OnMouseUp", new MouseEventArgs(MouseButtons.Right, 1, p.X, p.Y, 0));
                    Assert.True(details.Enabled);
                    Control<ContextMenuStrip>(frm, "RightClickMenu").Close();
                    details.PerformClick();
                    // The popup is a separate form, found among the open forms. Assert.Single also
                    // checks that no other popup is left open.
                    var popup = Assert.Single(Application.OpenForms.OfType<frmItemInfoPopup>());
                    Assert.True(popup.Visible);
                    Assert.Equal("Star Capella", popup.Text);
                    // Closing the popup here is needed because disposing the chart does not close
                    // it.
                    popup.Close();
                }
            });
        }

        [Fact]
        public void MouseWheel_ZoomsAboutThePointer_AndTheResetMenuUndoesIt()
        {
            OnUiThread(() =>
            {
                using (var frm = OpenChart())
                {
                    var pic = Control<PictureBox>(frm, "picPlanisphere");
                    Point before = ToWindow(frm, ExpectedStarPosition(frm, ChartTime));
                    // Each wheel delta of 120 is one notch. Two notches take the zoom label from 1
                    // to 3, one step per notch.
                    RaiseMouse(pic, "OnMouseWheel", new MouseEventArgs(MouseButtons.None, 0, before.X, before.Y, 120));
                    RaiseMouse(pic, "OnMouseWheel", new MouseEventArgs(MouseButtons.None, 0, before.X, before.Y, 120));
                    Assert.Equal("Zoom: 3 of 30", Control<Label>(frm, "lblZoomFactor").Text);
                    // Zooming about the pointer keeps the star under the pointer to within 2 px.
                    Point after = ToWindow(frm, Assert.Single(DrawnStars(frm)));
                    Assert.InRange(after.X, before.X - 2, before.X + 2);
                    Assert.InRange(after.Y, before.Y - 2, before.Y + 2);
                    // The zenith moved away from the pointer as much as the radius grew.
                    int side = Math.Min(pic.Width, pic.Height);
                    // The test takes the radius as zoom * side / 2 - 60, so growth is the ratio of
                    // the radius at zoom 3 to the radius at zoom 1. For a 400 px side that is (600
                    // - 60) / (200 - 60) = 540 / 140, about 3.86.
                    double growth = (3 * side / 2.0 - 60) / (side / 2.0 - 60);
                    // gPlanesphereCp holds the zenith in bitmap coordinates.
                    Point zenith = ToWindow(frm, (Point)Field(frm, "gPlanesphereCp"));
                    Assert.InRange(zenith.X - before.X, (pic.Width / 2 - before.X) * growth - 3, (pic.Width / 2 - before.X) * growth + 3);
                    Assert.InRange(zenith.Y - before.Y, (pic.Height / 2 - before.Y) * growth - 3, (pic.Height / 2 - before.Y) * growth + 3);

                    // Resetting returns the zoom to 1, and the star comes back to its original
                    // projected point.
                    Control<ToolStripMenuItem>(frm, "mnuResetZoomAndRotaion").PerformClick();
                    Assert.Equal("Zoom: 1 of 30", Control<Label>(frm, "lblZoomFactor").Text);
                    Assert.Contains(ExpectedStarPosition(frm, ChartTime), DrawnStars(frm));
                }
            });
        }

        [Fact]
        public void DraggingTheChart_MovesTheSkyWithThePointer()
        {
            OnUiThread(() =>
            {
                using (var frm = OpenChart())
                {
                    var pic = Control<PictureBox>(frm, "picPlanisphere");
                    Point before = ToWindow(frm, ExpectedStarPosition(frm, ChartTime));
                    // While dragging, the offset starts at (-Width, -Height), which shows the
                    // middle third of the bitmap. It then moves by the pointer's travel: (+30,
                    // -20) from (100, 100) to (130, 80).
                    RaiseMouse(pic, "OnMouseDown", new MouseEventArgs(MouseButtons.Left, 1, 100, 100, 0));
                    RaiseMouse(pic, "OnMouseMove", new MouseEventArgs(MouseButtons.Left, 0, 130, 80, 0));
                    Assert.Equal(new Point(-pic.Width + 30, -pic.Height - 20), (Point)Field(frm, "gImgCurrOffset"));
                    // Releasing the button redraws around the moved zenith and recentres the
                    // offset. The star then sits exactly the drag distance from where it was in
                    // the window.
                    RaiseMouse(pic, "OnMouseUp", new MouseEventArgs(MouseButtons.Left, 1, 130, 80, 0));
                    // The view is drawn again around the moved zenith, back in the bitmap's middle.
                    Assert.Equal(new Point(-pic.Width, -pic.Height), (Point)Field(frm, "gImgCurrOffset"));
                    Point after = ToWindow(frm, Assert.Single(DrawnStars(frm)));
                    Assert.Equal(new Point(before.X + 30, before.Y - 20), after);
                }
            });
        }

        [Fact]
        public void ResizingTheWindow_RedrawsTheWholeSkyCentredInTheNewPicture()
        {
            OnUiThread(() =>
            {
                using (var frm = OpenChart())
                {
                    var pic = Control<PictureBox>(frm, "picPlanisphere");
                    int oldWidth = pic.Width;
                    // The picture box widens by the same 120 px as the form. The bitmap is rebuilt
                    // at three times the new picture size in each direction.
                    frm.Size = new Size(frm.Width + 120, frm.Height + 60);
                    Assert.Equal(oldWidth + 120, pic.Width);
                    Assert.Equal(new Point(pic.Width * 3, pic.Height * 3), new Point(Bitmap(frm).Width, Bitmap(frm).Height));
                    Assert.Contains(ExpectedStarPosition(frm, ChartTime), DrawnStars(frm));
                }
            });
        }

        [Fact]
        public void DeepSkyOnlyAndClearEverything_TurnTheStarsOff()
        {
            OnUiThread(() =>
            {
                using (var frm = OpenChart())
                {
                    // Deep-sky-only unchecks the stars button as well as hiding the star, and
                    // clicking the button again restores the single star.
                    Control<ToolStripButton>(frm, "btnShowDeepSkyOnly").PerformClick();
                    Assert.Empty(DrawnStars(frm));
                    Assert.False(Control<ToolStripButton>(frm, "btnShowStars").Checked);
                    Control<ToolStripButton>(frm, "btnShowStars").PerformClick();
                    Assert.Single(DrawnStars(frm));

                    // Clear-all turns off the stars and the constellation shapes, on both the menu
                    // item and the toolbar button.
                    Control<ToolStripMenuItem>(frm, "mnuResetClearAll").PerformClick();
                    Assert.Empty(DrawnStars(frm));
                    Assert.False(Control<ToolStripMenuItem>(frm, "chkDisplayConstShapes").Checked);
                    Assert.False(Control<ToolStripButton>(frm, "btnShowConstellationShapes").Checked);
                }
            });
        }

        [Fact]
        public void SyncTimeToNow_PutsThePickersOnTheClockAndStartsTheTimer()
        {
            OnUiThread(() =>
            {
                using (var frm = OpenChart())
                {
                    // Checking the box starts tmrNow and moves both pickers to the present. The
                    // time range lets the picker lag the clock by up to a minute.
                    Control<CheckBox>(frm, "chkSyncTimeToNow").Checked = true;
                    Assert.True(Control<System.Windows.Forms.Timer>(frm, "tmrNow").Enabled);
                    Assert.Equal(DateTime.Now.Date, Control<DateTimePicker>(frm, "dtpDateLocal").Value.Date);
                    Assert.InRange(Control<DateTimePicker>(frm, "dtpTimeLocal").Value.TimeOfDay, DateTime.Now.TimeOfDay - TimeSpan.FromMinutes(1), DateTime.Now.TimeOfDay + TimeSpan.FromSeconds(1));
                    Control<CheckBox>(frm, "chkSyncTimeToNow").Checked = false;
                    Assert.False(Control<System.Windows.Forms.Timer>(frm, "tmrNow").Enabled);
                }
            });
        }

        [Fact]
        public void ScopeTimer_WithTheMountConnected_OffersSlewSyncAndGoTo_AndMarksTheMount()
        {
            OnUiThread(() =>
            {
                // Connects the ASCOM telescope simulator through the static scopeCtl.gTelescope.
                // The finally block disconnects it and clears the static so later tests see no
                // mount.
                scopeCtl.gTelescope = new Telescope(Telescope.SimulatorId) { Connected = true };
                try
                {
                    using (var frm = OpenChart(ascomEnabled: true))
                    {
                        var slew = Control<ToolStripButton>(frm, "btnSlewScope");
                        // The mount buttons stay hidden until the scope timer has ticked once.
                        Assert.False(slew.Available);
                        // Timer.OnTick is protected. Invoking it raises Tick, so the form's
                        // handler runs at once on this thread.
                        typeof(System.Windows.Forms.Timer).GetMethod("OnTick", BindingFlags.Instance | BindingFlags.NonPublic)
                            .Invoke(Control<System.Windows.Forms.Timer>(frm, "tmrShowScopePosition"), new object[] { EventArgs.Empty });
                        Assert.True(slew.Available);
                        Assert.True(Control<ToolStripButton>(frm, "btnSyncSlope").Available);
                        Assert.True(Control<ToolStripButton>(frm, "btnGotoSelectedObject").Available);
                        Assert.True(Control<ToolStripButton>(frm, "btnSlewToRAdec").Available);
                        Assert.StartsWith("Scope RA ", Control<ToolStripStatusLabel>(frm, "lblScopePosition").Text);
                        var mount = scopeCtl.getPositionFromASCOM();
                        // ExpectedPosition asserts the mount's RA and Dec are above the horizon at
                        // the chart time. The recorded mark must then lie within 2 px of the
                        // projected point.
                        Point p = ExpectedPosition(frm, mount.RADbl, mount.DecDbl, ChartTime);
                        Point marked = (Point)Field(frm, "gLastScopePos");
                        Assert.InRange(marked.X, p.X - 2, p.X + 2);
                        Assert.InRange(marked.Y, p.Y - 2, p.Y + 2);
                    }
                }
                finally
                {
                    scopeCtl.gTelescope.Connected = false;
                    scopeCtl.gTelescope = null;
                }
            });
        }

        [Fact]
        public void OpeningMaximised_DrawsAtOnce_WithoutWaitingForTheResize()
        {
            OnUiThread(() =>
            {
                // Opening and disposing a chart first leaves the settings and chart data prepared
                // by OpenChart in place for the form built below.
                using (OpenChart())
                {
                }
                // Without a window manager the resize that maximising causes never comes.
                globalSettings.StartupPlanisphereMaximised = true;
                using (var frm = new frmPlanisphere())
                {
                    Control<ToolStripMenuItem>(frm, "chkDisplayBlackOnWhite").Checked = true;
                    Control<ToolStripMenuItem>(frm, "chkDisplayMoon").Checked = false;
                    frm.Show();
                    // A positive radius shows the chart was laid out and drawn during Show,
                    // without any later resize.
                    Assert.True((int)Field(frm, "gPlanesphereRadius") > 0);
                }
            });
        }

        [Fact]
        public void PointerOverTheChart_GivesItTheWheel()
        {
            OnUiThread(() =>
            {
                using (var frm = OpenChart())
                {
                    // The wheel goes to the focused control.
                    Control<DateTimePicker>(frm, "dtpDateLocal").Focus();
                    var pic = Control<PictureBox>(frm, "picPlanisphere");
                    // Moving the pointer over the picture gives it focus, taking focus away from
                    // the date picker.
                    RaiseMouse(pic, "OnMouseMove", new MouseEventArgs(MouseButtons.None, 0, 10, 10, 0));
                    Assert.True(pic.Focused);
                }
            });
        }

        [Fact]
        public void RightClickMenu_ActsOnTheStarUnderThePointer_ThoughTheChartIsRedrawn()
        {
            OnUiThread(() =>
            {
                using (var frm = OpenChart())
                {
                    Point p = ToWindow(frm, ExpectedStarPosition(frm, ChartTime));
                    var pic = Control<PictureBox>(frm, "picPlanisphere");
                    // The hover makes the star the current object before the redraw below.
                    RaiseMouse(pic, "OnMouseMove", new MouseEventArgs(MouseButtons.None, 0, p.X, p.Y, 0));
                    // A redraw leaves the last object drawn as the current one.
                    typeof(frmPlanisphere).GetMethod("drawChart", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(frm, null);
                    RaiseMouse(pic, "OnMouseUp", new MouseEventArgs(MouseButtons.Right, 1, p.X, p.Y, 0));
                    // The menu still offers the hovered star after the redraw.
                    Assert.Equal("Show details for Star Capella", Control<ToolStripMenuItem>(frm, "RightClickMenuCurrObjectDetails").Text);
                    // While the menu is open the clock's tick waits.
                    typeof(frmPlanisphere).GetMethod("tmrNow_Tick", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(frm, new object[] { null, EventArgs.Empty });
                    // The tick leaves the current object as the star rather than moving on.
                    Assert.Equal("Capella", currentDSOobject.nbr);
                    // Closes the menu so that disposing the form does not leave it open.
                    Control<ContextMenuStrip>(frm, "RightClickMenu").Close();
                }
            });
        }

        [Fact]
        public void TrackWindow_CutsTheSeconds_So59Point9NeverReads60()
        {
            OnUiThread(() =>
            {
                // Opening a chart first prepares the static settings and data that the track
                // window reads.
                using (OpenChart())
                {
                }
                // 59.9 seconds as a fraction of an hour or degree. RA 6h 45m 59.9s must show
                // 06:45:59 and Dec -20° 45' 59.9" must show -20:45:59, so seconds are cut, not
                // rounded.
                double sixtieth = 59.9 / 3600d;
                using (var track = new frmTrackCurrObjPosition { objectName = "Messier 41", ObjectRA = 6d + 45d / 60d + sixtieth, ObjectDec = -(20d + 45d / 60d + sixtieth) })
                {
                    track.Show();
                    Assert.Equal("06:45:59", track.Controls.Find("txtObjectRA", true)[0].Text);
                    Assert.Equal("-20:45:59", track.Controls.Find("txtObjectDec", true)[0].Text);
                }
            });
        }

        [Fact]
        public void MilkyWayEdge_KeepsOneHorizonPointAtItsEnd_AndAShortEdgeIsReorderedWithoutHanging()
        {
            var milkyWay = new milyWayDrawingUtils();
            // Builds a point with a given altitude and x, all on the row y = 100.
            ChartObjectsDataSets.MilkyWayPointsType At(int alt, int x) => new ChartObjectsDataSets.MilkyWayPointsType { Alt = alt, PointXY = new Point(x, 100) };

            // One point above the horizon is followed by three at altitude 0.
            var edge = new[] { At(5, 0), At(0, 10), At(0, 20), At(0, 30) };
            int count = 4;
            milkyWay.removeMultipleLeadingAndTrailingAltZero(ref edge, ref count);
            // The trailing run of zero-altitude points is cut to one, so [5, 0, 0, 0] becomes [5,
            // 0] and the edge still ends on the horizon.
            Assert.Equal((2, 0), (count, edge[count - 1].Alt));

            // Every point lies within half the 300 px radius of the others.
            var shortEdge = new[] { At(0, 100), At(5, 105), At(0, 110) };
            count = 3;
            // Takes the radius of 300. The call must return, with the count lowered from 3 to 2.
            milkyWay.reorder(ref shortEdge, ref count, 300);
            Assert.Equal(2, count);
        }

        [Fact]
        public void MilkyWayOutline_JoinsHorizonEndsTheShortWayAcrossNorth()
        {
            var milkyWay = new milyWayDrawingUtils();
            // Builds a one-point edge at the given azimuth, drawn at (500, 100), the rim's top.
            ChartObjectsDataSets.MilkyWayPointsType[] At(int az) => new[] { new ChartObjectsDataSets.MilkyWayPointsType { Az = az, PointXY = new Point(500, 100) } };

            // Edges ending at azimuth 350 and 10, either way round: each arc is the 20 degrees
            // across north, at the top of a chart centred on (500, 400).
            foreach (var (top, bottom) in new[] { (350, 10), (10, 350) })
            {
                // The arguments are the top edge and its count, the bottom edge and its count,
                // then rotation 0, radius 300 and centre (500, 400).
                Point[] outline = milkyWay.combineAndJoinTopAndBottomLines(At(top), 1, At(bottom), 1, 0, 300, 500, 400);
                Assert.Equal(1 + 20 + 1 + 20 + 2, outline.Length);
                // On the rim, y = 400 - 300 cos(az). At azimuth 10 that is 400 - 295.4, about
                // 104.6. Every point between 100 and 110 shows that neither arc goes round through
                // south, where y would reach 700.
                Assert.All(outline, p => Assert.InRange(p.Y, 100, 110));
            }
        }

        // ---- the chart, its data and its settings ----

        /// <summary>
        /// Opens the chart at latitude 51.5 N, longitude 0, UTC, on 15 January 2024 at 16:00, with
        /// one star and the startup layers but the Moon, in black on white (the user colours would
        /// be read from the settings file).
        /// </summary>
        private static frmPlanisphere OpenChart(double starMagnitude = 0.1, bool ascomEnabled = false)
        {
            // These settings are static and shared with other tests, so each chart resets all that
            // the tests depend on.
            globalSettings.UserTZInfo = TimeZoneInfo.Utc;
            globalSettings.UserTZ = TimeSpan.Zero;
            globalSettings.UserLatitude = 51.5;
            globalSettings.UserLongitude = 0.0;
            globalSettings.StarChartAutoRefreshSecs = 60;
            globalSettings.ASCOMDisplayMountRefreshSecs = 5;
            globalSettings.StarChartsZoomFactor = 1.0;
            globalSettings.StarChartTimeButtonMinuteIncrement = 10;
            globalSettings.ASCOMEnabled = ascomEnabled;
            globalSettings.ASCOMShowMountPosition = ascomEnabled;
            globalSettings.StarChartsShowClocks = false;
            globalSettings.StartupPlanisphereMaximised = false;
            globalSettings.SyncToSystemStarCharts = false;
            // Chart data is put in place before the form is created and shown.
            SetChartData(starMagnitude);

            var frm = new frmPlanisphere();
            // Black on white is chosen before Show so that the first drawing already uses a white
            // background.
            Control<ToolStripMenuItem>(frm, "chkDisplayBlackOnWhite").Checked = true;
            // Mono 6.8's JIT stops the process on the Moon's position (ValroMex.Moon.CalcMoonParams)
            // unless it runs with MONO_ENV_OPTIONS=-O=-intrins.
            Control<ToolStripMenuItem>(frm, "chkDisplayMoon").Checked = false;
            // Setting the pickers after Show moves the chart to the fixed date and time that the
            // expected positions are computed for.
            frm.Show();
            Control<DateTimePicker>(frm, "dtpDateLocal").Value = ChartDate;
            Control<DateTimePicker>(frm, "dtpTimeLocal").Value = ChartTime;
            return frm;
        }

        private static void SetChartData(double starMagnitude)
        {
            // The catalogue arrays are used from index 1, so element 0 is left empty and the only
            // star sits at index 1.
            ChartObjectsDataSets.starsMag9.pos = new ChartObjectsDataSets.AllStarPositions[2];
            ChartObjectsDataSets.starsMag9.pos[1] = new ChartObjectsDataSets.AllStarPositions
            {
                ID = "1",
                Name = "Capella",
                constCode = "AUR",
                RA = StarRA,
                Dec = StarDec,
                MagVisual = starMagnitude,
                SpectralType = "",
                varMinMag = "",
                skyscanAlignYN = "N",
            };
            ChartObjectsDataSets.starsMag9.TotalStars = 1;
            ChartObjectsDataSets.starsMag9.StarsLoaded = true;
            // The chart reads all 110 Messier objects; here they lie near the south pole, below
            // the horizon.
            ChartObjectsDataSets.messier = new ChartObjectsDataSets.TypeMessierCaldwell[111];
            for (int i = 1; i <= 110; i++)
            {
                ChartObjectsDataSets.messier[i].no = i;
                ChartObjectsDataSets.messier[i].Dec = -89.0;
            }
            // Zero totals leave every other catalogue empty, so the star is the only object drawn.
            ChartObjectsDataSets.totalConst = 0;
            ChartObjectsDataSets.totalConstFigPts = 0;
            ChartObjectsDataSets.G2VStarsTotal = 0;
            ChartObjectsDataSets.brightQuasarsNbrLoaded = 0;
            ChartObjectsDataSets.CaldwellNbrLoaded = 0;
            ChartObjectsDataSets.ObsListNbrLoaded = 0;
            ChartObjectsDataSets.NGCFinest.Total = 0;
            ChartObjectsDataSets.NGC2021.Total = 0;
            // Every catalogue counts as loaded, so opening the chart reads no data file.
            ChartObjectsDataSets.deepSkyObjectTypeLoaded = true;
            ChartObjectsDataSets.G2VStarsLoaded = true;
            ChartObjectsDataSets.NGC2021.NGC2021Loaded = true;
            ChartObjectsDataSets.NGCFinest.NGCFinestLoaded = true;
            ChartObjectsDataSets.constFigPtsLoaded = true;
            ChartObjectsDataSets.ConstBoundaryPointsLoaded = true;
            ChartObjectsDataSets.constLoaded = true;
            ChartObjectsDataSets.MilkyWayLoaded = true;
            ChartObjectsDataSets.messierLoaded = true;
            ChartObjectsDataSets.caldwellLoaded = true;
            ChartObjectsDataSets.ObsListLoaded = true;
            ChartObjectsDataSets.doubleStarsLoaded = true;
            ChartObjectsDataSets.bestVarStars.StarsLoaded = true;
            ChartObjectsDataSets.brightQuasarsLoaded = true;
            objectImages.imagesLoaded = true;
        }

        /// <summary>
        /// Where the star belongs on the bitmap: the zenith in the middle of the bitmap (three
        /// times the picture each way) and a radius of half the picture's shorter side less the
        /// 60 pixel margin.
        /// </summary>
        private static Point ExpectedStarPosition(frmPlanisphere frm, DateTime when) => ExpectedPosition(frm, StarRA, StarDec, when);

        /// <summary>
        /// Converts RA and Dec to altitude and azimuth at longitude 0 and latitude 51.5 (passed in
        /// radians) for the given UTC moment. It then projects them with no rotation. For an 800 x
        /// 600 picture the radius is 300 - 60 = 240 and the centre (1200, 900).
        /// </summary>
        private static Point ExpectedPosition(frmPlanisphere frm, double ra, double dec, DateTime when)
        {
            var pic = Control<PictureBox>(frm, "picPlanisphere");
            var pos = new RADecToAltAzType().RADecToAltAz(ra, dec, 0.0, 51.5 * Math.PI / 180.0, when.Day, when.Month, when.Year, when.TimeOfDay.TotalHours, 0, 0);
            // A point below the horizon would fall outside the rim, so every expected position
            // must be above it.
            Assert.True(pos.Alt > 0);
            int x = 0, y = 0;
            calcPlanesphere.calcPlanesphereXYfromAltAZ(pos.Alt, pos.Az, ref x, ref y, 0, (int)Math.Round(Math.Min(pic.Width, pic.Height) / 2.0 - 60),
                (int)Math.Round(pic.Width * 3 / 2.0), (int)Math.Round(pic.Height * 3 / 2.0));
            return new Point(x, y);
        }

        private static List<Point> DrawnStars(frmPlanisphere frm)
        {
            var stars = new List<Point>();
            // gChartObjects holds every object the last drawing placed, with bitmap coordinates.
            // Filtering for star entries coded "Capella" gives none when the star is hidden and
            // one when it is shown.
            foreach (ChartObjectsDataSets.AllChartObjects o in (ArrayList)Field(frm, "gChartObjects"))
            {
                if (o.type == ChartObjectsDataSets.CatalogueType.Star && o.code == "Capella")
                {
                    stars.Add(new Point(o.Xpos, o.YPos));
                }
            }
            return stars;
        }

        private static Point ToWindow(frmPlanisphere frm, Point p)
        {
            // The offset is normally (-Width, -Height). The bitmap centre (1.5 W, 1.5 H) thus maps
            // to the picture's centre (0.5 W, 0.5 H).
            var offset = (Point)Field(frm, "gImgCurrOffset");
            return new Point(p.X + offset.X, p.Y + offset.Y);
        }

        private static Bitmap Bitmap(frmPlanisphere frm) => (Bitmap)Field(frm, "gBmp");

        /// <summary>
        /// Controls are read as non-public instance properties. A misspelt name makes GetProperty
        /// return null, and the call fails with a NullReferenceException.
        /// </summary>
        private static T Control<T>(frmPlanisphere frm, string name) =>
            (T)typeof(frmPlanisphere).GetProperty(name, BindingFlags.Instance | BindingFlags.NonPublic).GetValue(frm);

        /// <summary>
        /// Reads a non-public instance field and leaves the cast to the caller.
        /// </summary>
        private static object Field(frmPlanisphere frm, string name) =>
            typeof(frmPlanisphere).GetField(name, BindingFlags.Instance | BindingFlags.NonPublic).GetValue(frm);

        /// <summary>
        /// Raises a mouse event on the picture box as Windows Forms does, so the form's wired
        /// handler runs.
        /// </summary>
        private static void RaiseMouse(Control control, string onEvent, MouseEventArgs e) =>
            typeof(Control).GetMethod(onEvent, BindingFlags.Instance | BindingFlags.NonPublic).Invoke(control, new object[] { e });

        /// <summary>
        /// Runs the form on a thread of its own; a message box (which nobody would close) fails
        /// the test after a minute instead of hanging it.
        /// </summary>
        private static void OnUiThread(Action body)
        {
            // Any exception from the body is stored here and rethrown on the test thread once the
            // form's thread has finished.
            Exception failure = null;
            var thread = new Thread(() =>
            {
                try
                {
                    body();
                }
                catch (Exception ex)
                {
                    failure = ex;
                }
            });
            // A background thread does not keep the test process alive if the body never returns.
            thread.IsBackground = true;
            // Windows Forms needs a single-threaded apartment for its controls and message loop.
            thread.SetApartmentState(ApartmentState.STA);
            thread.Start();
            // Join returns false if the body is still running after a minute, which fails the test
            // instead of hanging it.
            Assert.True(thread.Join(TimeSpan.FromMinutes(1)), "the chart stopped on a message box");
            if (failure != null)
            {
                // ExceptionDispatchInfo rethrows the original exception with its stack trace kept,
                // so xUnit reports the real assertion.
                ExceptionDispatchInfo.Capture(failure).Throw();
            }
        }
    }
}
