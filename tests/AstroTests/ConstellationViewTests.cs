/*
 * Builds a temporary working folder holding DAL fixture files and switches the current directory
 * to it. The constructor also seeds the static catalogue tables with loaded flags and zero totals,
 * so the view finds only these fixtures. Tests open the view through OpenView and inspect private
 * fields or call private methods by reflection through Field, SetField and Call. Drawn reads where
 * a star was plotted from the view's gChartObjects list. The projection tests call
 * rectangularProjectionConst and polarProjectionConst on hand-built currConst values and trace
 * pixels by arithmetic.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using astro;
using RalroMex;
using Xunit;

namespace AstroTests
{
    /// <summary>
    /// Charts > Constellation View (frmConstellationsView), its object list and the rectangular
    /// projection. The view is opened on Andromeda as a rectangular chart across 0h (RA 22h to 3h,
    /// Dec +20 to +55) with two stars: one at the chart's middle (RA 0.5h, Dec 37.5) and one on
    /// its startRA edge. The other catalogues are marked loaded and every static touched is put
    /// back afterwards.
    /// </summary>
    [Collection("astro statics")]
    public class ConstellationViewTests : IDisposable
    {
        /// <summary>
        /// Covers private and static members, since most of what these tests reach is private to
        /// the forms.
        /// </summary>
        const BindingFlags Any = BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Static;
        /// <summary>
        /// A Guid-named folder per test instance keeps fixture files apart.
        /// </summary>
        readonly string dir = Path.Combine(Path.GetTempPath(), "constview" + Guid.NewGuid().ToString("N"));
        readonly string oldDir = Environment.CurrentDirectory;
        /// <summary>
        /// Field initializers run before the constructor body, so the statics are captured before
        /// any of the seeding below changes them.
        /// </summary>
        readonly SavedStatics saved = new SavedStatics(typeof(ChartObjectsDataSets), typeof(globalSettings), typeof(objectImages));
        /// <summary>
        /// Every form a test opens is added here so that Dispose can close it.
        /// </summary>
        readonly List<Form> forms = new List<Form>();

        public ConstellationViewTests()
        {
            Directory.CreateDirectory(Path.Combine(dir, "DAL"));
            // Cells are read by position (dVGConst_RowEnter): 0-2 code, name, 0h flag, 3-4 the
            // mid-points, 13-17 the chart's start/end Dec and RA and its shape.
            File.WriteAllText(Path.Combine(dir, "DAL", "constellations.xml"),
                "<constellations><object><ConstCode>AND</ConstCode><name>Andromeda</name><span_ra_0hr_yn>Y</span_ra_0hr_yn>" +
                "<ra_mid_point>0.8</ra_mid_point><dec_mid_point>37.4</dec_mid_point><ra_min_boundary>22.9</ra_min_boundary><ra_max_boundary>2.6</ra_max_boundary>" +
                "<dec_min_boundary>21.7</dec_min_boundary><dec_max_boundary>53.2</dec_max_boundary><area_sq_degrees>722</area_sq_degrees>" +
                "<messier_objects>3</messier_objects><caldwell_objects>2</caldwell_objects><first_mag_stars>0</first_mag_stars>" +
                "<drawChartStartDec>20</drawChartStartDec><drawChartEndDec>55</drawChartEndDec><drawChartStartRA>22</drawChartStartRA>" +
                "<drawChartEndRA>3</drawChartEndRA><drawChartShape>RECT</drawChartShape></object></constellations>");
            File.WriteAllText(Path.Combine(dir, "DAL", "herschel400.xml"),
                "<herschell400_table><row><NGC>7662</NGC><ConstCode>AND</ConstCode><ra>23.4333</ra><dec>42.55</dec><magV>8.3</magV>" +
                "<size>0.3</size><nbr>H18-4</nbr><notes>Blue Snowball</notes><type>PN</type></row></herschell400_table>");
            // The view's loaders read DAL/ from the working folder, so it is switched only after
            // the fixture files are written.
            Environment.CurrentDirectory = dir;

            // With these flags set and the totals below at zero, these catalogues supply no rows,
            // leaving only the two stars and the Messier entries to plot.
            ChartObjectsDataSets.deepSkyObjectTypeLoaded = ChartObjectsDataSets.G2VStarsLoaded = ChartObjectsDataSets.constFigPtsLoaded = true;
            ChartObjectsDataSets.ConstBoundaryPointsLoaded = ChartObjectsDataSets.MilkyWayLoaded = ChartObjectsDataSets.messierLoaded = true;
            ChartObjectsDataSets.caldwellLoaded = ChartObjectsDataSets.ObsListLoaded = ChartObjectsDataSets.doubleStarsLoaded = true;
            ChartObjectsDataSets.brightQuasarsLoaded = ChartObjectsDataSets.WDSdoubleStarsLoaded = objectImages.imagesLoaded = true;
            ChartObjectsDataSets.NGC2021.NGC2021Loaded = ChartObjectsDataSets.NGCFinest.NGCFinestLoaded = true;
            ChartObjectsDataSets.GCVSStars.StarsLoaded = ChartObjectsDataSets.bestVarStars.StarsLoaded = true;
            ChartObjectsDataSets.brightStars.brightStarsLoaded = true;
            ChartObjectsDataSets.brightStars.TotalBrightStars = ChartObjectsDataSets.GCVSStars.TotalStars = ChartObjectsDataSets.bestVarStars.TotalStars = 0;
            ChartObjectsDataSets.NGC2021.Total = ChartObjectsDataSets.NGCFinest.Total = ChartObjectsDataSets.CaldwellNbrLoaded = ChartObjectsDataSets.ObsListNbrLoaded = 0;
            ChartObjectsDataSets.doubleStarsTotal = ChartObjectsDataSets.G2VStarsTotal = ChartObjectsDataSets.brightQuasarsNbrLoaded = 0;
            ChartObjectsDataSets.TotalBoundaryPts = ChartObjectsDataSets.totalConstFigPts = 0;
            ChartObjectsDataSets.constLoaded = true;
            // An array of 90 with only slot 0 filled, so the Andromeda entry is the only one that
            // can match a code.
            ChartObjectsDataSets.constellations = new ChartObjectsDataSets.ConstellationType[90];
            ChartObjectsDataSets.constellations[0].code = "AND";
            ChartObjectsDataSets.constellations[0].Name = "Andromeda";
            // Herschel 400 is left unloaded on purpose, so that opening the view has to read the
            // fixture file, which the first test checks at index 1.
            ChartObjectsDataSets.herschel400 = new ChartObjectsDataSets.TypeHerschel400[402];
            ChartObjectsDataSets.herschel400Loaded = false;

            ChartObjectsDataSets.starsMag9.StarsLoaded = true;
            // The two stars fill slots 1 and 2 of a length-3 array; slot 0 is unused.
            ChartObjectsDataSets.starsMag9.TotalStars = 2;
            ChartObjectsDataSets.starsMag9.pos = new ChartObjectsDataSets.AllStarPositions[3];
            ChartObjectsDataSets.starsMag9.pos[1] = Star("centre", 0.5, 37.5);
            // RA 22h is the chart's startRA, so this star should land on the right edge.
            ChartObjectsDataSets.starsMag9.pos[2] = Star("edge", 22.0, 37.5);

            ChartObjectsDataSets.messier = new ChartObjectsDataSets.TypeMessierCaldwell[111];
            // The array is indexed by Messier number; M33 is coded TRI, so it belongs to another
            // constellation and must not appear in Andromeda's object list.
            ChartObjectsDataSets.messier[31] = Messier(31, "AND", 0.712, 41.27, "Andromeda Galaxy");
            ChartObjectsDataSets.messier[33] = Messier(33, "TRI", 1.564, 30.66, "Triangulum Galaxy");

            globalSettings.ASCOMDisplayMountRefreshSecs = 2;
        }

        public void Dispose()
        {
            // Forms are closed before the statics are restored, and the working folder is restored
            // before the folder that was current is deleted.
            foreach (var frm in forms)
            {
                frm.Close();
                frm.Dispose();
            }
            saved.Dispose();
            Environment.CurrentDirectory = oldDir;
            Directory.Delete(dir, true);
        }

        /// <summary>
        /// Every string field is set to a value, not null, with magnitude 2 for both stars.
        /// </summary>
        static ChartObjectsDataSets.AllStarPositions Star(string name, double ra, double dec) =>
            new ChartObjectsDataSets.AllStarPositions { ID = name, Name = name, constCode = "AND", RA = ra, Dec = dec, MagVisual = 2, SpectralType = "", varMinMag = "", skyscanAlignYN = "N", Notes = "" };

        /// <summary>
        /// maxSizeArcMins 190 agrees with the larger side of size "190x60".
        /// </summary>
        static ChartObjectsDataSets.TypeMessierCaldwell Messier(int no, string constCode, double ra, double dec, string name) =>
            new ChartObjectsDataSets.TypeMessierCaldwell { no = no, constCode = constCode, name = name, RA = ra, Dec = dec, Mag = 3.4, chartObjectType = "GAL", size = "190x60", maxSizeArcMins = 190, description = name };

        /// <summary>
        /// GetField returns null for an unknown name, so a misspelt field fails with a
        /// NullReferenceException.
        /// </summary>
        static T Field<T>(object o, string name) => (T)o.GetType().GetField(name, Any).GetValue(o);

        static void SetField(object o, string name, object value) => o.GetType().GetField(name, Any).SetValue(o, value);

        /// <summary>
        /// By-ref parameters come back through the args array, which is how calcRAandDecFromXY
        /// returns RA and Dec below; an overloaded name would make GetMethod throw
        /// AmbiguousMatchException.
        /// </summary>
        static object Call(object o, string name, params object[] args) => o.GetType().GetMethod(name, Any).Invoke(o, args);

        static Point Drawn(frmConstellationsView frm, string code)
        {
            // Single throws unless exactly one plotted object carries the code, so a star plotted
            // twice or not at all fails here.
            var obj = Field<ArrayList>(frm, "gChartObjects").Cast<ChartObjectsDataSets.AllChartObjects>().Single(o => o.code == code);
            return new Point(obj.Xpos, obj.YPos);
        }

        /// <summary>
        /// Load keeps the user's own colours unless black on white is ticked, and those are read
        /// from the per-user settings file, which a test has none of. So black on white is
        /// ticked first; its handler redraws, so a bitmap and a chart come first. The chart is
        /// then forgotten, so that Load picks Andromeda from the grid and draws it itself.
        /// </summary>
        frmConstellationsView OpenView()
        {
            var frm = new frmConstellationsView();
            forms.Add(frm);
            var pic = Field<PictureBox>(frm, "picConstVis");
            Call(frm, "createBitmap", pic.Width, pic.Height);
            // The arguments mirror the fixture row: code and name, 0h flag Y, Dec 20 to 55, RA 22
            // to 3, RECT shape, mid-point 0.8h and 37.4 degrees, then the picture's size.
            Call(frm, "drawChart", "AND", "Andromeda", "Y", 20, 55, 22, 3, "RECT", 0.8, 37.4, pic.Width, pic.Height, false);
            Field<ToolStripMenuItem>(frm, "chkDisplayBlackOnWhite").Checked = true;
            SetField(frm, "gCurrConst", default(constDataItems.currConst));
            // Showing the form runs Load, which draws the chart with Andromeda chosen from the
            // grid.
            frm.Show();
            return frm;
        }

        [Fact]
        public void OpeningTheViewListsTheConstellationsAndLoadsTheHerschelList()
        {
            var frm = OpenView();

            var grid = Field<DataGridView>(frm, "dgvConstellations");
            Assert.Equal("Andromeda", grid.Rows[0].Cells["name"].Value);
            // The label reads the name with the code in brackets.
            Assert.Equal("Andromeda (AND)", Field<Label>(frm, "lblConstName").Text);
            Assert.True(ChartObjectsDataSets.herschel400Loaded);
            // The Herschel RA is stored as the file's text, "23.4333", not as a number.
            Assert.Equal(("H18-4", "AND", "23.4333"), (ChartObjectsDataSets.herschel400[1].nbr, ChartObjectsDataSets.herschel400[1].constCode, ChartObjectsDataSets.herschel400[1].RA));
        }

        [Fact]
        public void AStarLandsWhereTheRectangularProjectionPutsItAndReadsBack()
        {
            var frm = OpenView();
            // The virtual size is the bitmap's; w and h are the area inside a margin on each side.
            var virtualSize = Field<Point>(frm, "gBitmapVirtualSize");
            var currConst = Field<constDataItems.currConst>(frm, "gCurrConst");
            int w = virtualSize.X - 2 * constDataItems.GRID_MARGIN, h = virtualSize.Y - 2 * constDataItems.GRID_MARGIN;

            // The chart's middle (RA 0.5h across 0h, Dec 37.5) is the middle of the area inside
            // the margins; startRA (22h) is its right edge.
            Point centre = Drawn(frm, "centre"), edge = Drawn(frm, "edge");
            // One pixel either way allows for integer rounding of the plotted position.
            Assert.InRange(centre.X, constDataItems.GRID_MARGIN + w / 2 - 1, constDataItems.GRID_MARGIN + w / 2 + 1);
            Assert.InRange(centre.Y, constDataItems.GRID_MARGIN + h / 2 - 1, constDataItems.GRID_MARGIN + h / 2 + 1);
            // RA grows to the left, so the startRA star sits at the right edge of the inner area,
            // margin + w.
            Assert.InRange(edge.X, constDataItems.GRID_MARGIN + w - 1, constDataItems.GRID_MARGIN + w + 1);
            int x = 0, y = 0;
            // Calling the projection directly on the inner width and height with zero offsets must
            // give the very pixel the form plotted.
            new rectangularProjectionConst().calcRectChartXYfromRADec(0.5, 37.5, ref x, ref y, currConst, w, h, 0, 0);
            Assert.Equal(new Point(x, y), centre);

            // The two 0.0 slots are the by-ref RA and Dec the call fills in; the full virtual size
            // is passed, not the inner area.
            var args = new object[] { centre.X, centre.Y, 0.0, 0.0, currConst, virtualSize.X, virtualSize.Y };
            Call(frm, "calcRAandDecFromXY", args);
            // The loose tolerances, two places in RA hours and one in Dec, allow for the star
            // having been snapped to a whole pixel.
            Assert.Equal(0.5, (double)args[2], 2);
            Assert.Equal(37.5, (double)args[3], 1);
        }

        [Fact]
        public void RectangularProjectionRulesAtTheZeroHourSeam()
        {
            // 22h to 2h is 240 RA minutes, times 2 px, giving 480; 40 degrees is 2400 arcmin,
            // times 0.2, giving 480; every X here also carries a 75 px left offset.
            var rct = new rectangularProjectionConst();
            // 22h to 2h, Dec 0 to +40 on a 480 x 480 area: 2 px per RA minute, 0.2 px per arcmin.
            var span = new constDataItems.currConst { startRA = 22, endRA = 2, span0hrs = true, startDec = 0, endDec = 40, pixelsPerRAMin = 2, pixelsPerDecMin = 0.2 };
            int X(constDataItems.currConst c, double ra)
            {
                int x = 0, y = 0;
                rct.calcRectChartXYfromRADec(ra, 20, ref x, ref y, c, 480, 480, 0, 0);
                return x;
            }

            // RA runs right to left through 0h without a jump: 22h on the right edge, 2h (or 26h) on the left.
            Assert.Equal(75 + 480, X(span, 22));
            Assert.Equal(75, X(span, 2));
            Assert.Equal(75, X(span, 26));
            // Worked example: 0h is 120 RA minutes left of 22h, or 240 px, so 75 + 480 - 240 = 75
            // + 240.
            Assert.Equal(75 + 240, X(span, 0));
            Assert.Equal(X(span, 0) + 60, X(span, 23.5));
            // Half an hour is 30 RA minutes, or 60 px; 23.5h lies 60 px right of 0h and 0.5h 60 px
            // left of it.
            Assert.Equal(X(span, 0) - 60, X(span, 0.5));

            // Back from X: left of 0h reads 0h-2h, right of it 22h-24h, never 24h or more.
            double ra = 0, dec = 0;
            // Y 75 + 240 is mid-height, which on Dec 0 to 40 reads Dec 20; X 60 px left of 0h
            // reads 0.5h.
            rct.calcRAandDecFromRectXY(75 + 240 - 60, 75 + 240, ref ra, ref dec, span, 480, 480, 0, 0);
            Assert.Equal((0.5, 20.0), (Math.Round(ra, 6), Math.Round(dec, 6)));
            rct.calcRAandDecFromRectXY(75 + 240 + 60, 75 + 240, ref ra, ref dec, span, 480, 480, 0, 0);
            // 60 px right of 0h gives 23.5h, not -0.5h or 24.5h.
            Assert.Equal(23.5, ra, 6);

            // A chart that starts at 0h: a point at 23.9h lies just right of its right edge, not 21 hours away.
            var fromZero = new constDataItems.currConst { startRA = 0, endRA = 4, startDec = 0, endDec = 40, pixelsPerRAMin = 2, pixelsPerDecMin = 0.2 };
            // Worked example: 23.9h is 0.1h, or 6 RA minutes, before 0h, so 6 x 2 = 12 px beyond
            // the right edge at 75 + 480.
            Assert.Equal(75 + 480 + 12, X(fromZero, 23.9));
        }

        [Fact]
        public void PolarProjectionPutsPointsTwelveHoursFromTheCentreBeyondThePoleAndReadsThemBack()
        {
            var plr = new polarProjectionConst();
            // Ursa Minor's chart runs all round the north pole; centred on 12h, 1 px per arcmin.
            var umi = new constDataItems.currConst { startRA = 0, endRA = 24, startDec = 60, endDec = 90, gridCentreRA = 12, gridCentreDec = 75, PolarPixelsPerMin = 1, PolarYorigin = 100 };
            int x = 0, y = 0;
            plr.calcPolarXYfromRADec(12, 80, ref x, ref y, 1000, 1000, umi, 0, 0);
            // Dec 80 is 10 degrees, or 600 arcmin, from the pole; at 1 px per arcmin, the centre
            // RA of 12h puts it 600 px below the pole.
            Assert.Equal(new Point(500, 100 + 600), new Point(x, y));
            plr.calcPolarXYfromRADec(0, 80, ref x, ref y, 1000, 1000, umi, 0, 0);
            // Twelve hours from the centre RA, 0h at the same Dec lands 600 px above the pole, on
            // its far side.
            Assert.Equal(new Point(500, 100 - 600), new Point(x, y));

            double ra = 0, dec = 0;
            plr.calcRAandDecFromPolarXY(x, y, ref ra, ref dec, umi, 1000, 1000, 0, 0);
            // Reading back the far-side point gives 0h and Dec 80, not 12h.
            Assert.Equal((0.0, 80.0), (Math.Round(ra, 6), Math.Round(dec, 6)));
        }

        [Fact]
        public void ResizingTheWindowRedrawsTheChartAtTheNewSize()
        {
            var frm = OpenView();
            var pic = Field<PictureBox>(frm, "picConstVis");
            // The resize makes the form redraw, so the bitmap's virtual size must follow the
            // picture box's new size.
            frm.Size = new Size(frm.Width - 200, frm.Height - 100);

            Assert.Equal(new Point(pic.Width, pic.Height), Field<Point>(frm, "gBitmapVirtualSize"));
            int w = pic.Width - 2 * constDataItems.GRID_MARGIN;
            Assert.InRange(Drawn(frm, "centre").X, constDataItems.GRID_MARGIN + w / 2 - 1, constDataItems.GRID_MARGIN + w / 2 + 1);
        }

        [Fact]
        public void TheMouseWheelOverTheChartZoomsItWhileTheGridHasTheFocus()
        {
            // One wheel notch (delta 120) at this factor is expected to leave the zoom at 1.5.
            globalSettings.StarChartsZoomFactor = 0.5;
            var frm = OpenView();
            var pic = Field<PictureBox>(frm, "picConstVis");
            // This moves the real pointer over the chart's middle, since the wheel event goes to
            // the grid, not the picture.
            Cursor.Position = pic.PointToScreen(new Point(pic.Width / 2, pic.Height / 2));

            // OnMouseWheel is protected, so it is reached by reflection on Control.
            typeof(Control).GetMethod("OnMouseWheel", Any).Invoke(Field<DataGridView>(frm, "dgvConstellations"), new object[] { new MouseEventArgs(MouseButtons.None, 0, 5, 5, 120) });

            Assert.Equal(1.5, Field<double>(frm, "gZoomAmount"));
        }

        [Fact]
        public void TheEndOfADragMovesTheChartByTheDragAndPaintsItInPlace()
        {
            var frm = OpenView();
            Point before = Drawn(frm, "centre");
            // An offset of (30, -20) stands for a drag already made.
            SetField(frm, "gImgCurrOffset", new Point(30, -20));

            Call(frm, "picConstVis_MouseUp", null, new MouseEventArgs(MouseButtons.Left, 1, 300, 300, 0));

            // Releasing the button applies the offset to the chart and clears it back to zero.
            Assert.Equal(new Point(0, 0), Field<Point>(frm, "gImgCurrOffset"));
            Assert.Equal(new Point(before.X + 30, before.Y - 20), Drawn(frm, "centre"));
        }

        [Fact]
        public void PrintingPutsTheChartOnThePage()
        {
            var frm = OpenView();
            var pic = Field<PictureBox>(frm, "picConstVis");
            // The capture has the picture box's size and is compared with the chart bitmap gbmp.
            var image = (Bitmap)Call(frm, "getFormImageForPrinting");
            var chart = Field<Bitmap>(frm, "gbmp");
            Assert.Equal(pic.Size, image.Size);
            // The capture is the chart as painted (at no drag offset), frame and stars included.
            var frame = new Point(constDataItems.GRID_MARGIN, image.Height / 2);
            // The samples are 40 points on the diagonal plus the centre star and a point on the
            // left frame line at mid-height.
            var samples = Enumerable.Range(0, 40).Select(i => new Point(i * image.Width / 40, i * image.Height / 40)).Concat(new[] { Drawn(frm, "centre"), frame });
            Assert.All(samples, p => Assert.Equal(chart.GetPixel(p.X, p.Y).ToArgb(), image.GetPixel(p.X, p.Y).ToArgb()));
            // The corner and the frame line must differ, so the frame was really drawn and the
            // comparison is not between two blank images.
            Assert.NotEqual(image.GetPixel(2, 2).ToArgb(), image.GetPixel(frame.X, frame.Y).ToArgb());

            // Without a printer Mono's page settings cannot say landscape or portrait, so the
            // page is drawn at the image's own size; pd raises PrintPage, which pdPrintPage handles.
            SetField(frm, "prtFormImage", image);
            Field<ToolStripMenuItem>(frm, "ScalePageToFitToolStripMenuItem").Checked = false;
            using (var page = new Bitmap(image.Width, image.Height))
            using (var g = Graphics.FromImage(page))
            {
                g.Clear(Color.White);
                var pd = Field<PrintDocument>(frm, "pd");
                var e = new PrintPageEventArgs(g, new Rectangle(0, 0, page.Width, page.Height), new Rectangle(0, 0, page.Width, page.Height), new PageSettings());
                // OnPrintPage is protected; calling it raises PrintPage on pd as a real print
                // would.
                typeof(PrintDocument).GetMethod("OnPrintPage", Any).Invoke(pd, new object[] { e });
                // The frame pixel on the page matches the capture, so the image was drawn unscaled
                // at the page's origin.
                Assert.Equal(image.GetPixel(frame.X, frame.Y).ToArgb(), page.GetPixel(frame.X, frame.Y).ToArgb());
            }
        }

        [Fact]
        public void PointingAtAnICObjectOfTheNGCBestListNamesItIC()
        {
            var frm = OpenView();
            // A single IC entry in slot 1 of the best-NGC list.
            ChartObjectsDataSets.NGCFinest.pos = new ChartObjectsDataSets.AllNGCFinestPositions[2];
            ChartObjectsDataSets.NGCFinest.pos[1] = new ChartObjectsDataSets.AllNGCFinestPositions
            {
                ngcoric = "I", id = "1747", ConstCode = "AND", name = "", chartObjectType = "PN", MsrNbr = "", CaldwellNbr = "", RA = 1.12, Dec = 40.5, Magnitude = 12, size = "0.2", remarks = ""
            };
            // SelectNodes on an empty document returns an empty list, so no image entry matches
            // the object.
            objectImages.imagesElemList = new System.Xml.XmlDocument().SelectNodes("images");
            currentDSOobject.setValues(ChartObjectsDataSets.CatalogueType.NGCFinest, 1, 0, 0);
            Call(frm, "showCurrentObjectImage");

            // The image group box takes its caption from the designation built for the object.
            Assert.Equal("IC 1747", Field<GroupBox>(frm, "gbDSOImage").Text);
            Assert.Contains("IC 1747", currentDSOobject.oneLineDescription);
        }

        [Fact]
        public void TheObjectListShowsTheConstellationsMessierObjects()
        {
            // A Dec between 0 and -1 degree keeps its sign.
            ChartObjectsDataSets.messier[2] = Messier(2, "AND", 21.558, -0.8233, "Globular");
            var list = new frmConstViewObjectList { constCode = "AND", constname = "Andromeda" };
            forms.Add(list);
            list.Show();

            var rows = Field<DataGridView>(list, "dgrdConstObjects").Rows.Cast<DataGridViewRow>()
                .Select(r => r.Cells["source"].Value + " " + r.Cells["nbr"].Value + " " + r.Cells["magV"].Value + " " + r.Cells["decStr"].Value).ToList();
            // M33 (TRI) is left out; 41.27 gives 16.2 arcmin and then 12 arcsec, hence +41:16:12.
            Assert.Equal(new[] { "Messier 2 3.4 -00:49:23", "Messier 31 3.4 +41:16:12" }, rows);
            Assert.Equal("Andromeda Objects", list.Text);
        }
    }
}
