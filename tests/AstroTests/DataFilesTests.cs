/*
 * Loads each shipped catalogue through the program's DataAccessLayer from the test output folder,
 * then checks a row count and one known object's position and magnitude. Further tests cover the
 * NGC list filtered to NGC rows, the image list, per-user defaults copied into a throwaway
 * XDG_CONFIG_HOME, a row added by the NGC-best writer, and the settings file. A timer started in
 * each constructor closes any message box a loader raises and records its text, so each test can
 * assert that nothing was reported. The static constructor fixes XDG_CONFIG_HOME before any
 * settings path is worked out.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using astro;
using astro.BAL;
using RalroMex;
using Xunit;
using static RalroMex.ChartObjectsDataSets;

namespace AstroTests
{
    /// <summary>
    /// The shipped data files (astro/DAL, copied beside the tests as beside astro.exe) and the
    /// per-user defaults (astro/defaults) read through the program's own loaders. The loaded
    /// tables are the program's statics, so these run in the collection of the other tests of them.
    /// </summary>
    [Collection("astro statics")]
    public class DataFilesTests : IDisposable
    {
        /// <summary>
        /// The folder the test assembly runs from, where DAL/ and defaults/ are copied.
        /// </summary>
        private static readonly string Output = AppDomain.CurrentDomain.BaseDirectory;
        private readonly string oldDirectory = Environment.CurrentDirectory;
        private readonly List<string> messages = new List<string>();
        /// <summary>
        /// A Windows Forms timer, so its ticks run on the message loop that any error box pumps.
        /// </summary>
        private readonly Timer boxCloser = new Timer { Interval = 100 };
        /// <summary>
        /// Made with each test instance, before the constructor changes anything, and disposed with
        /// it.
        /// </summary>
        private readonly SavedStatics saved = new SavedStatics(typeof(ChartObjectsDataSets), typeof(globalSettings), typeof(objectImages));

        /// <summary>
        /// A static constructor runs once, before the first instance or static member of this class
        /// is used.
        /// </summary>
        static DataFilesTests()
        {
            // The settings path is fixed on first use from ApplicationData (XDG_CONFIG_HOME under
            // Mono): the same temp folder as PreferencesTests, never the user's own settings.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), "astro-prefs-tests"));
        }

        public DataFilesTests()
        {
            // The loaders fill the program's tables; the other tests find them as they left them.
            // The loaders read DAL/ from the working folder, as astro.exe does from its own.
            Environment.CurrentDirectory = Output;
            // A loader that fails shows an error box, which would block the test: closed and recorded.
            boxCloser.Tick += (s, e) =>
            {
                foreach (Form f in Application.OpenForms)
                {
                    // Message boxes are matched by their form type's name.
                    if (f.GetType().Name.Contains("MessageBox"))
                    {
                        // The box's text is read from a private field through reflection; where
                        // that field is absent, ?. gives null and only the title is recorded.
                        messages.Add(f.Text + ": " + f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance)?.GetValue(f));
                        f.Close();
                        // Closing changes Application.OpenForms, so only one box is closed per
                        // tick; the next tick, 100 ms later, closes any other.
                        break;
                    }
                }
            };
            boxCloser.Start();
        }

        public void Dispose()
        {
            // The timer stops before anything else is restored.
            boxCloser.Dispose();
            saved.Dispose();
            Environment.CurrentDirectory = oldDirectory;
        }

        /// <summary>Positions within 0.001 hour or degree (3.6 seconds); the files give seconds.</summary>
        private static void Near(double expected, double actual, string what) =>
            Assert.True(Math.Abs(expected - actual) < 0.001, what + ": expected " + expected + ", got " + actual);

        /// <summary>
        /// Packs a case in the order of the theory's parameters, so each MemberData row binds to
        /// file, load, read and the four expected values.
        /// </summary>
        private static object[] Case(string file, Action<DataAccessLayer> load, Func<(int rows, double ra, double dec, double mag)> read,
            int rows, double ra, double dec, double mag) => new object[] { file, load, read, rows, ra, dec, mag };

        /// <summary>Each catalogue: its loader (loaded flag cleared first), its row count, and one object.</summary>
        public static IEnumerable<object[]> Catalogues() => new[]
        {
            Case("constellations.xml", d => { constLoaded = false; d.getAllConstellationsAsChartData(); },
                () => { var c = constellations.First(x => x.code == "TRI"); return (totalConst, c.MidRA, c.MidDec, 0); }, 88, 2, 32.5, 0),
            Case("constellation_boundaries.xml", d => { constLoaded = false; ConstBoundaryPointsLoaded = false; d.getConstBoundaryPointsAsChartData(); },
                () => (TotalBoundaryPts, ConstBoundaryPoints[1].Ra, ConstBoundaryPoints[1].Dec, 0), 4780, 23.4302, 53.187, 0),
            Case("constellation_shapes.xml", d => { constFigPtsLoaded = false; d.getAllConstellationShapesAsChartData(); },
                () => (totalConstFigPts, constFigure[1].Ra, constFigure[1].Dec, 0), 183, 0.1398, 29.0904, 0),
            Case("DeepSkyObjectTypes.xml", d => { deepSkyObjectTypeLoaded = false; d.getAllDeepSkyObjectTypes(); },
                () => (deepSkyObjectTypeNbr, 0, 0, 0), 13, 0, 0, 0),
            Case("messier.xml", d => { messierLoaded = false; d.getAllMessierAsChartData(); },
                () => (messier.Count(m => m.no > 0), messier[42].RA, messier[42].Dec, messier[42].Mag), 110, 5.5879, -5.3897, 4.0),
            Case("caldwell.xml", d => { caldwellLoaded = false; d.getAllCaldwellAsChartData(); },
                () => { var c = caldwell.First(x => x.no == 80); return (CaldwellNbrLoaded, c.RA, c.Dec, c.Mag); }, 33, 13.4461, -47.4769, 3.7),
            Case("starsmag9.xml", d => { starsMag9.StarsLoaded = false; d.getAllStarsAsChartData(); },
                () => { var s = starsMag9.pos.First(x => x.ID == "32349"); return (starsMag9.TotalStars, s.RA, s.Dec, s.MagVisual); }, 684, 6.7525, -16.7161, -1.44),
            Case("brightestStars.xml", d => { brightStars.brightStarsLoaded = false; d.getAllBrightestStarsAsChartData(); },
                () => (brightStars.TotalBrightStars, brightStars.pos[1].RA, brightStars.pos[1].Dec, brightStars.pos[1].MagVisual), 28, 6.7525, -16.7167, -1.44),
            Case("G2Vstars.xml", d => { G2VStarsLoaded = false; d.getAllG2VStarsAsChartData(); },
                () => { var s = ChartObjectsDataSets.G2VStars.First(x => x.hip == "71683"); return (G2VStarsTotal, s.RA, s.Dec, s.Mag); }, 15, 14.6601, -60.8340, -0.01),
            Case("brightQuasars.xml", d => { brightQuasarsLoaded = false; d.getAllBrightQuasarsAsChartData(); },
                () => (brightQuasarsNbrLoaded, brightQuasars[1].RA, brightQuasars[1].Dec, double.Parse(brightQuasars[1].mag)), 9, 12.4853, 2.0525, 12.9),
            Case("doubleStarsBest.xml", d => { doubleStarsLoaded = false; d.getAllBestDoubleStarsAsChartData(); },
                () => (doubleStarsTotal, doubleStars[1].RA, doubleStars[1].Dec, doubleStars[1].Mag1), 16, 19.5167, 27.9667, 3.1),
            Case("WDS.xml", d => { WDSdoubleStarsLoaded = false; d.getAllWDSDoubleStarsAsChartData(); },
                () => { var s = wds.First(x => x.Name == "bet1 Cyg"); return (WDSdoubleStarsTotal, s.RA, s.Dec, s.Mag1); }, 16, 19.5120, 27.9597, 3.1),
            Case("varStarBest.xml", d => { bestVarStars.StarsLoaded = false; d.getAllBestVarStarsasChartData(); },
                () => (bestVarStars.TotalStars, bestVarStars.pos[1].RA, bestVarStars.pos[1].Dec, bestVarStars.pos[1].varMaxMag), 18, 2.3224, -2.9778, 2.0),
            Case("gcvs51.xml", d => { GCVSStars.StarsLoaded = false; d.getAllGCVS51asChartData(); },
                () => { var s = GCVSStars.pos.First(x => x.ID == "R" && x.constCode == "CAR"); return (GCVSStars.TotalStars, s.RA, s.Dec, s.varMaxMag); }, 124, 9.5374, -62.7889, 3.9),
            Case("worldcities.xml (latitude, longitude)", d => { citiesLoaded = false; d.getAllWorldCities(); },
                () => { var c = cities.First(x => x.city == "London"); return (citiesNbr, double.Parse(c.latitude), double.Parse(c.longitude), 0); }, 25, 51.5074, -0.1278, 0),
            Case("milkyWayOuterRegion.dat", d => { MilkyWayLoaded = false; d.getAllMilkyWayData(); },
                () => (new[] { totalMilkyWayInnerTopLoaded, totalMilkyWayInnerBottomLoaded, totalMilkyWayOuterBottomLoaded }.All(n => n == totalMilkyWayOuterTopLoaded) ? totalMilkyWayOuterTopLoaded : -1,
                    milyWayOuterRegionTopRADec[0].X, milyWayOuterRegionTopRADec[0].Y, 0), 720, 16.5401, -17.006, 0),
            Case("herschel400.xml", d => { herschel400Loaded = false; d.getAllherschel400AsChartData(); },
                () => { var h = herschel400.First(x => x.ngcNbr == 253); return (herschel400.Count(x => x.nbr != null), double.Parse(h.RA), double.Parse(h.Dec), h.Mag); }, 16, 0.7925, -25.288, 8),
        };

        /// <summary>
        /// Each load clears its own loaded flag first, so the loader reads the file again instead
        /// of keeping an earlier table.
        /// </summary>
        [Theory]
        [MemberData(nameof(Catalogues))]
        public void EachCatalogueLoadsFromItsShippedFile(string file, Action<DataAccessLayer> load, Func<(int rows, double ra, double dec, double mag)> read,
            int rows, double ra, double dec, double mag)
        {
            load(new DataAccessLayer());
            // Checked right after the load, so any message box the loader raised fails the case
            // with its text.
            Assert.True(messages.Count == 0, file + ": " + string.Join("; ", messages));
            var got = read();
            Assert.Equal(rows, got.rows);
            Near(ra, got.ra, file + " RA");
            Near(dec, got.dec, file + " Dec");
            // For catalogues without a magnitude, the read returns 0 and 0 is expected.
            Near(mag, got.mag, file + " magnitude");
        }

        [Fact]
        public void NGCObjectsAreDescribedByTheirStatusAndTheICRowsDroppedForAnNGCOnlyChart()
        {
            string keep = globalSettings.NGCShowNGCorICorBoth;
            // With the setting at "NGC" the loader is expected to drop the IC rows, so the IC
            // count below is 0.
            globalSettings.NGCShowNGCorICorBoth = "NGC";
            NGC2021.NGC2021Loaded = false;
            // The type table's flag is cleared too, so both the objects and their type
            // descriptions are read again.
            NGC2021TypeLoaded = false;
            try
            {
                new DataAccessLayer().getAllNGC2021AsChartData();
            }
            finally
            {
                // Restored in finally even if the loader throws.
                globalSettings.NGCShowNGCorICorBoth = keep;
            }

            Assert.Empty(messages);
            Assert.Equal((71, 71, 0), (NGC2021.Total, NGC2021.totalNGC2021NGC, NGC2021.totalNGC2021IC));
            // Take(Total + 1) limits the search to the filled slots, since slot 0 is unused and
            // the rows start at 1.
            var omegaCen = NGC2021.pos.Take(NGC2021.Total + 1).First(x => x.no == "5139");
            Near(13.4461, omegaCen.RA, "RA");
            Near(-47.4769, omegaCen.Dec, "Dec");
            Near(3.7, omegaCen.VMAG, "magnitude");
            // The description is expected to begin with the type name, the type code and the
            // magnitude.
            Assert.StartsWith("Globular cluster, type GCL, mag 3.7", omegaCen.desc);
        }

        [Fact]
        public void AnObjectWithAnImageGetsThePlaceholderPicture()
        {
            // Cleared so GetXMLDSOImages reads the image list again.
            objectImages.imagesLoaded = false;
            DataAccessLayer.GetXMLDSOImages();

            Assert.Empty(messages);
            Assert.Equal(164, objectImages.imagesElemList.Count);
            // The using disposes the returned image.
            using (Image m42 = objectImages.getImage("42", objectImages.imageType.messier))
                Assert.Equal(new Size(64, 64), m42.Size);
        }

        /// <summary>Runs pAct with ApplicationData at a fresh folder holding the shipped per-user defaults.</summary>
        private static void WithUserDefaults(Action<DataAccessLayer> pAct)
        {
            // A fresh folder per call, so each test gets its own copy of the defaults.
            string home = Path.Combine(Path.GetTempPath(), "astro-data-" + Guid.NewGuid().ToString("N"));
            string oldConfig = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME");
            Directory.CreateDirectory(Path.Combine(home, "AWBStarCharts"));
            foreach (string f in Directory.GetFiles(Path.Combine(Output, "defaults")))
                File.Copy(f, Path.Combine(home, "AWBStarCharts", Path.GetFileName(f)));
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", home);
            try
            {
                // The per-user paths are taken when the data access layer is made.
                pAct(new DataAccessLayer());
            }
            finally
            {
                // Restored and deleted in finally, so a failing action leaves neither the variable
                // nor the folder behind.
                Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", oldConfig);
                Directory.Delete(home, true);
            }
        }

        [Fact]
        public void ThePerUserDefaultsLoad()
        {
            int total = 0, found = 0;
            List<MPCcometList> comets = null;
            bool cometFileValid = false;
            WithUserDefaults(dal =>
            {
                dal.getAllObservationList(true);
                dal.getAllNGCFinestAsChartData(true);
                dal.getAllMeteorShowerRadiantsAsChartData(true);
                // The total and found counts come back through the ref parameters.
                comets = dal.getAllCometsAsList(ref total, ref found);
                // The comet file is the one copied from defaults, under the fresh folder.
                cometFileValid = new RenroNex.cometFileOperations().validateCometFile(dal.cometFilename);
            });

            Assert.Empty(messages);
            Assert.Equal(8, ObsListNbrLoaded);
            Near(0.7123, ObsListObjects[1].RA, "Andromeda Galaxy RA");
            Near(41.2692, ObsListObjects[1].Dec, "Andromeda Galaxy Dec");
            Near(3.4, ObsListObjects[1].Mag, "Andromeda Galaxy magnitude");
            Assert.Equal(14, NGCFinest.Total);
            var perseids = meteorShoweres.First(x => x.name == "Perseids");
            Assert.Equal(10, meteorShowersNbrLoaded);
            Near(3.2, perseids.RA, "Perseids radiant RA");
            Near(58, perseids.Dec, "Perseids radiant Dec");
            // The copied comet file passes the program's own validation, and the first of its
            // seven comets is Halley.
            Assert.True(cometFileValid);
            Assert.Equal(7, comets.Count);
            Assert.Equal(("1P/Halley", "0.585978"), (comets[0].DesignationAndName, comets[0].PerihelionDistanceAU));
        }

        [Fact]
        public void AnNGCBestRowTheWriterAddsIsReadBack()
        {
            WithUserDefaults(dal =>
            {
                // Worked example: RA 5h 41m 54s is 5 + 41/60 + 54/3600 = 5.6983h; sign "-" with 1
                // degree 51 arcmin gives -(1 + 51/60) = -1.85.
                new XMLHelper().addNGCBestRectoXMLFile("N", 2024, "ORI", "Flame Nebula", "DN", 5, 41, 54.0, "-", 1, 51, 0.0, "30", "", "", "", "Beside Alnitak");
                dal.getAllNGCFinestAsChartData(true);
            });

            Assert.Empty(messages);
            // 14 shipped rows plus the one written gives 15, and the new row is read back into
            // slot 15.
            Assert.Equal(15, NGCFinest.Total);
            Assert.Equal(("2024", "Flame Nebula"), (NGCFinest.pos[15].id, NGCFinest.pos[15].name));
            Near(5.6983, NGCFinest.pos[15].RA, "RA");
            Near(-1.85, NGCFinest.pos[15].Dec, "Dec");
        }

        // Kept out of the constructors: Mono runs globalConsts' initializer when it compiles a
        // method that reads it, which must be after XDG_CONFIG_HOME is set.
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static string SettingsFile()
        {
            // Backslashes in the settings path are turned into '/' so the path works under Mono,
            // and the folder is created so the file can be written.
            string file = globalConsts.MySettingsFile.Replace('\\', '/');
            Directory.CreateDirectory(Path.GetDirectoryName(file));
            return file;
        }

        [Fact]
        public void InitGlobalsLoadsTheDefaultSettingsFile()
        {
            // Overwrites whatever an earlier test left in the settings file.
            File.Copy(Path.Combine(Output, "defaults", "MySettings.config"), SettingsFile(), true);

            globalSettings.InitGlobals();

            Assert.Empty(messages);
            // The time zone, the position and the colours all come from the shipped file, not from
            // built-in values.
            Assert.Equal("Europe/London", globalSettings.UserTZInfo.Id);
            Assert.Equal((52.0, -1.5), (globalSettings.UserLatitude, globalSettings.UserLongitude));
            Assert.Equal(Color.Black.ToArgb(), globalSettings.ColourChartBackground.ToArgb());
            Assert.Equal(Color.Magenta.ToArgb(), globalSettings.ColourChartConstShapes.ToArgb());
            Assert.Equal(Color.FromArgb(255, 224, 192).ToArgb(), globalSettings.ColourAltAzGph3DBorder.ToArgb());
            Assert.True(globalSettings.StartupFirstUse);
        }

        [Fact]
        public void TheShippedSettingsAreThoseResetAllToDefaultValuesWrites()
        {
            string file = SettingsFile();
            // The reset writes its values into the file at SettingsFile's path, which is then read
            // back.
            globalSettings.ResetAllToDefaultValues();

            Assert.Empty(messages);
            MyAppSettings reset = MyAppSettings.Load(file), shipped = MyAppSettings.Load(Path.Combine(Output, "defaults", "MySettings.config"));
            // Fonts are written under the name the platform gives the default font.
            foreach (PropertyInfo p in typeof(MyAppSettings).GetProperties().Where(x => !x.Name.StartsWith("Font")))
                Assert.True(Equals(p.GetValue(reset), p.GetValue(shipped)), p.Name + ": " + p.GetValue(reset) + " / " + p.GetValue(shipped));
        }
    }
}
