/*
 * Drives the program's list-maintenance and presence forms through the main window's own menu
 * handlers, checking both what each form shows and what reaches the per-user XML files. Each test
 * writes its starting files into a fresh temp folder and points XDG_CONFIG_HOME at it. While a
 * form runs a modal loop, two WinForms timers act on its behalf: one records each message box's
 * text and presses the button named by answer, and the other hands the newest modal dialog to the
 * next queued action. Because of this, a test queues its dialog answers before it calls the
 * handler that opens the dialog. Small helpers build XML rows from name/value pairs and read a
 * column back from a file or a grid.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Xml.Linq;
using astro;
using RalroMex;
using Xunit;
using static RalroMex.ChartObjectsDataSets;

namespace AstroTests
{
    /// <summary>
    /// Reference Data > Meteor Showers, Maintain NGC Best Objects List and Maintain My Observation
    /// List, and Observation Utilities > Sun and Moon Presence and Planetary Presence, each opened
    /// by the main window's menu handler. Each test makes the per-user files in a folder of its
    /// own; the dialogs a form opens are answered in turn and each message box is recorded and
    /// answered, so none blocks. The program's tables and settings are restored afterwards.
    /// </summary>
    [Collection("astro statics")]
    public class ObservationUtilitiesTests : IDisposable
    {
        /// <summary>
        /// The folder the test assembly runs from. The constructor makes it the working folder so
        /// that relative DAL/ paths resolve.
        /// </summary>
        private static readonly string Output = AppDomain.CurrentDomain.BaseDirectory;
        /// <summary>
        /// The "N" format gives 32 hex digits with no hyphens. xUnit builds a new instance for each
        /// test, so each test gets its own folder.
        /// </summary>
        private readonly string home = Path.Combine(Path.GetTempPath(), "astro-obsutil-" + Guid.NewGuid().ToString("N"));
        /// <summary>
        /// Read in a field initializer, which runs before the constructor body changes the
        /// variable. Dispose writes it back, and writing back null removes the variable.
        /// </summary>
        private readonly string oldConfig = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME");
        private readonly string oldDirectory = Environment.CurrentDirectory;
        /// <summary>
        /// Field initializers run before the constructor body, so the snapshot is taken before the
        /// loaded flags and settings below are changed.
        /// </summary>
        private readonly SavedStatics saved = new SavedStatics(typeof(ChartObjectsDataSets), typeof(globalSettings));
        /// <summary>
        /// Message texts in the order they were shown. Several tests compare the whole list with
        /// Assert.Equal, so the order in which validation messages appear matters.
        /// </summary>
        private readonly List<string> messages = new List<string>();
        /// <summary>
        /// One action per expected dialog, applied strictly in order. An action left over after one
        /// test step would be applied to the next dialog that opens.
        /// </summary>
        private readonly Queue<Action<Form>> dialogs = new Queue<Action<Form>>();
        // Two timers: a dialog's OK may open a message box, which the other one answers meanwhile.
        private readonly Timer boxTimer = new Timer { Interval = 100 };
        /// <summary>
        /// These timers tick only while a message loop runs. A form's own ShowDialog provides that
        /// loop, so the handlers run inside the call the test made.
        /// </summary>
        private readonly Timer dialogTimer = new Timer { Interval = 150 };
        /// <summary>The button pressed on a Yes/No box.</summary>
        private string answer = "Yes";

        /// <summary>
        /// The constructor sets the working folder, clears loaded flags, pins the site and zone,
        /// and points XDG_CONFIG_HOME at home, all before any form opens.
        /// </summary>
        public ObservationUtilitiesTests()
        {
            // The constellation and object type checks read the shipped DAL/ beside the tests.
            Environment.CurrentDirectory = Output;
            // Cleared so the program treats these reference tables as not yet read, rather than
            // keeping whatever an earlier test in the collection left loaded.
            constLoaded = false;
            deepSkyObjectTypeLoaded = false;
            // The per-user lists are read from this test's own files.
            NGCFinest.NGCFinestLoaded = false;
            ObsListLoaded = false;
            meteorShowersLoaded = false;
            // UTC with a zero offset, at 51.5 N and 0.1 W, fixes the clock times that the Sun,
            // Moon and planet assertions read, such as a June sunrise at 03:4x. The zone is set
            // both as a TimeZoneInfo and as a TimeSpan.
            globalSettings.UserTZInfo = TimeZoneInfo.Utc;
            globalSettings.UserTZ = TimeSpan.Zero;
            globalSettings.UserLatitude = 51.5;
            globalSettings.UserLongitude = -0.1;
            // From here the per-user folder is home/AWBStarCharts, which UserFile names. Tests
            // write their XML there before opening a form.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", home);
            // An empty name makes Path.Combine return the folder itself, so this creates
            // home/AWBStarCharts.
            Directory.CreateDirectory(UserFile(""));
            // Mono's file dialog opens in the folder its history (~/.mono/mwf_config) remembers, and
            // in a virtual "Desktop" that takes no typed path when that folder is gone.
            typeof(Form).Assembly.GetType("System.Windows.Forms.MWFConfig").GetMethod("SetValue").Invoke(null, new object[] { "FileDialog", "LastFolder", home });

            // Each tick handles every open message box, so two boxes shown back to back are both
            // recorded.
            boxTimer.Tick += (s, e) =>
            {
                // ToList copies the set first, because clicking a button closes the box and
                // changes OpenForms during the loop.
                foreach (Form box in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name == "MessageBoxForm").ToList())
                {
                    // msgbox_text is the private field in which Mono's MessageBoxForm keeps the
                    // message, as opposed to its title.
                    messages.Add((string)box.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(box));
                    // A box with no button captioned like answer, such as an OK-only box when
                    // answer is "Yes", is closed instead.
                    Button button = box.Controls.OfType<Button>().FirstOrDefault(b => b.Text == answer);
                    if (button != null) button.PerformClick(); else box.Close();
                }
            };
            dialogTimer.Tick += (s, e) =>
            {
                // LastOrDefault picks the most recently opened modal form, so a dialog opened over
                // another dialog is answered first.
                Form dialog = Application.OpenForms.Cast<Form>().LastOrDefault(f => f.Modal && f.GetType().Name != "MessageBoxForm");
                // A dialog stays open until an action is queued for it. A tick with nothing queued
                // leaves it untouched.
                if (dialog != null && dialogs.Count > 0)
                    dialogs.Dequeue()(dialog);
            };
            boxTimer.Start();
            dialogTimer.Start();
        }

        public void Dispose()
        {
            // Only the five form types these tests open are disposed. ToList copies the set first,
            // because disposing a form removes it from OpenForms.
            foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f is frmMeteorShowers || f is frmNGCBestMaintain || f is frmObservationList
                                                                           || f is FrmSunMoonPresence || f is FrmPlanetaryPresence).ToList())
                f.Dispose();
            // Dropping the My.Forms instance means the next test's OpenFromMenu gets a new main
            // window.
            astro.My.MyProject.Forms.frmMDI = null;
            boxTimer.Dispose();
            dialogTimer.Dispose();
            saved.Dispose();
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", oldConfig);
            Environment.CurrentDirectory = oldDirectory;
            // The recursive delete is best effort: an IOException, for example from a file still
            // held open, leaves the folder behind without failing the test.
            try { Directory.Delete(home, true); } catch (IOException) { }
        }

        private string UserFile(string name) => Path.Combine(home, "AWBStarCharts", name);

        /// <summary>
        /// Runs the main window's menu handler and returns the form it shows. The main window is
        /// shown first, as the program shows it, without its start-up work (settings, first-use
        /// message); an MDI child shows only in a shown parent.
        /// </summary>
        private static T OpenFromMenu<T>(string handler) where T : Form
        {
            // Reading the My.Forms property creates the main window when no instance exists yet.
            frmMDI mdi = astro.My.MyProject.Forms.frmMDI;
            if (!mdi.Visible)
            {
                // Delegate equality compares target and method, so this new delegate removes the
                // Load handler already attached. Show then raises Load without the start-up work.
                mdi.Load -= (EventHandler)Delegate.CreateDelegate(typeof(EventHandler), mdi, typeof(frmMDI).GetMethod("frmMDI_Load", BindingFlags.Instance | BindingFlags.NonPublic));
                mdi.Show();
            }
            // With no arguments given, Call passes (null, EventArgs.Empty) to the two-parameter
            // handler.
            Call(mdi, handler);
            // Single throws if no form of type T is open, or more than one is. A test that reopens
            // a form must therefore close the first one beforehand.
            Application.DoEvents();
            return Application.OpenForms.OfType<T>().Single();
        }

        private static object Call(object target, string method, params object[] args)
        {
            MethodInfo m = target.GetType().GetMethod(method, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public);
            // Example: Call(frm, "btnSave_Click") invokes with {null, EventArgs.Empty}, while
            // Call(frm, "isRaHrsGood", ra) invokes with {ra}. GetMethod throws if the name is
            // overloaded.
            return m.Invoke(target, args.Length == 0 && m.GetParameters().Length == 2 ? new object[] { null, EventArgs.Empty } : args);
        }

        /// <summary>
        /// Only NonPublic instance fields are searched, so a public field of the same name would
        /// not be found.
        /// </summary>
        private static T Field<T>(object target, string name) =>
            (T)target.GetType().GetField(name, BindingFlags.Instance | BindingFlags.NonPublic).GetValue(target);

        /// <summary>
        /// Depth first: each control is yielded before its own children.
        /// </summary>
        private static IEnumerable<Control> AllControls(Control c) =>
            c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(AllControls(x)));

        /// <summary>Answers the next file dialog with a path, as a user types it and presses Save or Open.</summary>
        private void AnswerFileDialog(string path) => dialogs.Enqueue(d =>
        {
            // The exact ComboBox type with the DropDown style is taken as the typed file-name box.
            // Subclassed combo boxes in the dialog are excluded by the type check.
            AllControls(d).OfType<ComboBox>().First(c => c.GetType() == typeof(ComboBox) && c.DropDownStyle == ComboBoxStyle.DropDown).Text = path;
            AllControls(d).OfType<Button>().First(b => b.Text == "Save" || b.Text == "Open").PerformClick();
        });

        /// <summary>Picks a code in the list of values and presses OK.</summary>
        private void AnswerLOV(string code) => dialogs.Enqueue(d =>
        {
            var lov = (FrmLOV)d;
            // Column 0 holds the codes. First throws if the code is not in the list, and that
            // exception is raised on the timer tick.
            lov.grdLOV.CurrentCell = lov.grdLOV.Rows.Cast<DataGridViewRow>().First(r => (string)r.Cells[0].Value == code).Cells[0];
            Call(lov, "cmdOk_Click");
        });

        /// <summary>
        /// Convert.ToString turns a null cell into an empty string, so empty cells compare as "".
        /// </summary>
        private static List<string> Column(DataGridView grid, string column) =>
            grid.Rows.Cast<DataGridViewRow>().Select(r => Convert.ToString(r.Cells[column].Value)).ToList();

        /// <summary>
        /// Setting CurrentCell also makes that row CurrentRow, which is the row the Delete and Edit
        /// handlers act on in these tests.
        /// </summary>
        private static void SelectRow(DataGridView grid, string column, string value) =>
            grid.CurrentCell = grid.Rows.Cast<DataGridViewRow>().First(r => Convert.ToString(r.Cells[column].Value) == value).Cells[column];

        /// <summary>
        /// One entry per child of the root, in file order. A row without the element yields null
        /// through the explicit string conversion.
        /// </summary>
        private static List<string> FileColumn(string file, string element) =>
            XDocument.Load(file).Root.Elements().Select(r => (string)r.Element(element)).ToList();

        /// <summary>
        /// fields holds alternating names and values. Example: Rows("t", "r", new[] { "a", "1",
        /// "b", "2" }) gives
        /// &lt;t&gt;&lt;r&gt;&lt;a&gt;1&lt;/a&gt;&lt;b&gt;2&lt;/b&gt;&lt;/r&gt;&lt;/t&gt;. A
        /// trailing name without a value is dropped by the f.Length / 2 count.
        /// </summary>
        private static string Rows(string root, string row, params string[][] fields) =>
            new XDocument(new XElement(root, fields.Select(f => new XElement(row,
                Enumerable.Range(0, f.Length / 2).Select(i => new XElement(f[2 * i], f[2 * i + 1])))))).ToString();

        /// <summary>
        /// Example: ra "18 4" gives hours 18 and minutes 4, and dec "+34" gives sign "+" and
        /// degrees "34". ZHR is always 10 and notes are empty.
        /// </summary>
        private static string[] Shower(string name, string date, string constCode, string ra, string dec) =>
            new[] { "name", name, "dateOfMax", date, "ZHR", "10", "radiantConstellation", constCode, "radiantRAHrs", ra.Split(' ')[0],
                    "radiantRAMins", ra.Split(' ')[1], "radiantDecSign", dec.Substring(0, 1), "radiantDecDegs", dec.Substring(1), "notes", "" };

        /// <summary>
        /// Example: dec "-60 21 23" gives sign "-", degrees "60" (the first word after the sign),
        /// minutes "21" and seconds "23". magV is always "4", which the export assertion relies on.
        /// </summary>
        private static string[] MyObject(string name, string constCode, string type, string ra, string dec) =>
            new[] { "name", name, "ConstCode", constCode, "type", type, "RAhrs", ra.Split(' ')[0], "RAmins", ra.Split(' ')[1], "RAsecs", ra.Split(' ')[2],
                    "DecSign", dec.Substring(0, 1), "DecDegs", dec.Substring(1).Split(' ')[0], "DecMins", dec.Split(' ')[1], "DecSecs", dec.Split(' ')[2],
                    "magV", "4", "dist", "", "size", "10", "ImagingNotes", "", "ObservationNotes", "" };

        /// <summary>
        /// Every row is an NGC ("N") open cluster of magnitude 5, with no Caldwell or Messier
        /// number.
        /// </summary>
        private static string[] NGCBest(string nbr, string constCode, string name, string ra, string dec) =>
            new[] { "ngcoric", "N", "nbr", nbr, "ConstCode", constCode, "name", name, "type", "OC", "RAhrs", ra.Split(' ')[0], "RAmins", ra.Split(' ')[1],
                    "RAsecs", ra.Split(' ')[2], "DecSign", dec.Substring(0, 1), "DecDegs", dec.Substring(1).Split(' ')[0], "DecMins", dec.Split(' ')[1],
                    "DecSecs", dec.Split(' ')[2], "magV", "5", "size", "10", "CaldwellNbr", "", "MsrNbr", "", "notes", "" };

        /// <summary>
        /// Written Lyrids first, then Orionids. The grid shows them in the same order.
        /// </summary>
        private void WriteShowers() => File.WriteAllText(UserFile("meteorShowers.xml"), Rows("meteor_showers_table", "shower",
            Shower("Lyrids", "22-Apr", "LYR", "18 4", "+34"), Shower("Orionids", "21-Oct", "ORI", "6 20", "+16")));

        private void WriteNGCBest() => File.WriteAllText(UserFile("NGC_finest.xml"), Rows("ngcfinest_table", "row",
            NGCBest("457", "CAS", "Owl Cluster", "1 19 32.6", "+58 17 26"), NGCBest("4755", "CRU", "Jewel Box", "12 53 37.1", "-60 21 23")));

        /// <summary>
        /// Written Pleiades first, but the form's grid lists Jewel Box first. The expected orders
        /// below reflect that difference between grid and file.
        /// </summary>
        private void WriteMyObjects() => File.WriteAllText(UserFile("MyObjects.xml"), Rows("table", "row",
            MyObject("Pleiades", "TAU", "OC", "3 47 24", "+24 7 0"), MyObject("Jewel Box", "CRU", "OC", "12 53 37", "-60 21 23")));

        // Meteor showers

        [Fact]
        public void MeteorShowersAddDeleteAndSaveReachTheFileAndAReopenedList()
        {
            WriteShowers();
            var frm = OpenFromMenu<frmMeteorShowers>("MenuItemMeteorShowers_Click");
            Assert.Equal(new[] { "Lyrids", "Orionids" }, Column(frm.dgvMeteorShowers, "name"));

            // Queued before btnAdd_Click, because the add dialog's ShowDialog blocks inside that
            // handler until the dialog timer fills in the fields and presses OK.
            dialogs.Enqueue(d =>
            {
                var add = (frmAddNewMeteorShower)d;
                add.txtName.Text = "Leonids";
                add.txtConstCode.Text = "LEO";
                add.txtDateMaxDay.Text = "17";
                add.txtDateMaxMonth.Text = "11";
                add.txtZHR.Text = "15";
                add.txtRAHrs.Text = "10";
                add.txtRAMins.Text = "12";
                add.rbDecNorth.Checked = true;
                add.txtDecDegs.Text = "22";
                Call(add, "btnOK_Click");
            });
            Call(frm, "btnAdd_Click");
            // The new row is in the file straight after the dialog, before any Save.
            Assert.Contains("Leonids", FileColumn(UserFile("meteorShowers.xml"), "name"));
            // Day 17 and month 11 are shown in the grid as "17-Nov".
            Assert.Equal("17-Nov", frm.dgvMeteorShowers.Rows.Cast<DataGridViewRow>().Single(r => (string)r.Cells["name"].Value == "Leonids").Cells["dateOfMax"].Value);

            SelectRow(frm.dgvMeteorShowers, "name", "Orionids");
            Call(frm, "btnDelete_Click");
            Call(frm, "btnSave_Click");
            Assert.Contains("All changes saved", messages);
            // After the delete and the save, the file keeps Lyrids in place and holds the added
            // Leonids after it.
            Assert.Equal(new[] { "Lyrids", "Leonids" }, FileColumn(UserFile("meteorShowers.xml"), "name"));
            Assert.Equal(2, meteorShowersNbrLoaded);

            frm.Close();
            frm = OpenFromMenu<frmMeteorShowers>("MenuItemMeteorShowers_Click");
            // The reopened grid lists by name, Leonids before Lyrids, unlike the file's order.
            Assert.Equal(new[] { "Leonids", "Lyrids" }, Column(frm.dgvMeteorShowers, "name"));
        }

        [Fact]
        public void TheRadiantConstellationButtonOpensTheListAndClosingWithTheChangeSavesIt()
        {
            WriteShowers();
            var frm = OpenFromMenu<frmMeteorShowers>("MenuItemMeteorShowers_Click");
            SelectRow(frm.dgvMeteorShowers, "name", "Orionids");

            AnswerLOV("CYG");
            // A click on the ConstCodeLOV column of the current row opens the list of values,
            // which the AnswerLOV action queued just above answers.
            Call(frm, "CCDDataGridView_CellClick", null, new DataGridViewCellEventArgs(frm.dgvMeteorShowers.Columns["ConstCodeLOV"].Index, frm.dgvMeteorShowers.CurrentRow.Index));
            Assert.Equal("CYG", frm.dgvMeteorShowers.CurrentRow.Cells["radiantConstellation"].Value);

            frm.Close();
            // The unsaved change makes closing ask. answer is still "Yes", so the box timer saves.
            Assert.Contains("Save changes?", messages);
            Assert.Equal(new[] { "LYR", "CYG" }, FileColumn(UserFile("meteorShowers.xml"), "radiantConstellation"));
        }

        [Fact]
        public void MeteorShowersExportAndImportThroughTheFileDialogAndAFileOfOtherRowsIsRefused()
        {
            WriteShowers();
            var frm = OpenFromMenu<frmMeteorShowers>("MenuItemMeteorShowers_Click");
            string export = Path.Combine(home, "export.xml");
            AnswerFileDialog(export);
            Call(frm, "btnExportList_Click");
            // The export keeps the file's two rows in order.
            Assert.Equal(new[] { "Lyrids", "Orionids" }, FileColumn(export, "name"));

            string import = Path.Combine(home, "import.xml");
            File.WriteAllText(import, Rows("meteor_showers_table", "shower", Shower("Geminids", "14-Dec", "CMA", "7 28", "+32")));
            AnswerFileDialog(import);
            Call(frm, "btnImportList_Click");
            Assert.Contains("Geminids", Column(frm.dgvMeteorShowers, "name"));
            // The imported row is appended after the existing ones and saved to the file.
            Assert.Equal(new[] { "Lyrids", "Orionids", "Geminids" }, FileColumn(UserFile("meteorShowers.xml"), "name"));

            WriteMyObjects();
            AnswerFileDialog(UserFile("MyObjects.xml"));
            Call(frm, "btnImportList_Click");
            Assert.Contains("Data not loaded due to data format errors in the file", messages);
            // The refused import of MyObjects rows leaves the file at the three rows it had.
            Assert.Equal(3, FileColumn(UserFile("meteorShowers.xml"), "name").Count);
        }

        [Fact]
        public void AMeteorShowerWithoutANameOrWithAnUnknownConstellationIsRefused()
        {
            // Built directly rather than from a menu, with no name typed and an unknown
            // constellation code.
            using var add = new frmAddNewMeteorShower { mInvocationMode = "ADD" };
            add.Show();
            add.txtConstCode.Text = "XYZ";
            add.txtDateMaxDay.Text = "17";
            add.txtDateMaxMonth.Text = "11";
            add.txtZHR.Text = "15";
            add.txtRAHrs.Text = "10";
            add.txtRAMins.Text = "12";
            add.txtDecDegs.Text = "22";
            Call(add, "btnOK_Click");

            Assert.False(add.mOK);
            // Both failures are reported, name first and then constellation, so the check does not
            // stop at the first error.
            Assert.Equal(new[] { "Meteor shower name is mandatory", "Constellation code is invalid" }, messages);
        }

        // NGC best objects

        [Fact]
        public void NGCBestAddEditAndDeleteAreSavedAndReadBackByTheChartsAndTheNGCList()
        {
            WriteNGCBest();
            var frm = OpenFromMenu<frmNGCBestMaintain>("mAintainNGCBestObjectsListToolStripMenuItem_Click");
            Assert.Equal(new[] { "Owl Cluster", "Jewel Box" }, Column(frm.dgvNGCBest, "name"));

            dialogs.Enqueue(d =>
            {
                var add = (frmAddNewNGCBest)d;
                add.txtNbr.Text = "7662";
                add.txtName.Text = "Blue Snowball";
                add.txtConstCode.Text = "AND";
                add.txtObjectType.Text = "PN";
                add.txtRAHrs.Text = "23";
                add.txtRAMins.Text = "25";
                add.txtRASecs.Text = "54";
                add.txtDecDegs.Text = "42";
                add.txtDecMins.Text = "32";
                add.txtDecSecs.Text = "6";
                Call(add, "btnOK_Click");
            });
            Call(frm, "btnAdd_Click");
            // The added object, NGC 7662, is appended to the file at once, after 457 and 4755.
            Assert.Equal(new[] { "457", "4755", "7662" }, FileColumn(UserFile("NGC_finest.xml"), "nbr"));

            SelectRow(frm.dgvNGCBest, "name", "Owl Cluster");
            Call(frm, "btnDelete_Click");
            SelectRow(frm.dgvNGCBest, "name", "Jewel Box");
            dialogs.Enqueue(d =>
            {
                var edit = (frmAddNewNGCBest)d;
                edit.txtNotes.Text = "Kappa Crucis cluster";
                Call(edit, "btnOK_Click");
            });
            // This edits Jewel Box, the current row after Owl Cluster's deletion.
            Call(frm, "btnEdit_Click");
            // The edit alone marks the list changed: closing asks, and Yes saves.
            frm.Close();
            Assert.Contains("Save changes?", messages);

            Assert.Equal(new[] { "4755", "7662" }, FileColumn(UserFile("NGC_finest.xml"), "nbr"));
            Assert.Equal("Kappa Crucis cluster", FileColumn(UserFile("NGC_finest.xml"), "notes")[0]);
            // pos is read from index 1: after the save, pos[1] is Jewel Box and pos[2] is Blue
            // Snowball.
            Assert.Equal(2, NGCFinest.Total);
            Assert.Equal(("7662", "Blue Snowball"), (NGCFinest.pos[2].id, NGCFinest.pos[2].name));
            // -(60 + 21/60 + 23/3600) = -60.3564 degrees: the Jewel Box Dec in decimal degrees,
            // negative for the "-" sign.
            Assert.True(Math.Abs(-(60 + 21 / 60.0 + 23 / 3600.0) - NGCFinest.pos[1].Dec) < 0.001);
            Assert.Equal(new[] { "4755", "7662" }, new DataAccessLayer().getAllNGCFinestAsFilteredList().Select(n => n.nbr));
        }

        [Fact]
        public void ADeleteAloneAsksToSaveWhenTheNGCBestListCloses()
        {
            WriteNGCBest();
            var frm = OpenFromMenu<frmNGCBestMaintain>("mAintainNGCBestObjectsListToolStripMenuItem_Click");
            SelectRow(frm.dgvNGCBest, "name", "Owl Cluster");
            Call(frm, "btnDelete_Click");
            frm.Close();

            Assert.Contains("Save changes?", messages);
            Assert.Equal(new[] { "4755" }, FileColumn(UserFile("NGC_finest.xml"), "nbr"));
        }

        [Fact]
        public void AnObjectAddedToAnEmptyNGCBestFileIsInTheRowsTheChartsRead()
        {
            // A root element with no rows, the case of a list that has been emptied.
            File.WriteAllText(UserFile("NGC_finest.xml"), "<ngcfinest_table />");

            new XMLHelper().addNGCBestRectoXMLFile("N", 2024, "ORI", "Flame Nebula", "DN", 5, 41, 54.0, "-", 1, 51, 0.0, "30", "10", "", "", "");
            // Reads the file again into NGCFinest, so Total counts only the single added row.
            new DataAccessLayer().getAllNGCFinestAsChartData(true);

            Assert.Equal(1, NGCFinest.Total);
            Assert.Equal("Flame Nebula", NGCFinest.pos[1].name);
        }

        [Fact]
        public void NGCBestImportAddsTheFileRowsAndRefusesAFileOfOtherRows()
        {
            WriteNGCBest();
            var frm = OpenFromMenu<frmNGCBestMaintain>("mAintainNGCBestObjectsListToolStripMenuItem_Click");
            string import = Path.Combine(home, "import.xml");
            File.WriteAllText(import, Rows("ngcfinest_table", "row", NGCBest("2024", "ORI", "Flame Nebula", "5 41 54", "-1 51 0")));
            AnswerFileDialog(import);
            Call(frm, "btnImportList_Click");
            Assert.Contains("Successfully loaded data from export file", messages);
            Assert.Contains("Flame Nebula", Column(frm.dgvNGCBest, "name"));

            WriteShowers();
            AnswerFileDialog(UserFile("meteorShowers.xml"));
            Call(frm, "btnImportList_Click");
            Assert.Contains("Data not loaded due to data format errors in the file", messages);
            // After the refused second import, the file holds the original two rows plus NGC 2024
            // from the first import.
            Assert.Equal(new[] { "457", "4755", "2024" }, FileColumn(UserFile("NGC_finest.xml"), "nbr"));
        }

        [Fact]
        public void AnNGCBestObjectWithABadDecOrAnNGCNumberAlreadyListedIsRefused()
        {
            WriteNGCBest();
            // WriteNGCBest first, so NGC 457 is already listed when this add tries it again.
            using var add = new frmAddNewNGCBest { mInvocationMode = "ADD" };
            add.Show();
            add.txtNbr.Text = "457";
            add.txtConstCode.Text = "CAS";
            add.txtObjectType.Text = "OC";
            add.txtRAHrs.Text = "1";
            add.txtRAMins.Text = "19";
            add.txtRASecs.Text = "32";
            add.txtDecDegs.Text = "95";
            add.txtDecMins.Text = "17";
            add.txtDecSecs.Text = "26";
            Call(add, "btnOK_Click");
            Assert.False(add.mOK);
            // With Dec 95, only the range message is shown. The duplicate 457 is reported only
            // once the Dec is valid.
            Assert.Equal(new[] { "Dec degrees must be between 0 and 90" }, messages);

            add.txtDecDegs.Text = "58";
            Call(add, "btnOK_Click");
            Assert.False(add.mOK);
            Assert.StartsWith("An object with name NGC457 already", messages.Last());
        }

        // My observation list

        [Fact]
        public void TheObservationListSavesItsDeletionAndShowsAnObjectAddedFromAList()
        {
            WriteMyObjects();
            var frm = OpenFromMenu<frmObservationList>("MenuItemMaintainMyObservationList_Click");
            Assert.Equal(new[] { "Jewel Box", "Pleiades" }, Column(frm.MyObjectsDataGridView, "name"));

            // A reference list or chart's "add to observation list" on M 57.
            currentDSOobject.chartCatalogueType = CatalogueType.Messier;
            currentDSOobject.nbr = "57";
            currentDSOobject.commonName = "Ring Nebula";
            currentDSOobject.constCode = "LYR";
            currentDSOobject.chartObjectType = "PN";
            currentDSOobject.raDouble = 18.8931;
            currentDSOobject.decDouble = 33.0286;
            currentDSOobject.mag = "8.8";
            currentDSOobject.size = "1";
            currentDSOobject.fullDescription = "";
            new XMLHelper().AddCurrentObjectToObsListXMLFile();
            Call(frm, "btnRefresh_Click");
            Assert.Equal(new[] { "Jewel Box", "M 57 Ring Nebula", "Pleiades" }, Column(frm.MyObjectsDataGridView, "name"));
            // The entry at ObsListNbrLoaded, the last one loaded, is the new object. Its
            // designation joins the "M" prefix, the number and the common name.
            Assert.Equal("M 57 Ring Nebula", ObsListObjects[ObsListNbrLoaded].designation);
            Assert.True(Math.Abs(33.0286 - ObsListObjects[ObsListNbrLoaded].Dec) < 0.001);

            SelectRow(frm.MyObjectsDataGridView, "name", "Pleiades");
            Call(frm, "btnDelete_Click");
            Call(frm, "btnSave_Click");
            Assert.Equal(new[] { "Jewel Box", "M 57 Ring Nebula" }, FileColumn(UserFile("MyObjects.xml"), "name"));
            // The count loaded falls to two after the save, matching the file.
            Assert.Equal(2, ObsListNbrLoaded);
        }

        [Fact]
        public void TheObservationListGraphsASouthernObjectBelowTheHorizonOfANorthernSite()
        {
            WriteMyObjects();
            var frm = OpenFromMenu<frmObservationList>("MenuItemMaintainMyObservationList_Click");

            SelectRow(frm.MyObjectsDataGridView, "name", "Jewel Box");
            // RowEnter is invoked directly with the current row's index, which makes the form
            // compute the altitude graph for Jewel Box.
            Call(frm, "MyObjectsDataGridView_RowEnter", null, new DataGridViewCellEventArgs(0, frm.MyObjectsDataGridView.CurrentRow.Index));

            // Dec -60 never rises at latitude 51.5: its highest altitude is 90 - 51.5 - 60.4.
            var points = Field<Array>(frm, "_altAzarray");
            // Column 1 of each point is read as altitude, across the first dimension starting from
            // its lower bound. For Dec -60.36 at 51.5 N, this gives about -21.9.
            double highest = Enumerable.Range(points.GetLowerBound(0), points.GetLength(0)).Max(i => Convert.ToDouble(points.GetValue(i, 1)));
            Assert.True(highest < -21 && highest > -25, "highest altitude " + highest);
        }

        [Fact]
        public void ABadRAInTheObservationGridIsMarkedByItsCellValidationAndStopsTheSave()
        {
            WriteMyObjects();
            var frm = OpenFromMenu<frmObservationList>("MenuItemMaintainMyObservationList_Click");
            DataGridView grid = frm.MyObjectsDataGridView;
            SelectRow(grid, "name", "Pleiades");
            DataGridViewCell ra = grid.CurrentRow.Cells["RAhrs"];
            // The value is set directly rather than typed, so the grid raises no validation event
            // of its own.
            ra.Value = "3h";

            // Leaving the cell raises CellValidating with its text (Mono's grid raises none for a
            // cell that was not edited, so the handler is called as .NET raises it).
            var args = (DataGridViewCellValidatingEventArgs)Activator.CreateInstance(typeof(DataGridViewCellValidatingEventArgs),
                BindingFlags.Instance | BindingFlags.NonPublic, null, new object[] { ra.ColumnIndex, ra.RowIndex, "3h" }, CultureInfo.InvariantCulture);
            // The event args come from their non-public constructor, which takes the column, the
            // row and the formatted value "3h".
            Call(frm, "ccdDataGridView_CellValidating", grid, args);
            Call(frm, "btnSave_Click");

            Assert.Equal("Invalid format - RAhrs must be greater than 0", ra.ErrorText);
            Assert.Contains("Correct errors before attempting a save", messages);
            // The refused save leaves the file's RAhrs unchanged: 3 for Pleiades and 12 for Jewel
            // Box.
            Assert.Equal(new[] { "3", "12" }, FileColumn(UserFile("MyObjects.xml"), "RAhrs"));
        }

        [Fact]
        public void AnRAHourOutOfRangeFoundByTheRowCheckStopsTheSave()
        {
            WriteMyObjects();
            var frm = OpenFromMenu<frmObservationList>("MenuItemMaintainMyObservationList_Click");
            SelectRow(frm.MyObjectsDataGridView, "name", "Pleiades");
            DataGridViewCell ra = frm.MyObjectsDataGridView.CurrentRow.Cells["RAhrs"];
            ra.Value = "25";

            // The row check returns false and sets the cell's ErrorText, which the save then
            // finds.
            Assert.False((bool)Call(frm, "isRaHrsGood", ra));
            Call(frm, "btnSave_Click");

            Assert.Equal("RA hours must be between 0 and 23", ra.ErrorText);
            Assert.Contains("Correct errors before attempting a save", messages);
            Assert.Equal(new[] { "3", "12" }, FileColumn(UserFile("MyObjects.xml"), "RAhrs"));
        }

        [Fact]
        public void TheObservationListEditsThroughItsDialogExportsAndImportsAndRefusesAFileOfOtherRows()
        {
            WriteMyObjects();
            var frm = OpenFromMenu<frmObservationList>("MenuItemMaintainMyObservationList_Click");
            SelectRow(frm.MyObjectsDataGridView, "name", "Pleiades");
            dialogs.Enqueue(d =>
            {
                var edit = (frmAddNewMyObject)d;
                edit.txtMag.Text = "1.6";
                Call(edit, "btnOK_Click");
            });
            Call(frm, "btnEdit_Click");
            Assert.Equal("1.6", frm.MyObjectsDataGridView.CurrentRow.Cells["magV"].Value);

            // On a comma locale the dialog gets the stored 1.6, and the grid keeps its ".".
            CultureInfo culture = System.Threading.Thread.CurrentThread.CurrentCulture;
            // The German culture uses a comma as its decimal separator. The finally block restores
            // the culture even if an assertion fails.
            System.Threading.Thread.CurrentThread.CurrentCulture = new CultureInfo("de-DE");
            try
            {
                double shown = 0;
                dialogs.Enqueue(d =>
                {
                    shown = ((frmAddNewMyObject)d).mMag;
                    Call(d, "btnOK_Click");
                });
                Call(frm, "btnEdit_Click");
                // Compared to 5 decimal places, so the value the dialog parsed is 1.6 and not 16.
                Assert.Equal(1.6, shown, 5);
                Assert.Equal("1.6", frm.MyObjectsDataGridView.CurrentRow.Cells["magV"].Value);
            }
            finally
            {
                System.Threading.Thread.CurrentThread.CurrentCulture = culture;
            }

            string export = Path.Combine(home, "export.xml");
            AnswerFileDialog(export);
            Call(frm, "btnExportList_Click");
            // The export follows the file's order: Pleiades with 1.6 first, then Jewel Box with 4.
            Assert.Equal(new[] { "1.6", "4" }, FileColumn(export, "magV"));

            string import = Path.Combine(home, "import.xml");
            File.WriteAllText(import, Rows("table", "row", MyObject("Butterfly Cluster", "SCO", "OC", "17 40 20", "-32 15 15")));
            AnswerFileDialog(import);
            Call(frm, "btnImportList_Click");
            Assert.Contains("Butterfly Cluster", Column(frm.MyObjectsDataGridView, "name"));

            WriteNGCBest();
            AnswerFileDialog(UserFile("NGC_finest.xml"));
            Call(frm, "btnImportList_Click");
            Assert.Contains("Data not loaded due to data format errors in the file", messages);
            // The file keeps the order rows were added in, with Butterfly Cluster last, even
            // though the grid sorts by name.
            Assert.Equal(new[] { "Pleiades", "Jewel Box", "Butterfly Cluster" }, FileColumn(UserFile("MyObjects.xml"), "name"));
        }

        [Fact]
        public void AnObjectAddedThroughTheObservationListDialogKeepsItsMagnitudeAsTyped()
        {
            WriteMyObjects();
            var frm = OpenFromMenu<frmObservationList>("MenuItemMaintainMyObservationList_Click");
            dialogs.Enqueue(d =>
            {
                var add = (frmAddNewMyObject)d;
                add.txtDesignation.Text = "Albireo";
                add.txtConstCode.Text = "CYG";
                add.txtObjectType.Text = "DS";
                add.txtRAHrs.Text = "19";
                add.txtRAMins.Text = "30";
                add.txtRASecs.Text = "43";
                add.txtDecDegs.Text = "27";
                add.txtDecMins.Text = "57";
                add.txtDecSecs.Text = "35";
                add.txtMag.Text = "3.1";
                Call(add, "btnOK_Click");
            });
            Call(frm, "btnAdd_Click");

            Assert.Contains("Albireo", Column(frm.MyObjectsDataGridView, "name"));
            // Stored as the text typed, "3.1", in the last row of the file.
            Assert.Equal("3.1", FileColumn(UserFile("MyObjects.xml"), "magV").Last());
        }

        [Fact]
        public void AnObservationListObjectWithoutANameOrWithABadRAIsRefused()
        {
            using var add = new frmAddNewMyObject { mInvocationMode = "ADD" };
            add.Show();
            add.txtConstCode.Text = "LYR";
            add.txtObjectType.Text = "PN";
            add.txtRAHrs.Text = "24";
            add.txtRAMins.Text = "53";
            add.txtRASecs.Text = "35";
            add.txtDecDegs.Text = "33";
            add.txtDecMins.Text = "1";
            add.txtDecSecs.Text = "43";
            Call(add, "btnOK_Click");

            Assert.False(add.mOK);
            // RA hours of 24 fail the 0 to 23 range. Both messages are shown, name first.
            Assert.Equal(new[] { "Name is mandatory", "RA Hours must be between 0 and 23" }, messages);
        }

        // Sun and moon, planets

        [Fact]
        public void SunAndMoonPresenceDrawsTheMonthTheMoonOfTheSliderDayAndTheReadoutUnderTheMouse()
        {
            var frm = OpenFromMenu<FrmSunMoonPresence>("MenuItemSunAndMoonPresence_Click");
            // Starting from the 22nd of another month is what exercises the same-day case
            // described below.
            frm.dtpDate.Value = new DateTime(2024, 12, 22);
            // The same day of another month leaves the slider's day as it was, and the moon is
            // still drawn for the new month: full moon was on 22 June 2024 (last quarter in December).
            frm.dtpDate.Value = new DateTime(2024, 6, 22);
            Assert.Equal("Sun rise and set for June 2024", frm.gbSun.Text);
            Assert.Equal("Moon altitude for 22 June 2024", frm.gbMoon.Text);
            Assert.NotNull(frm.picSun.Image);
            Assert.True(Phase(frm) > 95, frm.txtMoonDayData.Text);

            // New moon was on 6 June 2024.
            frm.tbMoonDay.Value = 6;
            Assert.Equal("Moon altitude / azimuth for 6 June 2024", frm.gbMoon.Text);
            Assert.True(Phase(frm) < 5, frm.txtMoonDayData.Text);

            // Day 10 of the month, in UTC at London: sunrise 03:4x, sunset 20:1x.
            var grph = Field<DrawSunRiseSetGraph>(frm, "grph");
            // Each day takes mSunDayXAxisSpacing pixels, so 10 times that width is the column for
            // day 10. The y value of 50 only has to fall inside the picture.
            int x = 10 * Field<int>(grph, "mSunDayXAxisSpacing");
            Call(frm, "picSun_MouseMove", frm.picSun, new MouseEventArgs(MouseButtons.None, 0, x, 50, 0));
            Assert.Contains("10 June 2024", frm.txtSunRiseSet.Text);
            Assert.Contains("Rise: 03:4", frm.txtSunRiseSet.Text);
            Assert.Contains("Set: 20:1", frm.txtSunRiseSet.Text);
        }

        /// <summary>
        /// The second space-separated word of the moon readout is parsed as the phase percentage.
        /// int.Parse throws if that word is not a whole number.
        /// </summary>
        private static int Phase(FrmSunMoonPresence frm) => int.Parse(frm.txtMoonDayData.Text.Split(' ')[1]);

        [Fact]
        public void PlanetaryPresenceGivesEachPlanetItsRiseAndSetForThePickedDate()
        {
            var frm = OpenFromMenu<FrmPlanetaryPresence>("MenuItemPlanetaryPresence_Click");
            frm.dtpDate.Value = new DateTime(2024, 6, 15);

            // The Sun's line gives its set before its rise for this date.
            Assert.StartsWith("Sun: Set 20:", frm.txtSunInfo.Text);
            Assert.Contains("Rise 03:4", frm.txtSunInfo.Text);
            TextBox[] planets = { frm.txtMerucuryInfo, frm.txtVenusInfo, frm.txtMarsInfo, frm.txtJupiterInfo, frm.txtSaturnInfo, frm.txtUranusInfo, frm.txtNeptuneInfo, frm.txtPlutoInfo };
            // Each line is a name followed by two events, each Rise or Set with a HH:mm time,
            // separated by two spaces.
            Assert.All(planets, t => Assert.Matches(@"^\w+: (Rise|Set) \d\d:\d\d  (Rise|Set) \d\d:\d\d$", t.Text));
            // Mercury (superior conjunction on 14 June 2024) and Venus (on 4 June) rise with the sun.
            Assert.StartsWith("Mercury: Rise 03:", frm.txtMerucuryInfo.Text);
            Assert.StartsWith("Venus: Rise 03:", frm.txtVenusInfo.Text);
            // No message box appeared while the planet times were computed.
            Assert.Empty(messages);
        }
    }
}
