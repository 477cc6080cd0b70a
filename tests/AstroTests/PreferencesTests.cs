/*
 * Tests that drive the Preferences window through its controls, then check either what reaches
 * globalSettings after the window closes or what the form itself shows. xUnit builds a new
 * instance for each test, so every test gets a settings folder under the temp XDG path, reset
 * defaults and a freshly shown form. CloseAndApply raises FormClosing by reflection, and Raise
 * fires protected On… handlers the same way. WithDialog works a modal dialog from a timer while
 * its opener blocks. LitPixels counts non-black pixels so that drawings can be compared without
 * matching exact images.
 */
using System;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using astro;
using RalroMex;
using Xunit;

namespace AstroTests
{
    /// <summary>
    /// Setup > Preferences as a user drives it. The settings file and the globals are shared by
    /// the whole program, so these tests run in the collection of the other tests of its statics.
    /// </summary>
    [Collection("astro statics")]
    public class PreferencesTests : IDisposable
    {
        /// <summary>
        /// Runs before any instance is built, so the variable is in place before
        /// CreateSettingsFolder first reads globalConsts.
        /// </summary>
        static PreferencesTests()
        {
            // globalConsts builds the settings path once from ApplicationData, which Mono takes
            // from XDG_CONFIG_HOME: pointed at a temp folder before first use, the tests leave the
            // user's own settings alone.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), "astro-prefs-tests"));
        }

        // Kept out of the constructors: Mono runs globalConsts' initializer when it compiles a
        // method that reads it, which would be before the variable above is set.
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static void CreateSettingsFolder()
        {
            // The path can hold Windows backslashes, so they become '/' for GetDirectoryName to
            // find the folder under Mono.
            Directory.CreateDirectory(Path.GetDirectoryName(globalConsts.MySettingsFile.Replace('\\', '/')));
        }

        private readonly frmPreferences form;

        /// <summary>
        /// The order matters: folder, then defaults, then the form, so each test starts from the
        /// same values whatever an earlier test saved, and the form fills its controls from them.
        /// </summary>
        public PreferencesTests()
        {
            CreateSettingsFolder();
            globalSettings.ResetAllToDefaultValues();
            form = new frmPreferences();
            form.Show();
            // Lets the messages queued by Show run before a test touches the controls.
            Application.DoEvents();
        }

        public void Dispose()
        {
            form.Dispose();
        }

        /// <summary>
        /// Closing the window: raises FormClosing as Close does, without the main window's logo
        /// refresh that FormClosed asks of frmMDI.
        /// </summary>
        private void CloseAndApply()
        {
            // Cancel starts false; the assertion below fails the test if a FormClosing handler
            // refuses the close.
            var args = new FormClosingEventArgs(CloseReason.UserClosing, false);
            // OnFormClosing is protected, so it is called by reflection; it fires every handler
            // subscribed to FormClosing, as a real close would.
            typeof(Form).GetMethod("OnFormClosing", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form, new object[] { args });
            Assert.False(args.Cancel);
        }

        private static void Raise(Control control, string onEvent, EventArgs args)
        {
            // GetMethods with these flags also returns protected methods inherited from base
            // controls; First throws if the control has no such one-argument method.
            MethodInfo m = control.GetType().GetMethods(BindingFlags.NonPublic | BindingFlags.Instance)
                .First(x => x.Name == onEvent && x.GetParameters().Length == 1);
            m.Invoke(control, new object[] { args });
        }

        /// <summary>
        /// Runs pAct on the dialog of type T once it shows, then closes it; pOpen opens it modally.
        /// A failure inside the dialog is raised after it has closed.
        /// </summary>
        private static void WithDialog<T>(Action pOpen, Action<T> pAct) where T : Form
        {
            Exception failure = null;
            bool seen = false;
            // A Windows Forms timer ticks on the UI thread, so its Tick runs inside the modal loop
            // that pOpen enters and can reach the dialog's controls.
            var timer = new Timer { Interval = 50 };
            timer.Tick += (s, e) =>
            {
                // Only a visible form of type T is taken, so a dialog that is still being built is
                // left for a later tick.
                T dlg = Application.OpenForms.OfType<T>().FirstOrDefault(d => d.Visible);
                if (dlg == null)
                {
                    return;
                }
                // Stopped first so that pAct runs once, even if the dialog stays open over later
                // ticks.
                timer.Stop();
                seen = true;
                try
                {
                    pAct(dlg);
                }
                catch (Exception ex)
                {
                    // An exception thrown here would reach the modal loop rather than the test, so
                    // it is kept and rethrown once pOpen returns.
                    failure = ex;
                }
                // pAct may already have closed the dialog, for instance through its OK button.
                if (!dlg.IsDisposed && dlg.Visible)
                {
                    dlg.Close();
                }
            };
            timer.Start();
            pOpen();
            timer.Stop();
            timer.Dispose();
            // seen stays false when pOpen returned without a visible T ever being found.
            Assert.True(seen, typeof(T).Name + " was not shown");
            if (failure != null)
            {
                throw new Exception("in " + typeof(T).Name, failure);
            }
        }

        /// <summary>
        /// The cast throws if the image is not a Bitmap. ToArgb compares alpha too, so a
        /// transparent pixel counts as lit.
        /// </summary>
        private static int LitPixels(PictureBox pPicture)
        {
            var bmp = (Bitmap)pPicture.Image;
            int lit = 0;
            for (int x = 0; x < bmp.Width; x++)
            {
                for (int y = 0; y < bmp.Height; y++)
                {
                    if (bmp.GetPixel(x, y).ToArgb() != Color.Black.ToArgb())
                    {
                        lit++;
                    }
                }
            }
            return lit;
        }

        [Fact]
        public void LocationAndTimeZoneAreSavedOnCloseAndReadBack()
        {
            // 73°58'30" West should read back as -(73 + 0.966667 + 0.008333) = -73.975.
            form.txtLongitudeDegs.Text = "73";
            form.txtLongitudeMins.Text = "58";
            form.txtLongitudeSecs.Text = "30";
            form.cbLongEastWest.Text = "West";
            form.txtLatitudeDegs.Text = "40";
            form.txtLatitudeMins.Text = "47";
            form.txtLatitudeSecs.Text = "0";
            form.cbLatNorthSouth.Text = "North";
            form.cbTimeZones.SelectedValue = "America/New_York";

            CloseAndApply();
            // Zeroed before InitGlobals so that the checked value comes from the saved settings,
            // not from what closing left in memory.
            globalSettings.UserLongitude = 0;
            globalSettings.InitGlobals();

            // Latitude 40°47'0" North is 40.783333; both are compared to six decimals.
            Assert.Equal(-(73 + 58 / 60.0 + 30 / 3600.0), globalSettings.UserLongitude, 6);
            Assert.Equal(40 + 47 / 60.0, globalSettings.UserLatitude, 6);
            Assert.Equal("America/New_York", globalSettings.UserTZInfo.Id);
        }

        [Fact]
        public void TimeZoneListOffersOnlyIdsThatLoad()
        {
            var zones = (DataTable)form.cbTimeZones.DataSource;
            Assert.NotEmpty(zones.Rows);
            foreach (DataRow row in zones.Rows)
            {
                // FindSystemTimeZoneById throws for an id the system cannot load, so any such row
                // fails the test.
                Assert.NotNull(TimeZoneInfo.FindSystemTimeZoneById((string)row["id"]));
            }
            Assert.Equal(globalSettings.UserTZInfo.Id, form.cbTimeZones.SelectedValue);
        }

        [Fact]
        public void ColoursSizesFiltersAndMarkerAreSaved()
        {
            // Setting the button's colour directly stands in for picking one in a colour dialog.
            form.CmdBackgroundColourConstShapes.BackColor = Color.Orange;
            form.nudGalaxySize.Value = 30;
            form.RgNGCFilterOn.Checked = true;
            form.SldNGCSize.Value = 9;
            form.rbScopeCross.Checked = true;
            form.chkEnableMountASCOM.Checked = true;

            CloseAndApply();
            globalSettings.InitGlobals();

            Assert.Equal(Color.Orange.ToArgb(), globalSettings.ColourChartConstShapes.ToArgb());
            Assert.Equal(30, globalSettings.DSOGalaxySize);
            Assert.Equal("Y", globalSettings.NGCFilterActive);
            Assert.Equal(9, globalSettings.NGCSizeThreshold);
            // The cross marker is stored as display type 1, and the On switch is stored as "Y".
            Assert.Equal(1, globalSettings.ASCOMmountDisplayType);
            Assert.True(globalSettings.ASCOMEnabled);
        }

        [Fact]
        public void ResetAllShowsTheDefaultsAgain()
        {
            form.txtLongitudeDegs.Text = "100";
            form.nudGalaxySize.Value = 30;
            CloseAndApply();

            // What Reset all does once its question is answered Yes.
            globalSettings.ResetAllToDefaultValues();
            // startup is private; invoking it refills the controls from the reset globals, giving
            // 1°30' West and a galaxy size of 12.
            typeof(frmPreferences).GetMethod("startup", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form, null);

            Assert.Equal("1", form.txtLongitudeDegs.Text);
            Assert.Equal("30", form.txtLongitudeMins.Text);
            Assert.Equal("West", form.cbLongEastWest.Text);
            Assert.Equal(12m, form.nudGalaxySize.Value);
            Assert.Equal(globalSettings.UserTZInfo.Id, form.cbTimeZones.SelectedValue);
        }

        [Fact]
        public void ChartsOpenPreferencesOnTheirTab()
        {
            using (var prefs = new frmPreferences())
            {
                // The index is set before Show, and the assertion checks that index 6 is the NGC
                // filter tab and that it survives loading.
                prefs.tabPreferences.SelectedIndex = 6;
                prefs.Show();
                Application.DoEvents();
                Assert.Same(prefs.TabNGCFilter, prefs.tabPreferences.SelectedTab);
            }
        }

        [Fact]
        public void CoordinateEditorsTakeUnsignedDigitsAndHemispheresFromTheList()
        {
            // Digits and backspace pass through; the sign, letters and the decimal point are
            // swallowed because the hemisphere carries the sign.
            foreach (char key in new[] { '7', '\b' })
            {
                var args = new KeyPressEventArgs(key);
                Raise(form.txtLatitudeMins, "OnKeyPress", args);
                Assert.False(args.Handled);
            }
            foreach (char key in new[] { '-', '+', 'a', '.' })
            {
                var args = new KeyPressEventArgs(key);
                Raise(form.txtLongitudeDegs, "OnKeyPress", args);
                Assert.True(args.Handled);
            }
            var typed = new KeyPressEventArgs('x');
            // Typing in the hemisphere box is swallowed, so it only takes values picked from its
            // list.
            Raise(form.cbLongEastWest, "OnKeyPress", typed);
            Assert.True(typed.Handled);

            // The hemisphere gives the sign, echoed in the calculated field.
            form.txtLatitudeDegs.Text = "33";
            form.txtLatitudeMins.Text = "52";
            form.txtLatitudeSecs.Text = "";
            form.cbLatNorthSouth.Text = "South";
            // 33 + 52/60 = 33.866667, shown to four places as -33.8667 for South; the empty
            // seconds box is filled with "0".
            Assert.Equal("-33.8667", form.txtCalcLatitude.Text);
            Assert.Equal("0", form.txtLatitudeSecs.Text);
        }

        [Fact]
        public void CityChosenInTheCityListFillsTheLocation()
        {
            // The shared city table is replaced by one London entry and marked as loaded.
            ChartObjectsDataSets.cities = new ChartObjectsDataSets.CityType[2];
            ChartObjectsDataSets.cities[0].country = "United Kingdom";
            ChartObjectsDataSets.cities[0].city = "London";
            ChartObjectsDataSets.cities[0].latitude = (51.5072).ToString();
            ChartObjectsDataSets.cities[0].longitude = (-0.1275).ToString();
            ChartObjectsDataSets.citiesNbr = 1;
            ChartObjectsDataSets.citiesLoaded = true;

            WithDialog<frmCities>(form.btnSelectLatLongByCity.PerformClick, cities =>
            {
                // The search "lon" matches London, which becomes row 0.
                cities.txtFindCity.Text = "lon";
                cities.btnFind.PerformClick();
                // London lies less than a degree west: its sign comes from the longitude, not the zero degrees.
                Assert.StartsWith("-000", cities.dgvCities.Rows[0].Cells["longitudeStr"].Value.ToString());
                // The row is made current so that OK takes it.
                cities.dgvCities.CurrentCell = cities.dgvCities.Rows[0].Cells[0];
                cities.btnOK.PerformClick();
            });

            // 51.5072° gives 51°, 0.5072 × 60 = 30.432' gives 30', and 0.432 × 60 = 25.92" rounds
            // to 26".
            Assert.Equal(new[] { "51", "30", "26", "North" }, new[] { form.txtLatitudeDegs.Text, form.txtLatitudeMins.Text, form.txtLatitudeSecs.Text, form.cbLatNorthSouth.Text });
            // 0.1275° gives 0°, 0.1275 × 60 = 7.65' gives 7', and 0.65 × 60 = 39". The calculated
            // field pads the degrees to three digits.
            Assert.Equal(new[] { "0", "7", "39", "West" }, new[] { form.txtLongitudeDegs.Text, form.txtLongitudeMins.Text, form.txtLongitudeSecs.Text, form.cbLongEastWest.Text });
            Assert.Equal("-000.1275", form.txtCalcLongitude.Text);
        }

        [Fact]
        public void CustomLocationIsOfferedInTheCityList()
        {
            using (var custom = new frmCitiesCustomLocation())
            {
                custom.Show();
                custom.txtName1.Text = "Observatory";
                // -2° with 30' is expected back as -2.5, so the minutes take the sign of the
                // degrees.
                custom.nudLongDeg1.Value = -2;
                custom.nudLongMins1.Value = 30;
                custom.nudLatDegs1.Value = 53;
                custom.btnSaveAndClose.PerformClick();
            }

            using (var cities = new frmCities())
            {
                ChartObjectsDataSets.citiesLoaded = true;
                cities.Show();
                // Clicking the first country row lists that country's cities, with the custom
                // location first.
                Raise(cities.dgvCountries, "OnCellClick", new DataGridViewCellEventArgs(0, 0));
                DataGridViewRow row = cities.dgvCities.Rows[0];
                Assert.Equal("Observatory", row.Cells["city"].Value);
                Assert.Equal(-2.5, Convert.ToDouble(row.Cells["longitude"].Value), 6);
                Assert.Equal(53.0, Convert.ToDouble(row.Cells["latitude"].Value), 6);
            }
        }

        [Fact]
        public void ValidateUCAC4ChecksThePathShownInTheForm()
        {
            string folder = Path.Combine(Path.GetTempPath(), "astro-prefs-ucac4");
            Directory.CreateDirectory(folder);
            // The UCAC4 tab is selected first, then the path to validate is typed into it.
            form.tabPreferences.SelectedTab = form.TabUCAC4Stars;
            form.txtUCAC4DataPath.Text = folder;
            string[] results = null;

            WithDialog<frmValidateUCAC4>(form.btnUCAC4Validate.PerformClick, validate =>
            {
                validate.btnExecuteTests.PerformClick();
                // The second cell of each row holds the outcome of that check.
                results = validate.dgvTests.Rows.Cast<DataGridViewRow>().Select(r => Convert.ToString(r.Cells[1].Value)).ToArray();
            });

            // The folder exists, but it holds none of the 901 catalogue files.
            Assert.Equal(new[] { "Pass", "Fail", "Not Executed" }, results.Take(3));
        }

        [Fact]
        public void SizeBoxesRedrawTheirSymbols()
        {
            // A larger size draws a larger galaxy symbol, so more pixels differ from the black
            // background.
            form.nudGalaxySize.Value = 6;
            int small = LitPixels(form.PicDSOGalaxy);
            form.nudGalaxySize.Value = 30;
            Assert.True(LitPixels(form.PicDSOGalaxy) > small);
        }

        [Fact]
        public void FilterAndMountControlsFollowTheirSwitches()
        {
            // With the filter off, its type group is disabled; turning it on enables the magnitude
            // group, whose box echoes the slider as "mag 13".
            form.RgNGCFilterOff.Checked = true;
            Assert.False(form.gbShowNGCTypes.Enabled);
            form.RgNGCFilterOn.Checked = true;
            Assert.True(form.gbShowNGCMagThreshold.Enabled);
            form.sldNGCBrightness.Value = 13;
            Assert.Equal("mag 13", form.txtNGCBrightness.Text);

            // Clearing either switch disables the group of settings that depends on it.
            form.chkEnableMountASCOM.Checked = false;
            Assert.False(form.gbMountSettings.Enabled);
            form.chkUseUCAC4Stars.Checked = false;
            Assert.False(form.gbUCAC4.Enabled);

            // The bull's-eye marker lights more pixels than the cross.
            form.rbScopeCross.Checked = true;
            int cross = LitPixels(form.pbScopePosDisplay);
            form.rbScopeBullsEye2.Checked = true;
            Assert.True(LitPixels(form.pbScopePosDisplay) > cross);
        }
    }
}
