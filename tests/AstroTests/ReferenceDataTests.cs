/*
 * Opens each Reference Data window through the main window's menu handler and checks what its
 * grid, graph, pictures and written files show. The constructor snapshots the program's statics
 * and the settings file, points the per-user folder at a fresh temp folder seeded from defaults,
 * and starts a timer that answers pick lists and message boxes while a modal loop blocks the test.
 * Dispose closes the forms and puts everything back. Tests reach private controls and protected
 * On* methods by reflection through Open, Get, Click and HeaderClick. Set pick before clicking a
 * button that opens a pick list, because the timer reads it at that moment.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using astro;
using RalroMex;
using Xunit;
using static RalroMex.ChartObjectsDataSets;

namespace AstroTests
{
    /// <summary>
    /// The Reference Data windows, each opened by its menu handler of the main window on the
    /// shipped DAL/ files, with the per-user files in a fresh folder (the shipped defaults, or data
    /// a test writes). The observer is at 52N 1.5W in UTC. Message boxes are recorded and closed;
    /// a pick list (FrmLOV) is answered by pick.
    /// </summary>
    [Collection("astro statics")]
    public class ReferenceDataTests : IDisposable
    {
        /// <summary>
        /// Reaches private and protected instance members, which the tests need for form fields,
        /// menu handlers and the On* event raisers.
        /// </summary>
        private const BindingFlags Any = BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance;
        /// <summary>
        /// The test assembly's folder; it becomes the current directory so the shipped relative
        /// data paths resolve.
        /// </summary>
        private static readonly string Output = AppDomain.CurrentDomain.BaseDirectory;
        /// <summary>
        /// Kept so Dispose can put the process-wide directory and variable back.
        /// </summary>
        private readonly string oldDirectory = Environment.CurrentDirectory;
        private readonly string oldConfig = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME");
        /// <summary>
        /// Unique for each test instance, so no test sees another's per-user files; Dispose deletes
        /// it.
        /// </summary>
        private readonly string home = Path.Combine(Path.GetTempPath(), "refdata-" + Guid.NewGuid().ToString("N"));
        /// <summary>
        /// Field initializers run before the constructor body, so this snapshot holds the values
        /// from before the constructor changes the loaded flags and the observer.
        /// </summary>
        private readonly SavedStatics saved = new SavedStatics(typeof(ChartObjectsDataSets), typeof(globalSettings), typeof(objectImages), typeof(currentDSOobject));
        /// <summary>
        /// Text of each message box the timer closed, in order; tests assert on its whole content
        /// or its last entry.
        /// </summary>
        private readonly List<string> messages = new List<string>();
        /// <summary>
        /// Every form returned by Open, closed and disposed in Dispose.
        /// </summary>
        private readonly List<Form> opened = new List<Form>();
        /// <summary>
        /// A Windows Forms timer ticks on the UI thread. A modal dialog runs its own message loop,
        /// so the ticks fire while a MessageBox or pick list blocks the test's call.
        /// </summary>
        private readonly Timer boxCloser = new Timer { Interval = 100 };
        /// <summary>The code a pick list opened next is answered with.</summary>
        private string pick;

        /// <summary>The settings file (a download records its date there) and what it held.</summary>
        private readonly string settingsFile;
        /// <summary>
        /// Null when no settings file existed, in which case Dispose deletes the one a download may
        /// have created.
        /// </summary>
        private readonly byte[] settings;

        /// <summary>
        /// Runs before the first instance, so the settings path is formed under a shared temp
        /// folder and not under the user's real configuration.
        /// </summary>
        static ReferenceDataTests()
        {
            // As PreferencesTests: the settings path, fixed on first use, is in a temp folder.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), "astro-prefs-tests"));
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private static string SettingsFile()
        {
            // Backslashes become forward slashes so that GetDirectoryName can split the path on a
            // Unix file system.
            string file = globalConsts.MySettingsFile.Replace('\\', '/');
            // Creates the folder so that a later write of the settings file does not fail.
            Directory.CreateDirectory(Path.GetDirectoryName(file));
            return file;
        }

        public ReferenceDataTests()
        {
            // Must run before the variable is pointed at home, so the settings path is taken from
            // the folder the static constructor set.
            settingsFile = SettingsFile();
            settings = File.Exists(settingsFile) ? File.ReadAllBytes(settingsFile) : null;
            // The tables the forms check codes against come from the shipped files.
            constLoaded = false;
            deepSkyObjectTypeLoaded = false;
            NGC2021TypeLoaded = false;
            // The image index is reloaded too, so picture checks come from the shipped files and
            // not from an earlier test.
            objectImages.imagesLoaded = false;
            globalSettings.UserTZInfo = TimeZoneInfo.Utc;
            globalSettings.UserTZ = TimeSpan.Zero;
            globalSettings.UserLatitude = 52d;
            // Negative longitude is west, so 1.5 becomes 1.5W.
            globalSettings.UserLongitude = -1.5d;
            // Relative paths such as the shipped data folder resolve against the output folder.
            Environment.CurrentDirectory = Output;
            // The per-user files the tests write and read live under home, so the variable points
            // there for the forms to use.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", home);
            Directory.CreateDirectory(UserFolder);
            // The folder is new, so File.Copy, which refuses to overwrite, cannot collide with an
            // existing file.
            foreach (string f in Directory.GetFiles(Path.Combine(Output, "defaults")))
                File.Copy(f, Path.Combine(UserFolder, Path.GetFileName(f)));
            boxCloser.Tick += (s, e) =>
            {
                // Iterates over a copy, because closing a form changes Application.OpenForms
                // during the loop.
                foreach (Form f in Application.OpenForms.Cast<Form>().ToList())
                {
                    // Waits until the pick list's grid has rows, so a list still filling is left
                    // for a later tick.
                    if (f is FrmLOV lov && lov.grdLOV.Rows.Count > 0)
                    {
                        // Picks the row whose first cell equals pick. First throws if no row has
                        // that code.
                        DataGridViewRow row = lov.grdLOV.Rows.Cast<DataGridViewRow>().First(r => Convert.ToString(r.Cells[0].Value) == pick);
                        // Makes that row current before OK is raised, so the list returns that
                        // code.
                        lov.grdLOV.CurrentCell = row.Cells[0];
                        Raise(lov.cmdOk, "OnClick", EventArgs.Empty);
                    }
                    else if (f.GetType().Name.Contains("MessageBox"))
                    {
                        messages.Add(Convert.ToString(f.GetType().GetField("msgbox_text", Any)?.GetValue(f)));
                        // The mnemonic ampersand is stripped before comparing. Pressing Yes lets
                        // confirmations go ahead; a box with no Yes button is just closed.
                        Button yes = f.Controls.OfType<Button>().FirstOrDefault(b => b.Text.Replace("&", "") == "Yes");
                        if (yes != null)
                            yes.PerformClick();
                        else
                            f.Close();
                    }
                }
            };
            // Started before any form opens, so the first dialog is already covered.
            boxCloser.Start();
        }

        public void Dispose()
        {
            // Child forms are closed before the main window and before the statics are restored.
            foreach (Form f in opened)
            {
                f.Close();
                f.Dispose();
            }
            // The main window is the program's default instance; disposing it means the next
            // test's Open gets a new one.
            astro.My.MyProject.Forms.frmMDI.Close();
            astro.My.MyProject.Forms.frmMDI.Dispose();
            boxCloser.Dispose();
            // Puts back the tables, settings and flags as they were before the constructor changed
            // them.
            saved.Dispose();
            // A download records its date in the settings file, so the original bytes are written
            // back.
            if (settings != null)
                File.WriteAllBytes(settingsFile, settings);
            else
                File.Delete(settingsFile);
            Environment.CurrentDirectory = oldDirectory;
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", oldConfig);
            // A file still held open leaves the temp folder behind instead of failing the test.
            try { Directory.Delete(home, true); } catch (IOException) { }
        }

        /// <summary>
        /// The per-user folder the program uses under the config home; the defaults are copied into
        /// it.
        /// </summary>
        private string UserFolder => Path.Combine(home, "AWBStarCharts");

        // ---- the deep sky lists: Messier, Caldwell, NGC/IC ----

        [Fact]
        public void Messier_FindsByPickedConstellationAndType_GraphsEachDate_SortsClearsAndAddsToTheObservationList()
        {
            // Opens the window and reads its private graph field, so the title and plotted points
            // can be checked.
            var frm = Open<frmMessier>("MenuItemMessierObjects_Click");
            var grid = frm.GrdMessier2;
            var graph = Get<ObneFen.AltAzGraph>(frm, "_drawAltAzGraph");
            // The full shipped list is shown on opening.
            Assert.Equal(110, grid.Rows.Count);
            // M41's RA seconds are 59.9 in the data: cut, not rounded up to 60.
            Assert.Equal("06:45:59", grid.Rows.Cast<DataGridViewRow>().Single(r => r.Cells["nbr"].Value.ToString() == "41").Cells["raStr"].Value);
            // The first row is graphed on opening.
            Assert.StartsWith("Altitude & Azimuth for M1 on", graph.Title);

            // Each pick is set just before its button, because the timer answers the next list
            // with whatever pick holds then.
            pick = "LYR";
            Click(frm.b_const_lov);
            pick = "PN";
            Click(frm.b_type_lov);
            // The picked codes land in the find fields that CmdFind reads.
            Assert.Equal(("LYR", "PN"), (frm.f_find_const.Text, frm.f_find_type.Text));
            Click(frm.CmdFind);
            // Single fails unless exactly one row is left.
            Assert.Equal("57", Single(grid, "nbr"));
            Assert.Equal("Planetary nebula in Lyra", frm.txtNotes.Text);
            Assert.NotNull(frm.f_picture_std.Image);
            // Culminating at 52N, Dec +33: 71 degrees.
            Assert.InRange(MaxAltitude(graph), 69f, 72f);

            // A day on redraws the graph for the new date.
            DateTime next = frm.dtpDateLocal.Value.AddDays(1);
            // The expected title's date is taken before the click, because the click moves the
            // date picker.
            Click(frm.btnDayPlusOne);
            Assert.Equal("Altitude & Azimuth for M57 on " + next.ToLongDateString(), graph.Title);

            // A code that is not in the constellation table is refused and the list is kept.
            frm.f_find_type.Text = "";
            frm.f_find_const.Text = "XYZ";
            Click(frm.CmdFind);
            Assert.Equal(new[] { "Invalid Constellation Code" }, messages);
            // The refused find leaves the single M57 row from the previous find.
            Assert.Equal(1, grid.Rows.Count);

            // Clearing the filters brings back all 110 rows.
            Click(frm.b_clear);
            Assert.Equal(110, grid.Rows.Count);
            // One header click sorts ascending, so the lowest magnitude, M45, comes first.
            HeaderClick(grid, "magV");
            Assert.Equal("45", grid.Rows[0].Cells["nbr"].Value.ToString());
            // The add reads the current row, so the first row is made current.
            grid.CurrentCell = grid.Rows[0].Cells["nbr"];
            Click(frm.CmdAddToObsList);
            Assert.Equal("M45 added to the observation list", messages.Last());
            // The observation list entry is written to MyObjects.xml in the per-user folder.
            Assert.Contains("<name>M 45 Pleiades</name>", File.ReadAllText(Path.Combine(UserFolder, "MyObjects.xml")));
        }

        [Fact]
        public void Caldwell_FindsByPickedConstellationAndType_GraphsEachDate_SortsAndAddsToTheObservationList()
        {
            // Opens the Caldwell window and reads its private graph field for the title checks.
            var frm = Open<frmCaldwell>("MenuItemCaldwellObjects_Click");
            var grid = frm.GrdCaldwell2;
            var graph = Get<ObneFen.AltAzGraph>(frm, "_drawAltAzGraph");
            Assert.Equal(33, grid.Rows.Count);
            Assert.StartsWith("Altitude & Azimuth for C1 on", graph.Title);

            pick = "CAS";
            Click(frm.b_const_lov);
            pick = "OC";
            Click(frm.b_type_lov);
            Click(frm.CmdFind);
            Assert.Equal("13", Single(grid, "nbr"));
            // A header sort keeps the filter that the fields show.
            HeaderClick(grid, "name");
            Assert.Equal("13", Single(grid, "nbr"));
            // The date one day back is computed before the click moves the picker.
            DateTime before = frm.dtpDateLocal.Value.AddDays(-1);
            Click(frm.btnDayMinusOne);
            Assert.Equal("Altitude & Azimuth for C13 on " + before.ToLongDateString(), graph.Title);

            Click(frm.b_clear);
            // Two clicks sort by name descending, which puts the Wishing Well Cluster first.
            HeaderClick(grid, "name");
            HeaderClick(grid, "name");
            Assert.Equal("Wishing Well Cluster", grid.Rows[0].Cells["name"].Value);
            grid.CurrentCell = grid.Rows[0].Cells["nbr"];
            Click(frm.CmdAddToObsList);
            // Exactly one message, the add's confirmation, came up during the whole test.
            Assert.Equal(new[] { "C91 added to the observation list" }, messages);
        }

        [Fact]
        public void NGC_ListsAllOrBest_ByTheNGCOrICChoice_WithTheICImageAndName()
        {
            var frm = Open<frmNgc>("MenuItemNGCICObjects_Click");
            var grid = frm.GrdNGC;
            Assert.Equal(77, grid.Rows.Count);

            // Choosing IC and finding leaves only the IC rows.
            frm.cbNGCorIC.Text = "IC";
            Click(frm.b_find);
            Assert.Equal(6, grid.Rows.Count);
            Assert.All(grid.Rows.Cast<DataGridViewRow>(), r => Assert.StartsWith("IC ", r.Cells["nbrWithICorNGC"].Value.ToString()));
            // Setting CurrentCell shows the picture for that row, which is checked next.
            grid.CurrentCell = grid.Rows[0].Cells["nbrWithICorNGC"];
            Assert.Equal("IC 434", grid.CurrentRow.Cells["nbrWithICorNGC"].Value);
            // IC 434 has a picture of its own (64 by 64); no NGC 434 picture stands in for it.
            Assert.Equal(new System.Drawing.Size(64, 64), frm.f_picture.Image.Size);
            Click(frm.CmdAddToObsList);
            Assert.Contains("<name>IC 434</name>", File.ReadAllText(Path.Combine(UserFolder, "MyObjects.xml")));

            // The best list with Both chosen shows 14 rows and carries a MsrNbr column.
            frm.rbBestNGC.Checked = true;
            frm.cbNGCorIC.Text = "Both";
            Click(frm.b_find);
            Assert.Equal(14, grid.Rows.Count);
            Assert.True(grid.Columns.Contains("MsrNbr"));
            HeaderClick(grid, "magV");
            Assert.Equal("NGC 3372", grid.Rows[0].Cells["nbrWithICorNGC"].Value);
            // The add's confirmation from earlier is the only message in the test.
            Assert.Single(messages);
        }

        // ---- pictures and comets ----

        [Fact]
        public void ObjectImages_ShowsEachCataloguesPicturesBySets_AndSaysWhenANumberHasNone()
        {
            // Each set shows 15 pictures, so the next set starts at M16 and the previous set
            // returns to M1.
            var frm = Open<frmObjectImages>("MenuItemDeepSkyObjectImages_Click");
            Assert.Equal("M1", frm.txtImgLabel1.Text);
            Assert.Equal("M15", frm.txtImgLabel15.Text);
            Click(frm.btnNextSet);
            Assert.Equal("M16", frm.txtImgLabel1.Text);
            Click(frm.btnPreviousSet);
            Assert.Equal("M1", frm.txtImgLabel1.Text);

            // The IC set has three pictures, so the fourth slot keeps an empty label and no image.
            frm.rbShowIC.Checked = true;
            Click(frm.btnShowImages);
            Assert.Equal(new[] { "IC434", "IC2602", "IC2944", "" }, new[] { frm.txtImgLabel1.Text, frm.txtImgLabel2.Text, frm.txtImgLabel3.Text, frm.txtImgLabel4.Text });
            Assert.NotNull(frm.Img3.Image);
            Assert.Null(frm.Img4.Image);

            frm.rbShowCaldwell.Checked = true;
            // A Caldwell number with no pictures gives a message and leaves the IC set on show.
            frm.txtQryObjectNbr.Text = "2";
            Click(frm.btnShowImages);
            Assert.Equal(new[] { "No records found for Caldwell 2" }, messages);
            Assert.Equal("IC434", frm.txtImgLabel1.Text);
        }

        /// <summary>A comet line in the MPC layout, with the record number and display flag in front when pRec is given.</summary>
        private static string CometLine(string pDesig, string pName, int pRec = 0) =>
            (pRec > 0 ? pRec.ToString("000000000") + "Y" : "") +
            (pDesig.PadRight(14) + "2020 07  3.6789  0.294651  0.999178   37.2787   61.0104  128.9375  20200707  12.1  4.0  " + pName).PadRight(167);

        [Fact]
        public void Comets_ListSearchPositionDisplayFlagsObservationListAndDownloadFromTheAddress()
        {
            // The comet file in the per-user folder, written with record numbers 1 and 2 and
            // display flag Y.
            string file = Path.Combine(UserFolder, "CometEls.txt");
            File.WriteAllLines(file, new[] { CometLine("    CK20F030", "C/2020 F3 (NEOWISE)", 1), CometLine("0002P", "2P/Encke", 2) });
            // The download source sits in home, outside the per-user folder; a file URI makes the
            // download read it from disk.
            string fetched = Path.Combine(home, "CometEls.txt");
            globalSettings.CometDataURL = new Uri(fetched).AbsoluteUri;
            var frm = Open<frmComets>("MenuItemComets_Click");
            var grid = frm.dgvCometData;
            Assert.Equal("2 found out of 2", frm.txtCometTotal.Text);

            frm.txtCometSearch.Text = "NEOWISE";
            Click(frm.btnCometSearch);
            Assert.Equal("C/2020 F3 (NEOWISE)", Single(grid, "DesignationAndName"));
            // On 20 July 2020 the comet stood 0.7 AU away, at RA 9.4h, Dec +48.
            frm.dtpDateLocal.Value = new DateTime(2020, 7, 20);
            Assert.Equal("0.705554", frm.txtDistance.Text);
            Assert.Equal("09 25 06", frm.txtRA.Text);
            Click(frm.btnDayPlusOne);
            // A day on recomputes the position, so the distance changes.
            Assert.NotEqual("0.705554", frm.txtDistance.Text);

            // The display flag sits at index 9, just after the nine-digit record number, and both
            // buttons rewrite it in every line of the file.
            Click(frm.btnDisplayNone);
            Assert.All(File.ReadAllLines(file), l => Assert.Equal('N', l[9]));
            Click(frm.btnDisplayAll);
            Assert.All(File.ReadAllLines(file), l => Assert.Equal('Y', l[9]));
            Click(frm.btnAddToObsList);
            Assert.Contains("<name>Comet C/2020 F3 (NEOWISE)</name>", File.ReadAllText(Path.Combine(UserFolder, "MyObjects.xml")));

            // A new comet file, fetched from the address the settings give, gains the record numbers and flags.
            File.WriteAllLines(fetched, new[] { CometLine("    CK20F030", "C/2020 F3 (NEOWISE)"), CometLine("0002P", "2P/Encke"), CometLine("0012P", "12P/Pons-Brooks") });
            Assert.Equal(globalSettings.CometDataURL, frm.txtCometDataURL.Text);
            Click(frm.btnDownloadCometData);
            // The downloaded lines come without numbers or flags; the third gets record number 3
            // and flag Y.
            Assert.StartsWith("000000003Y0012P", File.ReadAllLines(file)[2]);
            Assert.Equal("3 found out of 3", frm.txtCometTotal.Text);
            // The last download text changes from Never after the download.
            Assert.NotEqual("Never", frm.txtCometDataLastDownload.Text);
            Assert.Equal("Download complete", messages.Last());
        }

        [Fact]
        public void Comets_AFileWithALineThatFailsValidationIsNeitherListedNorTakenInPlaceOfTheGoodOne()
        {
            string file = Path.Combine(UserFolder, "CometEls.txt");
            // Puts a letter into a numeric field, so the line fails the format check.
            string bad = CometLine("0002P", "2P/Encke", 2).Replace("0.294651", "0.29x651");
            File.WriteAllLines(file, new[] { CometLine("0001P", "1P/Halley", 1), bad });
            string fetched = Path.Combine(home, "CometEls.txt");
            globalSettings.CometDataURL = new Uri(fetched).AbsoluteUri;
            var frm = Open<frmComets>("MenuItemComets_Click");
            // One bad line causes the whole file to be refused: no rows and a single message.
            Assert.Equal(0, frm.dgvCometData.Rows.Count);
            Assert.Contains("does not match expected IAU MPC format", messages.Single());

            string good = CometLine("0001P", "1P/Halley", 1);
            File.WriteAllLines(file, new[] { good });
            // The search is run once the file on disk holds only the good line.
            Click(frm.btnCometSearch);
            // The download source gets the bad line without its ten-character prefix, as a fetched
            // file comes.
            File.WriteAllLines(fetched, new[] { bad.Substring(10) });
            Click(frm.btnDownloadCometData);
            // The warning is the second-to-last message, so another message follows it.
            Assert.Contains("Any previous file will be retained", messages[messages.Count - 2]);
            // The refused download leaves the earlier file as it was, and the grid keeps its one
            // row.
            Assert.Equal(new[] { good }, File.ReadAllLines(file));
            Assert.Equal(1, frm.dgvCometData.Rows.Count);
        }

        // ---- the plain lists ----

        public static IEnumerable<object[]> Lists() => new[]
        {
            new object[] { "MenuItemConstellations_Click", typeof(frmConstellations), "grdDataGrid2", 88, "area_sq_degrees", 1, "ConstCode", "CRU" },
            new object[] { "MenuItemBrightestStars_Click", typeof(frmBrightestStars), "grdDataGrid2", 28, "raStr", 1, "name", "Achernar" },
            new object[] { "MenuItemAllChartStars_Click", typeof(frmPPMStars), "grdDataGrid2", 684, null, 0, null, null },
            // Period sorts as a number: 2335 days first, downwards.
            new object[] { "variableStarsBestToolStripMenuItem_Click", typeof(frmVariableStarsBest), "grdDGV", 18, "period", 2, "designation", "alf Ori" },
            new object[] { "doubleStarsBestOfToolStripMenuItem_Click", typeof(frmDoubleStarsBest), "grdDGV", 16, "mag1", 1, "letter", "bet Ori" },
            new object[] { "MenuItemG2VStars_Click", typeof(frmG2Stars), "grdDGV", 15, "magV", 1, "hip", "71683" },
            new object[] { "MenuItemQuasars_Click", typeof(frmQuasars), "grdDataGrid2", 9, "dist", 1, "name", "Markarian 421" },
        };

        /// <summary>
        /// Each case gives the menu handler, the form type, the grid's member name, the row count,
        /// the header to click and how often, and the cell expected in the first row. A null read
        /// column checks the count only.
        /// </summary>
        [Theory]
        [MemberData(nameof(Lists))]
        public void EachListShowsItsShippedRowsAndSortsByAColumnHeader(string handler, Type form, string gridName, int rows, string sortColumn, int clicks, string readColumn, string first)
        {
            // Open is generic, so it is built for the case's form type with MakeGenericMethod.
            Form frm = (Form)typeof(ReferenceDataTests).GetMethod(nameof(Open), Any).MakeGenericMethod(form).Invoke(this, new object[] { handler });
            var grid = Get<DataGridView>(frm, gridName);
            Assert.Equal(rows, grid.Rows.Count);
            for (int i = 0; i < clicks; i++)
                HeaderClick(grid, sortColumn);
            if (readColumn != null)
                Assert.Equal(first, grid.Rows[0].Cells[readColumn].Value.ToString());
            // No list may raise a message box while loading or sorting.
            Assert.Empty(messages);
        }

        [Fact]
        public void ObjectsByConstellation_ListsThePickedCataloguesObjects_ICObjectsUnderIC()
        {
            var frm = Open<frmConstObjectsList>("MenuItemObjectsByConstellation_Click");
            // Selects the constellation by its item text and not by a fixed index.
            frm.cbConstList2.SelectedIndex = frm.cbConstList2.Items.IndexOf("ORI - Orion");
            frm.chkShowBrightStars2.Checked = true;
            frm.chkShowObjectMessier2.Checked = true;
            frm.chkShowObjectCaldwell2.Checked = false;
            frm.chkShowObjectNGC2.Checked = true;
            Click(frm.btnFind);
            // Each row becomes "source nbr" so that objects from different catalogues can be told
            // apart.
            var rows = frm.dgvObjects.Rows.Cast<DataGridViewRow>().Select(r => r.Cells["source"].Value + " " + r.Cells["nbr"].Value).ToList();
            Assert.Contains("Bright Star Rigel bet Ori", rows);
            Assert.Contains("Messier 42", rows);
            Assert.Contains("IC 434", rows);
            Assert.Contains("NGC 1976", rows);
            // Unchecked Caldwell adds no rows, and IC 434 is not also listed as NGC 434.
            Assert.DoesNotContain(rows, r => r.StartsWith("Caldwell") || r == "NGC 434");

            frm.chkShowBrightStars2.Checked = false;
            frm.chkShowObjectMessier2.Checked = false;
            frm.chkShowObjectNGC2.Checked = false;
            Click(frm.btnFind);
            // With every catalogue unchecked, the find gives an empty grid and no message.
            Assert.Equal(0, frm.dgvObjects.Rows.Count);
            Assert.Empty(messages);
        }

        // ---- helpers ----

        /// <summary>
        /// Runs the main window's menu handler and returns the window it opened. The main window is
        /// shown (an MDI child shows only in a shown parent) without its Load, which would read the
        /// user's settings.
        /// </summary>
        private T Open<T>(string pHandler) where T : Form
        {
            // The program's default main window, shared by every Open in the test.
            frmMDI mdi = astro.My.MyProject.Forms.frmMDI;
            if (!mdi.Visible)
            {
                // A delegate made from the same target and method name equals the one attached, so
                // -= removes the Load handler before the first Show.
                mdi.Load -= (EventHandler)Delegate.CreateDelegate(typeof(EventHandler), mdi, "frmMDI_Load");
                mdi.Show();
            }
            // Handlers are called directly with a null sender, as a menu click would call them.
            typeof(frmMDI).GetMethod(pHandler, Any).Invoke(mdi, new object[] { null, EventArgs.Empty });
            // Takes the newest child of that type, in case an earlier Open left another.
            T frm = mdi.MdiChildren.OfType<T>().Last();
            opened.Add(frm);
            return frm;
        }

        private static T Get<T>(object pObj, string pName)
        {
            // Tries a property first, then a field. A name that is neither gives a
            // NullReferenceException.
            var p = pObj.GetType().GetProperty(pName, Any);
            return (T)(p != null ? p.GetValue(pObj) : pObj.GetType().GetField(pName, Any).GetValue(pObj));
        }

        /// <summary>
        /// Invokes the protected On* method that takes exactly the argument's type. This raises the
        /// event on a control that is not shown or focused.
        /// </summary>
        private static void Raise(Control pControl, string pOnEvent, EventArgs pArgs) =>
            pControl.GetType().GetMethod(pOnEvent, Any, null, new[] { pArgs.GetType() }, null).Invoke(pControl, new object[] { pArgs });

        private static void Click(Control pButton) => Raise(pButton, "OnClick", EventArgs.Empty);

        /// <summary>
        /// A row index of -1 marks a header cell. Raising the header click runs the grid's sorting
        /// and the form's handlers.
        /// </summary>
        private static void HeaderClick(DataGridView pGrid, string pColumn) =>
            Raise(pGrid, "OnColumnHeaderMouseClick", new DataGridViewCellMouseEventArgs(pGrid.Columns[pColumn].Index, -1, 0, 0, new MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)));

        /// <summary>
        /// Fails unless the grid has exactly one row, and returns that row's cell as text.
        /// </summary>
        private static string Single(DataGridView pGrid, string pColumn) =>
            Assert.Single(pGrid.Rows.Cast<DataGridViewRow>()).Cells[pColumn].Value.ToString();

        private static float MaxAltitude(ObneFen.AltAzGraph pGraph)
        {
            // The plotted points form a two-dimensional array whose column 1 holds the altitude.
            // Bounds are read, not assumed to start at 0.
            var points = pGraph.PlotXYPoints;
            float max = float.MinValue;
            for (int i = points.GetLowerBound(0); i <= points.GetUpperBound(0); i++)
                max = Math.Max(max, Convert.ToSingle(points.GetValue(i, 1)));
            // Returns float.MinValue when the graph has no points.
            return max;
        }
    }
}
