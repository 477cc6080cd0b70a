/*
 * Drives the program's shared static tables and forms directly. The constructor seeds a one-entry
 * constellation table so that description building and code validation can resolve "AND" to
 * Andromeda. Each description test then fills the one catalogue slot it needs before calling
 * currentDSOobject.setValues. The comet test points XDG_CONFIG_HOME at a throwaway folder so the
 * comet file path lands there, writes two records, loads them into the grid through reflection and
 * saves them back. Sharing the "astro statics" collection keeps these tests from running in
 * parallel with others that touch the same statics.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using astro;
using RalroMex;
using Xunit;
using static RalroMex.ChartObjectsDataSets;

namespace AstroTests
{
    /// <summary>
    /// The program-wide joins: catalogue types through currentDSOobject, the constellation check,
    /// the embedded resources and the comet grid's save.
    /// </summary>
    [Collection("astro statics")]
    public class AstroProjectTests
    {
        /// <summary>
        /// xUnit makes a new instance for each test, so this seeding runs again before every test
        /// and undoes what an earlier test left in slot 1.
        /// </summary>
        public AstroProjectTests()
        {
            // validateConstCode reads the loaded constellation table; loaded here, not from DAL/.
            constellations[1].code = "AND";
            constellations[1].Name = "Andromeda";
            // The entry sits at index 1 and the count is 1, the one-based layout the catalogue
            // arrays below also use (messier[1], pos[1]); slot 0 is left as it is.
            totalConst = 1;
            constLoaded = true;
        }

        [Fact]
        public void SetValuesDescribesAMessierObjectUnderItsCatalogueType()
        {
            messier[1] = new TypeMessierCaldwell { no = 31, name = "Andromeda Galaxy", chartObjectType = "GAL", size = "178x63", Mag = 3, constCode = "AND", RA = 0.7, Dec = 41.3 };

            // Index 1 selects the messier[1] record filled above; setValues returns the chart
            // object and also leaves the catalogue type in currentDSOobject's static state, which
            // the next asserts check.
            AllChartObjects obj = currentDSOobject.setValues(CatalogueType.Messier, 1, 10, 20);

            Assert.Equal(CatalogueType.Messier, obj.type);
            Assert.Equal(CatalogueType.Messier, currentDSOobject.chartCatalogueType);
            // Worked example: chartObjectType GAL becomes "Galaxy", no 31 becomes "M 31",
            // constCode AND is looked up to "Andromeda", and size "178x63" is split at the x into
            // "178' x 63'".
            Assert.Equal("Galaxy: M 31. Andromeda Galaxy. In Andromeda. Mag 3. Size 178' x 63'. ", obj.oneLineDescription);
        }

        [Fact]
        public void SetValuesNamesAnNGC2021ObjectNGCOrICByItsFlag()
        {
            // Status 1 on the record below matches code "1" here, and the full description is
            // expected to start with its "Galaxy".
            NGC2021Types = new[] { new NGC2021Type { code = "1", Description = "Galaxy" } };
            // Length 2 leaves slot 0 unused and slot 1 as the only object.
            NGC2021.pos = new AllNGC2021Positions[2];
            NGC2021.pos[1] = new AllNGC2021Positions { NGCorIC = "I", no = "342", chartObjectType = "GAL", Status = 1, Type = "SABc", ConstCode = "AND", VMAG = 8.4, Xsize = 21.4, Ysize = 20.9 };

            AllChartObjects obj = currentDSOobject.setValues(CatalogueType.NGC2021, 1, 0, 0);

            Assert.Equal(CatalogueType.NGC2021, obj.type);
            // NGCorIC "I" with no "342" gives the "IC 342" designation; Xsize and Ysize are shown
            // in arcminutes.
            Assert.StartsWith("Galaxy: IC 342. In Andromeda. Mag 8.4. Size 21.4' x 20.9'.", obj.oneLineDescription);
            Assert.StartsWith("Galaxy, type SABc", currentDSOobject.fullDescription);
        }

        [Fact]
        public void ConstellationCodesAreCheckedWithoutRegardToCase()
        {
            // validateConstCode writes the constellation name back through the ref parameter.
            string name = "";
            // Lowercase "and" matches the stored code "AND".
            Assert.True(validateCodes.validateConstCode("and", ref name));
            Assert.Equal("Andromeda", name);
            Assert.False(validateCodes.validateConstCode("XYZ", ref name));
            // After a failed lookup the name is "", not the "Andromeda" left by the previous call,
            // so a miss clears it.
            Assert.Equal("", name);
        }

        [Fact]
        public void TheSortIconAndNoImagePictureLoadFromTheResources()
        {
            Assert.NotNull(astro.My.Resources.Resources.columnSort);
            Assert.NotNull(astro.My.Resources.Resources.NoImageAvailable);
        }

        [Fact]
        public void TheMainWindowLoadsItsIconsAndToolbarImageList()
        {
            using var frm = new frmMDI();
            Assert.NotNull(frm.Icon);
            // The toolbar image list must hold exactly 11 images once the form is constructed.
            Assert.Equal(11, frm.imlToolbarIcons.Images.Count);
        }

        [Fact]
        public void SavingTheCometGridWritesTheDisplayTicksToTheCometFile()
        {
            // A Guid-named folder keeps runs from sharing comet files.
            string home = Path.Combine(Path.GetTempPath(), "astroproj-" + Guid.NewGuid().ToString("N"));
            string oldConfig = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME");
            // Set before frmComets and DataAccessLayer are created, so the comet file path they
            // compute falls under this folder.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", home);
            try
            {
                // The folder must exist before the comet file is written into it.
                Directory.CreateDirectory(Path.Combine(home, "AWBStarCharts"));
                // Two records in the MPC layout with the record number and display flag in front.
                string Line(int n, string flag, string desig) => (n.ToString("000000000") + flag + desig.PadRight(14) + "2024 01 15.0000  1.000000  0.500000  10.0000  20.0000  30.0000  20240101  10.0  4.0  " + desig).PadRight(175);
                using var frm = new frmComets();
                string file = new DataAccessLayer().cometFilename;
                // Worked example: Line(1, "Y", "0001P") starts "000000001Y0001P", a nine-digit
                // record number, the display flag and the designation padded to 14, and the whole
                // record is padded to 175 characters.
                File.WriteAllLines(file, new[] { Line(1, "Y", "0001P"), Line(2, "N", "0002P") });
                // The row handler computes positions for the selected comet; not under test here.
                var rowEnter = typeof(frmComets).GetMethod("dgvCometData_RowEnter", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance);
                // An equal delegate on the same form and method is built so that -= removes the
                // form's own handler before the grid fills.
                frm.dgvCometData.RowEnter -= (DataGridViewCellEventHandler)Delegate.CreateDelegate(typeof(DataGridViewCellEventHandler), frm, rowEnter);
                // The form is never shown, so it is given a BindingContext for the grid to bind
                // its data.
                frm.BindingContext = new BindingContext();
                typeof(frmComets).GetMethod("DisplayCometDataInGrid", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(frm, new object[] { file, "" });
                // One grid row per record written.
                Assert.Equal(2, frm.dgvCometData.Rows.Count);

                // Both flags are inverted from what the file holds (Y becomes false, N becomes
                // true), so the save must write each row's new value.
                frm.dgvCometData.Rows[0].Cells["DisplayOnCharts"].Value = false;
                frm.dgvCometData.Rows[1].Cells["DisplayOnCharts"].Value = true;
                // The save opens a message box, which would block this call; CloseMessageBoxes
                // closes it.
                CloseMessageBoxes(() => typeof(frmComets).GetMethod("btnSaveChanges_Click", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(frm, new object[] { null, EventArgs.Empty }));

                string[] lines = File.ReadAllLines(file);
                // The flag character after the nine-digit number is rewritten in place: row 1 from
                // Y to N, row 2 from N to Y.
                Assert.StartsWith("000000001N0001P", lines[0]);
                Assert.StartsWith("000000002Y0002P", lines[1]);
            }
            finally
            {
                // Restored even when an assert fails, so later tests see the old settings folder.
                Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", oldConfig);
                // Cleanup ignores an IOException so it cannot hide a test failure.
                try { Directory.Delete(home, true); } catch (IOException) { }
            }
        }

        /// <summary>Runs pAction and closes any message box it opens.</summary>
        private static void CloseMessageBoxes(Action pAction)
        {
            // A Windows Forms timer ticks through the message loop, which a modal box pumps while
            // pAction waits on it, so the tick can close the box and let pAction return; the using
            // stops the timer afterwards.
            using var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                // ToList takes a snapshot first, since closing a form changes
                // Application.OpenForms during the loop.
                foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f.Modal).ToList())
                    f.Close();
            };
            timer.Start();
            pAction();
        }
    }
}
