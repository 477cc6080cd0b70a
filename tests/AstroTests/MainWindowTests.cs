using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using astro;
using RalroMex;
using Xunit;
using Timer = System.Windows.Forms.Timer;

namespace AstroTests
{
    /// <summary>
    /// The main window as the program starts it (its My.Forms instance) and its menus, under Xvfb.
    /// Every modal window that opens is recorded and closed by a timer, so no test waits on a
    /// message box or a dialog. The settings file and the tables are the program's, so these run
    /// in the collection of the other tests of its statics and put them back afterwards.
    /// </summary>
    [Collection("astro statics")]
    public class MainWindowTests : IDisposable
    {
        private const BindingFlags Any = BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance;
        private static readonly string Output = AppDomain.CurrentDomain.BaseDirectory;
        private readonly string oldDirectory = Environment.CurrentDirectory;
        private readonly SavedStatics saved = new SavedStatics(typeof(ChartObjectsDataSets), typeof(globalSettings), typeof(objectImages));
        private readonly Timer closer = new Timer { Interval = 100 };
        /// <summary>Message boxes shown: title and text.</summary>
        private readonly List<string> boxes = new List<string>();
        /// <summary>Other modal windows shown: type and the texts of their controls.</summary>
        private readonly List<string> dialogs = new List<string>();
        /// <summary>A modal window this picks is accepted (its OK button) instead of closed.</summary>
        private Func<Form, bool> accept = f => false;

        static MainWindowTests()
        {
            // The settings path is fixed on first use from ApplicationData (XDG_CONFIG_HOME under
            // Mono): the same temp folder as the other tests, never the user's own settings. No
            // print server either, so the print test sends nothing to a real printer.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), "astro-prefs-tests"));
            Environment.SetEnvironmentVariable("CUPS_SERVER", "localhost:1");
        }

        public MainWindowTests()
        {
            // Nothing read yet, as at the program's start: other tests leave their own tables loaded.
            foreach (FieldInfo f in saved.Fields.Where(f => f.FieldType == typeof(bool) && f.Name.EndsWith("Loaded")))
                f.SetValue(null, false);
            foreach (FieldInfo f in saved.Fields.Where(f => f.FieldType.IsValueType))
                foreach (FieldInfo loaded in f.FieldType.GetFields().Where(l => l.FieldType == typeof(bool) && l.Name.EndsWith("Loaded")))
                {
                    object table = f.GetValue(null);
                    loaded.SetValue(table, false);
                    f.SetValue(null, table);
                }
            // astro.exe reads DAL/ and its help file from its working folder.
            Environment.CurrentDirectory = Output;
            // The per-user files as start.sh puts them in place.
            foreach (string f in Directory.GetFiles(Path.Combine(Output, "defaults")))
                File.Copy(f, Path.Combine(Path.GetDirectoryName(SettingsFile()), Path.GetFileName(f)), true);
            closer.Tick += (s, e) =>
            {
                // The topmost first: a message box over a dialog is closed before the dialog.
                foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f.Modal).Reverse().Take(1).ToList())
                {
                    if (f.GetType().Name == "MessageBoxForm")
                    {
                        boxes.Add(f.Text + ": " + f.GetType().GetField("msgbox_text", Any)?.GetValue(f));
                    }
                    else
                    {
                        dialogs.Add(f.GetType().Name + ": " + string.Join(" | ", AllControls(f).Select(c => c.Text)));
                    }

                    if (accept(f))
                        f.AcceptButton.PerformClick();
                    else
                        f.Close();
                }
            };
            closer.Start();
        }

        public void Dispose()
        {
            closer.Dispose();
            foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => !(f is frmMDI)).ToList())
                f.Dispose();
            // Setting the instance to null disposes it, as the program's end does.
            astro.My.MyProject.Forms.frmMDI = null;
            saved.Dispose();
            Environment.CurrentDirectory = oldDirectory;
        }

        // Kept out of the constructors: Mono runs globalConsts' initializer when it compiles a
        // method that reads it, which must be after XDG_CONFIG_HOME is set.
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static string SettingsFile()
        {
            string file = globalConsts.MySettingsFile.Replace('\\', '/');
            Directory.CreateDirectory(Path.GetDirectoryName(file));
            return file;
        }

        private static void EditSettings(string from, string to)
        {
            File.WriteAllText(SettingsFile(), File.ReadAllText(SettingsFile()).Replace(from, to));
        }

        private static IEnumerable<Control> AllControls(Control c) =>
            c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(AllControls(x)));

        /// <summary>
        /// Runs the message loop for a while, as the program's own loop does (DoEvents would not
        /// return while a window keeps repainting itself).
        /// </summary>
        private static void Pump(int ms)
        {
            var loop = new ApplicationContext();
            using (var stop = new Timer { Interval = ms })
            {
                stop.Tick += (s, e) => loop.ExitThread();
                stop.Start();
                Application.Run(loop);
            }
        }

        private static T Field<T>(object o, string name) => (T)o.GetType().GetField(name, Any).GetValue(o);

        /// <summary>The program's start: the My.Forms main window, shown, its Load run.</summary>
        private frmMDI StartMain(bool firstUse = false)
        {
            if (!firstUse)
                EditSettings("<StartupFirstUse>true<", "<StartupFirstUse>false<");
            frmMDI mdi = astro.My.MyProject.Forms.frmMDI;
            mdi.Show();
            Pump(500);
            return mdi;
        }

        private static ToolStripMenuItem Item(frmMDI mdi, string name) => Field<ToolStripMenuItem>(mdi, name);

        /// <summary>Clicks a menu item and returns the windows it opened (modal ones are recorded).</summary>
        private static List<Form> Click(ToolStripMenuItem item, int ms = 1500)
        {
            var before = Application.OpenForms.Cast<Form>().ToList();
            item.PerformClick();
            Pump(ms);
            return Application.OpenForms.Cast<Form>().Except(before).ToList();
        }

        [Fact]
        public void StartFillsTheStatusStripAndWelcomesOnTheFirstUseOnly()
        {
            frmMDI mdi = StartMain(firstUse: true);

            Assert.Single(boxes, b => b.Contains("first time you have run this application"));
            Assert.Contains("<StartupFirstUse>false<", File.ReadAllText(SettingsFile()));
            Match sun = Regex.Match(Field<ToolStripStatusLabel>(mdi, "StatusStripSunRiseSet").Text, @"^Sun Rise/Set: (\d\d):(\d\d) / (\d\d):(\d\d)$");
            Assert.True(sun.Success, Field<ToolStripStatusLabel>(mdi, "StatusStripSunRiseSet").Text);
            Assert.True(string.CompareOrdinal(sun.Groups[1].Value + sun.Groups[2].Value, sun.Groups[3].Value + sun.Groups[4].Value) < 0, "rise before set");
            Assert.Matches(@"^Moon .*(Rise|Set|rise|set).* Phase: \d{1,3}%$", Field<ToolStripStatusLabel>(mdi, "StatusStripMoonRiseSet").Text);
            Assert.Matches(@"^Longitude: -001\.5, Latitude: 52\.0, TZ: 0, DS \(for today\): [01]$", Field<ToolStripStatusLabel>(mdi, "StatusStripLongLatTZDS").Text);

            // The next start: no welcome.
            astro.My.MyProject.Forms.frmMDI = null;
            boxes.Clear();
            astro.My.MyProject.Forms.frmMDI.Show();
            Pump(500);
            Assert.Empty(boxes);
        }

        [Fact]
        public void EveryWindowMenuItemOpensItsWindowAndClosingAsksFirst()
        {
            frmMDI mdi = StartMain();
            // The pointer off the charts: Xvfb starts it mid-screen, where the planisphere, drawn
            // only on its first timer tick when no window manager maximises it, would read a
            // mouse move over its blank chart (that chart's own fault, left to its tests).
            Cursor.Position = Point.Empty;
            string[] menus = { "menuCharts", "menuRefData", "menuObservationUtilities", "menuSetup", "menuTelescope" };
            foreach (var item in menus.SelectMany(m => Field<ToolStripDropDownButton>(mdi, m).DropDownItems.OfType<ToolStripMenuItem>())
                         .Where(i => i.Available || i.Name == "MenuItemTelescopeConnectionASCOM"))
            {
                dialogs.Clear();
                List<Form> opened = Click(item, 3000);
                Assert.True(opened.Count + dialogs.Count > 0, item.Text + " opened no window");
                Assert.True(boxes.Count == 0, item.Text + ": " + string.Join("; ", boxes));
                foreach (Form f in opened)
                    f.Close();
                Pump(200);
            }

            // With another window open, closing asks; the box closed unanswered keeps the program.
            Click(Item(mdi, "MenuItemMessierObjects"));
            mdi.Close();
            Pump(500);
            Assert.Equal(new[] { "Close Application: This will close all open forms. Confirm?" }, boxes);
            Assert.False(mdi.IsDisposed);
            Assert.True(mdi.Visible);
        }

        [Fact]
        public void AboutShowsTheProgramsNameVersionAndCopyright()
        {
            frmMDI mdi = StartMain();
            Click(Item(mdi, "MenuItemAbout"));

            Assembly asm = typeof(frmMDI).Assembly;
            string about = Assert.Single(dialogs, d => d.StartsWith("frmAbout"));
            Assert.Contains(asm.GetCustomAttribute<AssemblyTitleAttribute>().Title, about);
            Assert.Contains(asm.GetName().Version.ToString(), about);
            Assert.Contains(asm.GetCustomAttribute<AssemblyCopyrightAttribute>().Copyright, about);
            Assert.Empty(boxes);
        }

        [Fact]
        public void ClocksRefreshEveryTheSetNumberOfSeconds()
        {
            frmMDI mdi = StartMain();
            globalSettings.StarchartsShowClocksRefreshSecs = 1;
            var clocks = Assert.IsType<frmClocks>(Assert.Single(Click(Item(mdi, "MenuItemShowClocks"), 200)));

            Assert.Same(mdi, clocks.MdiParent);
            Assert.True(clocks.UCclocks.tmrClocks.Enabled);
            Assert.Equal(1000, clocks.UCclocks.tmrClocks.Interval);
            string first = clocks.UCclocks.txtClocksLUTC.Text;
            Pump(2200);
            Assert.NotEqual(first, clocks.UCclocks.txtClocksLUTC.Text);
            Assert.Equal(DateTime.UtcNow.ToString("HH:mm"), clocks.UCclocks.txtClocksLUTC.Text.Substring(0, 5));
            Assert.Empty(boxes);
        }

        private static Point ChartPoint(frmChartEclipticView frm, double ra, double dec)
        {
            object[] args = { ra, dec, 0, 0 };
            typeof(frmChartEclipticView).GetMethod("CalcXandYfromRADec", Any).Invoke(frm, args);
            return new Point((int)args[2], (int)args[3]);
        }

        private static int[] Pixels(PictureBox pb)
        {
            var bmp = (Bitmap)pb.Image;
            BitmapData data = bmp.LockBits(new Rectangle(Point.Empty, bmp.Size), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);
            var pixels = new int[bmp.Width * bmp.Height];
            Marshal.Copy(data.Scan0, pixels, 0, pixels.Length);
            bmp.UnlockBits(data);
            return pixels;
        }

        private static frmChartEclipticView OpenEcliptic(frmMDI mdi) =>
            Assert.IsType<frmChartEclipticView>(Assert.Single(Click(Item(mdi, "MenuItemEclipticView"), 3000)));

        [Fact]
        public void EclipticViewDrawsTheSunForTheDateAndEachShowOptionAndReadsTheSkyUnderTheMouse()
        {
            frmMDI mdi = StartMain();
            frmChartEclipticView frm = OpenEcliptic(mdi);

            // The June solstice: the Sun at 6h, +23.4 is drawn there, and only with its option on.
            frm.dtpDateLocal.Value = new DateTime(2024, 6, 21, 12, 0, 0);
            Point sun = ChartPoint(frm, 6.0, 23.44);
            Color drawn = ((Bitmap)frm.pbEcliptic.Image).GetPixel(sun.X, sun.Y);
            Assert.True(drawn.R > 200 && drawn.G > 200 && drawn.B > 200, "sun pixel " + drawn);
            // And the window shows it.
            Pump(300);
            using (var screen = new Bitmap(1, 1))
            {
                using (var g = Graphics.FromImage(screen))
                    g.CopyFromScreen(frm.pbEcliptic.PointToScreen(sun), Point.Empty, screen.Size);
                Assert.Equal(drawn.ToArgb(), screen.GetPixel(0, 0).ToArgb());
            }

            // Each of the ten options changes the chart.
            foreach (CheckBox option in new[] { frm.chkShowSun, frm.chkShowPlanets, frm.chkShowBrightStarNames, frm.chkShowMilkyWay, frm.chkShowConstNames,
                         frm.chkShowConstBorder, frm.chkShowGrid, frm.chkShowMessier, frm.chkShowCaldwell, frm.chkShowBestNGC })
            {
                Assert.True(option.Visible, option.Text);
                int[] before = Pixels(frm.pbEcliptic);
                option.Checked = !option.Checked;
                Assert.False(before.SequenceEqual(Pixels(frm.pbEcliptic)), option.Text);
                option.Checked = !option.Checked;
            }

            // The day buttons move the date and redraw.
            Image old = frm.pbEcliptic.Image;
            frm.btnDayPlusOne.PerformClick();
            Assert.Equal(new DateTime(2024, 6, 22), frm.dtpDateLocal.Value.Date);
            Assert.NotSame(old, frm.pbEcliptic.Image);
            frm.btnDayMinusOne.PerformClick();
            Assert.Equal(new DateTime(2024, 6, 21), frm.dtpDateLocal.Value.Date);

            // The mouse over Regulus reads Regulus' altitude and azimuth now.
            Point regulus = ChartPoint(frm, 10.1395, 11.967);
            typeof(Control).GetMethod("OnMouseMove", Any).Invoke(frm.pbEcliptic, new object[] { new MouseEventArgs(MouseButtons.None, 0, regulus.X, regulus.Y, 0) });
            var now = GetDateTimeLocation.GetCurrentDateTimeLatLong(DateTime.Now, DateTime.Now);
            var expected = new EvroRio.RADecToAltAzType().RADecToAltAz(10.1395, 11.967, now.longitudeDegrees, now.latitudeRads, now.localDay, now.localMonth, now.localYear, now.localTime, now.daylightSaving, now.timeZone);
            Match shown = Regex.Match(frm.lblAltAzNow.Text, @"^([+-]\d+) / (\d+)$");
            Assert.True(shown.Success, frm.lblAltAzNow.Text);
            Assert.InRange(int.Parse(shown.Groups[1].Value), expected.Alt - 1.5, expected.Alt + 1.5);
            Assert.InRange(int.Parse(shown.Groups[2].Value), expected.Az - 3, expected.Az + 3);
            Assert.True(frm.lblAltAzNow.Visible);
            Assert.Empty(boxes);
        }

        [Fact]
        public void TheMilkyWayIsABandAcrossTheEclipticViewNotAFillOverIt()
        {
            frmMDI mdi = StartMain();
            frmChartEclipticView frm = OpenEcliptic(mdi);
            frm.chkShowMilkyWay.Checked = true;
            var bmp = (Bitmap)frm.pbEcliptic.Image;
            var band = new[] { globalSettings.MilkyWayOuterRegionColour.ToArgb(), globalSettings.MilkyWayInnerRegionColour.ToArgb() };

            // Inside the band near Deneb; and far from it, high over Ursa Major and low in Pictor
            // (where the loops' wrap at 0h and a stray corner once filled the chart).
            Point cygnus = ChartPoint(frm, 20.7, 38.0), uma = ChartPoint(frm, 12.0, 65.0), pic = ChartPoint(frm, 5.5, -58.0);
            Assert.Contains(bmp.GetPixel(cygnus.X + 3, cygnus.Y + 3).ToArgb(), band);
            Assert.DoesNotContain(bmp.GetPixel(uma.X, uma.Y).ToArgb(), band);
            Assert.DoesNotContain(bmp.GetPixel(pic.X, pic.Y).ToArgb(), band);
            Assert.Empty(boxes);
        }

        [Fact]
        public void PrintCapturesTheActiveWindowPreviewsAndPrintsItToThePrinter()
        {
            frmMDI mdi = StartMain();
            Form messier = Assert.Single(Click(Item(mdi, "MenuItemMessierObjects")));
            Assert.Same(messier, mdi.ActiveMdiChild);

            // Page Setup opens (without printers Mono says so in a box).
            Click(Item(mdi, "MenuItemPageSetup"));
            Assert.True(dialogs.Count + boxes.Count > 0, "page setup opened nothing");
            dialogs.Clear();
            boxes.Clear();

            // Scale to Fit Page: one click turns it off, the next on.
            ToolStripMenuItem scale = Item(mdi, "MenuItemScaleToFitPage");
            scale.PerformClick();
            Assert.False(scale.Checked);
            scale.PerformClick();
            Assert.True(scale.Checked);

            // The preview shows the window as the screen does: its controls, not a blank form.
            Click(Item(mdi, "MenuItemPrintPreview"));
            Assert.Contains(dialogs, d => d.StartsWith("PrintPreviewDialog"));
            var image = Field<Bitmap>(mdi, "prtFormImage");
            Assert.Equal(messier.Size, image.Size);
            var colours = new HashSet<int>();
            for (int x = 0; x < image.Width; x += 4)
                for (int y = 0; y < image.Height; y += 4)
                    colours.Add(image.GetPixel(x, y).ToArgb());
            Assert.True(colours.Count > 20, colours.Count + " colours");

            // Print, accepted in its dialog, goes to the printer, not to the preview left behind.
            var pd = Field<PrintDocument>(mdi, "pd");
            accept = f => f.Text == "Print" && f.AcceptButton != null;
            Click(Item(mdi, "MenuItemPrint"));
            Assert.Contains(dialogs, d => d.Contains("Print range"));
            Assert.False(pd.PrintController.IsPreview);
        }

        [Fact]
        public void PrintPreviewCapturesAChartOpenOnItsOwn()
        {
            frmMDI mdi = StartMain();
            frmChartEclipticView chart = OpenEcliptic(mdi);
            Assert.Null(mdi.ActiveMdiChild);

            Click(Item(mdi, "MenuItemPrintPreview"));
            Assert.Contains(dialogs, d => d.StartsWith("PrintPreviewDialog"));
            Assert.Equal(chart.Size, Field<Bitmap>(mdi, "prtFormImage").Size);
            Assert.Empty(boxes);
        }

        [Fact]
        public void HelpOpensTheHelpFileOfTheWorkingFolder()
        {
            frmMDI mdi = StartMain();
            string help = Path.Combine(Environment.CurrentDirectory, "AWBStarChartsHelp.pdf");
            Assert.StartsWith("%PDF", File.ReadAllText(help).Substring(0, 4));

            // Off Windows the file is handed to xdg-open, which finds it.
            Click(Item(mdi, "MenuItemHelpPdf"));
            Assert.DoesNotContain(boxes, b => b.Contains("Cannot find"));
        }

        [Fact]
        public void TheHiddenDevelopmentMenuRunsWhatItNames()
        {
            frmMDI mdi = StartMain();
            Assert.False(Field<ToolStrip>(mdi, "MainMenuToolStrip").Items["menuDevelopment"].Visible);

            // UCAC4 on M97: 11h 14m 48s, +55 01' 09".
            var ucac4 = Assert.IsType<frmChartUCAC4StarsView>(Assert.Single(Click(Item(mdi, "MenuItemDev"), 3000)));
            Assert.InRange((double)ucac4.nudRA.Value, 11.246, 11.247);
            Assert.InRange((double)ucac4.nudDec.Value, 55.018, 55.020);
            ucac4.Close();

            // Load Settings reads the file again.
            EditSettings("<UserLatitudeDegs>52<", "<UserLatitudeDegs>40<");
            Click(Item(mdi, "loadSettingsToolStripMenuItem"), 200);
            Assert.Equal(40.0, globalSettings.UserLatitude);

            // Set and save default Settings writes the defaults and reads them.
            Click(Item(mdi, "saveSettingsToolStripMenuItem"), 200);
            Assert.Equal(52.0, globalSettings.UserLatitude);
            Assert.True(globalSettings.StartupFirstUse);
            Assert.Contains("<UserLatitudeDegs>52<", File.ReadAllText(SettingsFile()));
            Assert.Empty(boxes);
        }
    }
}
