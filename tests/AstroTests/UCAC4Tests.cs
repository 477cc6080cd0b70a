using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using astro;
using RalroMex;
using Xunit;

namespace AstroTests
{
    /// <summary>
    /// A few UCAC4 zone records in the catalogue's own format (78-byte little-endian records, zone
    /// files z001..z900 of 0.2 degrees, index u4index.asc), read through the native stand-in.
    /// </summary>
    [Collection("astro statics")]
    public class UCAC4Tests : IDisposable
    {
        private readonly string dir = Path.Combine(Path.GetTempPath(), "ucac4test_" + Guid.NewGuid().ToString("N"));

        public UCAC4Tests()
        {
            // Mono looks for the native reader beside astro.dll (so the tests run without shadow
            // copies); without it UCAC4Utils shows a message box, which would block the run.
            Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(typeof(UCAC4Utils).Assembly.Location), "libAWBUCAC4.so")));
            Directory.CreateDirectory(dir);
            globalSettings.UCAC4DataPath = dir;
            globalSettings.UCAC4SearchBoxSizeXDegrees = 1;
            globalSettings.UCAC4SearchBoxSizeYDegrees = 1;
        }

        public void Dispose() => Directory.Delete(dir, true);

        /// <summary>Writes the zone file of the stars (RA and Dec in degrees, magnitudes; 20 is none) and their index lines.</summary>
        private void WriteZone(int zone, params (double ra, double dec, double apassV, double ucacMag)[] stars)
        {
            var sorted = stars.OrderBy(s => s.ra).ToArray();
            using (var w = new BinaryWriter(File.Create(Path.Combine(dir, $"z{zone:000}"))))
            {
                foreach (var s in sorted)
                {
                    var rec = new byte[78];
                    BitConverter.GetBytes((int)Math.Round(s.ra * 3600000)).CopyTo(rec, 0);
                    BitConverter.GetBytes((int)Math.Round((s.dec + 90) * 3600000)).CopyTo(rec, 4);
                    BitConverter.GetBytes((short)Math.Round(s.ucacMag * 1000)).CopyTo(rec, 8);
                    BitConverter.GetBytes((short)Math.Round(s.ucacMag * 1000)).CopyTo(rec, 10);
                    BitConverter.GetBytes((short)Math.Round(s.apassV * 1000)).CopyTo(rec, 48);
                    w.Write(rec);
                }
            }
            var lines = new List<string>();
            int n0 = 0;
            for (int bin = 1; bin <= 1440; bin++)
            {
                int nn = sorted.Count(s => (int)(s.ra / 0.25) + 1 == bin);
                lines.Add($"{n0,8}{nn,6}{zone,4}{bin,5}");
                n0 += nn;
            }
            File.AppendAllLines(Path.Combine(dir, "u4index.asc"), lines);
        }

        private static List<(double ra, double dec, double mag)> Loaded() =>
            Enumerable.Range(0, ChartObjectsDataSets.starsUCAC4.TotalStars)
                .Select(i => ChartObjectsDataSets.starsUCAC4.pos[i])
                .Select(p => (Math.Round(p.RA, 5), Math.Round(p.Dec, 4), Math.Round(p.MagVisual, 3))).ToList();

        [Fact]
        public void StarsInTheBoxComeBackAndOthersNot()
        {
            // Box of 1 by 1 degree around 10h (150 degrees), +30.1: Dec 29.6 to 30.6, RA +-0.578 degrees.
            WriteZone(601, (150.1, 30.05, 12.345, 12.5), (150.7, 30.1, 11, 11), (151.0, 30.1, 11, 11));
            WriteZone(603, (149.8, 30.45, 20, 14.2), (149.0, 30.5, 11, 11));
            WriteZone(604, (150.0, 30.65, 11, 11));

            int count = UCAC4Utils.getUCAC4stars(10f, 30.1f);

            Assert.Equal(2, count);
            // The second star has no APASS V and comes back with its UCAC magnitude.
            Assert.Equal(new[] { (10.00667, 30.05, 12.345), (9.98667, 30.45, 14.2) }, Loaded());
        }

        [Fact]
        public void BoxAcrossZeroHoursTakesStarsFromBothSides()
        {
            WriteZone(451, (359.8, 0.1, 10, 10), (0.3, 0.1, 11, 11), (358.0, 0.1, 12, 12));

            Assert.Equal(2, UCAC4Utils.getUCAC4stars(0.01f, 0.1f));
            Assert.Equal(new[] { 0.02, 23.98667 }, Loaded().Select(s => s.ra).OrderBy(r => r));
        }

        [Fact]
        public void ViewOpenedFromAChartShowsTheStarsOfItsBox()
        {
            WriteZone(601, (150.1, 30.05, 12.345, 12.5), (151.0, 30.1, 11, 11));

            UCAC4Utils.showUCAC4Form(10f, 30.1f, DateTime.Now, DateTime.Now, false, UCAC4Utils.invokeFrom.starChart);
            var form = Application.OpenForms.OfType<frmChartUCAC4StarsView>().Single();
            try
            {
                Assert.Equal(new[] { (10.00667, 30.05, 12.345) }, Loaded());
                // Mono paints a 24bpp image on a window as black, so the chart must be 32bpp.
                Assert.Equal(System.Drawing.Imaging.PixelFormat.Format32bppPArgb, ((PictureBox)form.Controls.Find("pbChart", true).Single()).Image.PixelFormat);
                Assert.EndsWith("1 stars", form.Controls.Find("lblInfo", true).Single().Text);
            }
            finally
            {
                form.Close();
            }
        }

        [Fact]
        public void ValidateReportsEachCheckAndFailsTheStarCount()
        {
            for (int z = 1; z <= 900; z++)
                File.WriteAllBytes(Path.Combine(dir, $"z{z:000}"), new byte[0]);
            File.WriteAllText(Path.Combine(dir, "u4index.asc"), "");
            var results = new string[6];

            Assert.False(UCAC4Utils.validateInstallation(ref results));
            Assert.Equal(new[] { "Pass", "Pass", "Pass", "Pass", "Pass", "Fail (0)" }, results);
        }
    }
}
