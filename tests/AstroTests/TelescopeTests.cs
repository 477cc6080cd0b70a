/*
 * Drives the telescope code against the simulated ASCOM mount, with the site and every altitude
 * and time warning set in globalSettings before each test. ConnectUnparkTrack runs the connection
 * form's handlers in that order and then gives the mount the program's site. The slews then go
 * through scopeCtl. A MessageBoxCloser counts each box it closes, so a refused slew or entry shows
 * up as one closed box. The angular distance and the RA/Dec entry form are checked on their own.
 */
using System;
using System.Globalization;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using ASCOM.Com.DriverAccess;
using astro;
using RalroMex;
using Xunit;

namespace AstroTests
{
    /// <summary>
    /// The telescope jobs through the program's own classes (frmScopeConnection, scopeCtl,
    /// scopeTargetObject, frmGetRADec) against the simulated mount of stubs/ASCOM. The site is
    /// latitude 51.5 N in UTC, so M82 (Dec +69.7) is always above 30 degrees and Dec -80 is always
    /// below the horizon.
    /// </summary>
    public class TelescopeTests
    {
        /// <summary>
        /// xUnit builds a new instance for each test, so these settings are set afresh before each
        /// one.
        /// </summary>
        public TelescopeTests()
        {
            globalSettings.UserTZInfo = TimeZoneInfo.Utc;
            globalSettings.UserTZ = TimeSpan.Zero;
            globalSettings.UserLatitude = 51.5;
            globalSettings.UserLongitude = -0.1;
            // Selects the simulated mount, which the connection form connects to.
            globalSettings.ASCOMUserSelectedTelescope = Telescope.SimulatorId;
            globalSettings.ASCOMSystemDtmComparisonWarning = true;
            globalSettings.ASCOMChartDtmComparisonWarning = true;
            globalSettings.ASCOMAltWarning = true;
            // Slews get checked against a 20 degree altitude warning and a stop at zero altitude,
            // which the below-horizon test relies on.
            globalSettings.ASCOMmountSlewAltitudeWarningDegrees = 20;
            globalSettings.ASCOMZeroAltStop = true;
        }

        /// <summary>Closes each message box that opens while it lives, and counts them.</summary>
        private sealed class MessageBoxCloser : IDisposable
        {
            private readonly Timer timer = new Timer { Interval = 100 };
            /// <summary>
            /// Number of boxes closed so far; tests compare it with the number of refusals they
            /// expect.
            /// </summary>
            public int Closed;

            public MessageBoxCloser()
            {
                timer.Tick += (s, e) =>
                {
                    // Matches the exact type name and copies the list before closing, since
                    // closing changes OpenForms.
                    foreach (var box in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name == "MessageBoxForm").ToArray())
                    {
                        box.Close();
                        Closed++;
                    }
                };
                timer.Start();
            }

            public void Dispose()
            {
                timer.Dispose();
            }
        }

        private static void Click(Form form, string handler)
        {
            // Calls a private handler directly with a null sender, without showing the form.
            form.GetType().GetMethod(handler, BindingFlags.Instance | BindingFlags.NonPublic).Invoke(form, new object[] { null, EventArgs.Empty });
        }

        private static T Control<T>(Form form, string name) where T : Control
        {
            // Searches nested controls too, and fails unless exactly one control has that name.
            return (T)form.Controls.Find(name, true).Single();
        }

        /// <summary>Telescope > Connection: connect, unpark, tracking on; and the site set to the program's.</summary>
        private static frmScopeConnection ConnectUnparkTrack()
        {
            // Connect must come first, because unparking and tracking act on the connected mount.
            var frm = new frmScopeConnection();
            Click(frm, "btnConnect_Click");
            Click(frm, "btnUnpark_Click");
            Click(frm, "BtnEnableTracking_Click");
            // Gives the mount the program's site, so it holds latitude 51.5, as the connection
            // test checks.
            scopeCtl.UpdateASCOMSite(globalSettings.UserLongitude, globalSettings.UserLatitude);
            return frm;
        }

        private static bool SlewNow(string name, double ra, double dec)
        {
            // Date and time are passed as strings in the invariant culture, so the format does not
            // depend on the machine. UTC matches the UTC zone set in the constructor.
            DateTime now = DateTime.UtcNow;
            return scopeCtl.slewToRaDec(name, ra, dec, now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), now.ToString("HH:mm:ss", CultureInfo.InvariantCulture));
        }

        [Fact]
        public void ConnectionFormConnectsUnparksAndStartsTracking()
        {
            using (var closer = new MessageBoxCloser())
            using (var frm = ConnectUnparkTrack())
            {
                Assert.True(scopeCtl.isConnected());
                Assert.Equal("Connected", Control<TextBox>(frm, "txtConnectStatus").Text);
                var pos = scopeCtl.getPositionFromASCOM();
                Assert.False(pos.Parked);
                Assert.True(pos.Tracking);
                Assert.Equal(51.5, scopeCtl.gTelescope.SiteLatitude);
                Assert.Equal(0, closer.Closed);
            }
        }

        [Fact]
        public void SlewToMessierObjectLeavesTheScopeOnIt()
        {
            // Writes M82 into the shared Messier table, so the slew does not depend on loaded
            // data.
            ChartObjectsDataSets.messier[82] = new ChartObjectsDataSets.TypeMessierCaldwell
            {
                no = 82, name = "Cigar Galaxy", constCode = "UMa", RA = 9.931, Dec = 69.68, Mag = 8.4, size = "11x4", chartObjectType = "GAL", description = ""
            };
            using (var closer = new MessageBoxCloser())
            using (ConnectUnparkTrack())
            {
                // Makes M82 the current object, then copies it into the slew target along with its
                // title.
                currentDSOobject.setValues(ChartObjectsDataSets.CatalogueType.Messier, 82, 0, 0);
                scopeTargetObject.LastObjectSelected.copyFromCurrentObject(scopeCtl.GetCurrObjectName());

                Assert.True(SlewNow(scopeTargetObject.LastObjectSelected.objectTitle, scopeTargetObject.LastObjectSelected.raDouble, scopeTargetObject.LastObjectSelected.decDouble));

                var pos = scopeCtl.getPositionFromASCOM();
                Assert.False(pos.Slewing);
                Assert.Equal(9.931, pos.RADbl, 6);
                Assert.Equal(69.68, pos.DecDbl, 6);
                // 9.931 h is 9 h and 55.86 min, which is 55 min 51.6 s, shown rounded as 09:55:52.
                // 69.68 degrees is 69 degrees 40.8 minutes, which is 40' 48".
                Assert.Equal("09:55:52", pos.RAStr);
                Assert.Equal("69° 40' 48\"", pos.DecStr);
                Assert.Equal("Messier 82", scopeTargetObject.LastObjectSelected.objectTitle);
                Assert.Equal(0, closer.Closed);
            }
        }

        [Fact]
        public void SlewBelowTheHorizonIsRefused()
        {
            using (var closer = new MessageBoxCloser())
            using (ConnectUnparkTrack())
            {
                // Read before the slew, to show that the refused slew leaves the mount where it
                // was.
                double decBefore = scopeCtl.gTelescope.Declination;

                Assert.False(SlewNow("Below", 12.0, -80.0));

                Assert.Equal(1, closer.Closed);
                Assert.False(scopeCtl.gTelescope.Slewing);
                Assert.Equal(decBefore, scopeCtl.gTelescope.Declination);
            }
        }

        [Fact]
        public void DistanceBetweenTwoRADecIsTheAngleOnTheSky()
        {
            // Six hours of RA apart on the equator is a quarter turn, 90 degrees.
            Assert.Equal(90.0, scopeCtl.distBetweenTwoRADec(0, 0, 6, 0), 9);
            // One minute of RA on the equator is a quarter of a degree.
            Assert.Equal(0.25, scopeCtl.distBetweenTwoRADec(5.0, 0, 5.0 + 1.0 / 60, 0), 9);
            // Across the pole: 12 hours apart at Dec 89.99 is 0.02 degrees.
            Assert.Equal(0.02, scopeCtl.distBetweenTwoRADec(0, 89.99, 12, 89.99), 9);
        }

        /// <summary>
        /// Fills the RA and Dec boxes, picks the hemisphere with rbDecSouth, and runs the OK
        /// handler.
        /// </summary>
        private static frmGetRADec EnterRADec(string h, string m, string s, bool south, string d, string dm, string ds)
        {
            var frm = new frmGetRADec();
            Control<TextBox>(frm, "txtRAHrs").Text = h;
            Control<TextBox>(frm, "txtRAMins").Text = m;
            Control<TextBox>(frm, "txtRASecs").Text = s;
            Control<RadioButton>(frm, "rbDecSouth").Checked = south;
            Control<TextBox>(frm, "txtDecDegs").Text = d;
            Control<TextBox>(frm, "txtDecMins").Text = dm;
            Control<TextBox>(frm, "txtDecSecs").Text = ds;
            Click(frm, "btnOK_Click");
            return frm;
        }

        [Fact]
        public void EnteredRADecIsReturnedInHoursAndSignedDegrees()
        {
            using (var closer = new MessageBoxCloser())
            using (var frm = EnterRADec("05", "35", "17.3", true, "05", "23", "28"))
            {
                Assert.True(frm.mOK);
                // 5 + 35/60 + 17.3/3600 gives about 5.58814 hours.
                Assert.Equal(5 + 35 / 60.0 + 17.3 / 3600, frm.mReturnRA, 9);
                // South makes the declination negative.
                Assert.Equal(-(5 + 23 / 60.0 + 28 / 3600.0), frm.mReturnDec, 9);
                Assert.Equal(0, closer.Closed);
            }
        }

        [Fact]
        public void EnteredRAOutOfRangeIsRefused()
        {
            using (var closer = new MessageBoxCloser())
            using (var frm = EnterRADec("24", "00", "00", false, "10", "00", "00"))
            {
                // An RA of 24 hours is refused: mOK stays false and one message box is closed.
                Assert.False(frm.mOK);
                Assert.Equal(1, closer.Closed);
            }
        }
    }
}
