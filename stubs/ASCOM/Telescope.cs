// Stand-in for ASCOM.Com.DriverAccess.Telescope (the ASCOM library is not served by any registry
// here, and the telescope is a device): the driver of one plain simulated German equatorial mount.
// The mount keeps its position (J2000 RA/Dec), tracking, park state, site and clock for the life
// of the program, across connections; it starts parked and at home, pointing at the pole. An
// asynchronous slew moves it to the target at SlewRate degrees a second. Untracked, its RA follows
// the sidereal clock, as a still mount's does. Reads throw while it is not connected, as a driver's
// do.
using System;
using System.Collections;
using System.Collections.Generic;
using ASCOM.Common.DeviceInterfaces;

namespace ASCOM.Com.DriverAccess
{
    public class Telescope : IDisposable
    {
        public const string SimulatorId = "ASCOM.Simulator.Telescope";
        public const double SlewRate = 5.0;             // degrees per second along the sky
        private const double SiderealRate = 1.00273790935; // sidereal hours per solar hour

        private static readonly Mount mount = new Mount();
        private bool connected;

        /// <summary>The mount's state, shared by every driver object made for it.</summary>
        private sealed class Mount
        {
            public double raAtRef, dec;         // RA (hours) at refTime, Dec (degrees)
            public DateTime refTime = DateTime.UtcNow;
            public bool tracking, atPark = true, atHome = true;
            public double latitude, longitude, elevation;
            public TimeSpan clockOffset;
            public bool slewing;
            public double slewFromRA, slewFromDec, slewToRA, slewToDec;
            public DateTime slewStart;
            public double slewSecs;
            public bool placed;
        }

        public Telescope(string deviceId)
        {
            if (deviceId != SimulatorId)
            {
                throw new ArgumentException("No telescope driver is registered as \"" + deviceId + "\"");
            }
        }

        public void Dispose()
        {
            connected = false;
        }

        public bool Connected
        {
            get { return connected; }
            set
            {
                connected = value;
                if (value && !mount.placed)
                {
                    mount.placed = true;
                    Park();
                }
            }
        }

        /// <summary>The mount, once the driver is connected (reads throw before), with any slew
        /// moved on to now.</summary>
        private Mount M
        {
            get
            {
                if (!connected)
                {
                    // A read while disconnected throws System.InvalidOperationException in this
                    // stub, where ASCOM drivers throw ASCOM's NotConnectedException.
                    throw new InvalidOperationException("The telescope is not connected");
                }
                Update();
                return mount;
            }
        }

        /// <summary>A fixed property of the driver, read as the others: only while connected.</summary>
        private T Read<T>(T value)
        {
            Mount connectedMount = M;
            return value;
        }

        // ---- identity and capabilities --------------------------------------------------------
        public string Name { get { return Read("Simulated mount"); } }
        public string Description { get { return Read("Simulated German equatorial mount (stand-in)"); } }
        public string DriverInfo { get { return Read("Stand-in driver for a simulated mount"); } }
        public string DriverVersion { get { return Read("1.0"); } }
        public short InterfaceVersion { get { return Read((short)3); } }
        public AlignmentMode AlignmentMode { get { return Read(AlignmentMode.GermanPolar); } }
        public EquatorialCoordinateType EquatorialSystem { get { return Read(EquatorialCoordinateType.J2000); } }
        public bool CanFindHome { get { return Read(false); } }
        public bool CanPark { get { return Read(true); } }
        public bool CanPulseGuide { get { return Read(false); } }
        public bool CanSetDeclinationRate { get { return Read(false); } }
        public bool CanSetGuideRates { get { return Read(false); } }
        public bool CanSetPark { get { return Read(false); } }
        public bool CanSetPierSide { get { return Read(false); } }
        public bool CanSetRightAscensionRate { get { return Read(false); } }
        public bool CanSetTracking { get { return Read(true); } }
        public bool CanSlew { get { return Read(false); } }
        public bool CanSlewAltAz { get { return Read(false); } }
        public bool CanSlewAltAzAsync { get { return Read(false); } }
        public bool CanSlewAsync { get { return Read(true); } }
        public bool CanSync { get { return Read(true); } }
        public bool CanSyncAltAz { get { return Read(false); } }
        public bool CanUnpark { get { return Read(true); } }
        public bool CanMoveAxis(TelescopeAxis axis) { return Read(false); }
        public IAxisRates AxisRates(TelescopeAxis axis) { return Read<IAxisRates>(new NoRates()); }
        public double DeclinationRate { get { return Read(0.0); } }
        public double RightAscensionRate { get { return Read(0.0); } }
        public double GuideRateDeclination { get { return Read(0.0); } }
        public double GuideRateRightAscension { get { return Read(0.0); } }
        public bool DoesRefraction { get { return Read(false); } }
        public bool IsPulseGuiding { get { return Read(false); } }
        /// <summary>
        /// These three properties always throw System.NotImplementedException in this stub, where
        /// an ASCOM driver that lacks a property throws ASCOM's PropertyNotImplementedException.
        /// </summary>
        public double FocalLength { get { throw new NotImplementedException("FocalLength"); } }
        public double ApertureArea { get { throw new NotImplementedException("ApertureArea"); } }
        public double ApertureDiameter { get { throw new NotImplementedException("ApertureDiameter"); } }

        /// <summary>MoveAxis is not offered (CanMoveAxis is false), so no axis has rates.</summary>
        private sealed class NoRates : IAxisRates
        {
            public IEnumerator GetEnumerator() { return new List<IRate>().GetEnumerator(); }
        }

        // ---- site and clock --------------------------------------------------------------------
        public double SiteLatitude
        {
            get { return M.latitude; }
            set
            {
                // An out-of-range site value throws ArgumentOutOfRangeException in this stub,
                // where ASCOM drivers throw ASCOM's InvalidValueException.
                if (value < -90 || value > 90) throw new ArgumentOutOfRangeException("SiteLatitude");
                M.latitude = value;
            }
        }

        public double SiteLongitude
        {
            get { return M.longitude; }
            set
            {
                if (value < -180 || value > 180) throw new ArgumentOutOfRangeException("SiteLongitude");
                M.longitude = value;
            }
        }

        public double SiteElevation
        {
            get { return M.elevation; }
            set { M.elevation = value; }
        }

        public DateTime UTCDate
        {
            get { return Read(DateTime.UtcNow + mount.clockOffset); }
            set { M.clockOffset = value - DateTime.UtcNow; }
        }

        // ---- state -----------------------------------------------------------------------------
        public bool AtPark { get { return M.atPark; } }
        public bool AtHome { get { return M.atHome; } }
        public bool Slewing { get { return M.slewing; } }

        public bool Tracking
        {
            get { return M.tracking; }
            set
            {
                Rebase();
                M.tracking = value;
            }
        }

        public double RightAscension { get { return CurrentRA(M); } }
        public double Declination { get { return M.dec; } }

        public double Altitude
        {
            get
            {
                double alt, az;
                AltAz(out alt, out az);
                return alt;
            }
        }

        public double Azimuth
        {
            get
            {
                double alt, az;
                AltAz(out alt, out az);
                return az;
            }
        }

        // ---- actions ---------------------------------------------------------------------------
        public void Unpark()
        {
            M.atPark = false;
        }

        public void SlewToCoordinatesAsync(double rightAscension, double declination)
        {
            CheckTarget(rightAscension, declination);
            var m = M;
            if (m.atPark) throw new InvalidOperationException("The mount is parked");
            if (!m.tracking) throw new InvalidOperationException("Tracking is off");
            m.slewFromRA = CurrentRA(m);
            m.slewFromDec = m.dec;
            m.slewToRA = rightAscension;
            m.slewToDec = declination;
            m.slewStart = DateTime.UtcNow;
            m.slewSecs = Separation(m.slewFromRA, m.slewFromDec, rightAscension, declination) / SlewRate;
            m.slewing = true;
            m.atHome = false;
        }

        public void AbortSlew()
        {
            var m = M;
            if (m.atPark) throw new InvalidOperationException("The mount is parked");
            m.slewing = false;
        }

        public void SyncToCoordinates(double rightAscension, double declination)
        {
            CheckTarget(rightAscension, declination);
            var m = M;
            if (m.atPark) throw new InvalidOperationException("The mount is parked");
            m.raAtRef = rightAscension;
            m.dec = declination;
            m.refTime = DateTime.UtcNow;
        }

        // ---- the simulation --------------------------------------------------------------------
        /// <summary>Parks at home: hour angle 0, pointing at the visible pole; tracking off.</summary>
        private void Park()
        {
            mount.tracking = false;
            mount.atPark = true;
            mount.atHome = true;
            mount.slewing = false;
            mount.dec = mount.latitude >= 0 ? 90.0 : -90.0;
            mount.refTime = DateTime.UtcNow;
            mount.raAtRef = LocalSiderealTime();
        }

        /// <summary>Moves a slew on to where it is now, ending it once the time it needs has passed.</summary>
        private static void Update()
        {
            if (!mount.slewing) return;
            double fraction = (DateTime.UtcNow - mount.slewStart).TotalSeconds / Math.Max(mount.slewSecs, 1e-6);
            if (fraction >= 1.0)
            {
                fraction = 1.0;
                mount.slewing = false;
            }
            double dRA = mount.slewToRA - mount.slewFromRA;
            if (dRA > 12) dRA -= 24;
            if (dRA < -12) dRA += 24;
            mount.raAtRef = Norm24(mount.slewFromRA + dRA * fraction);
            mount.dec = mount.slewFromDec + (mount.slewToDec - mount.slewFromDec) * fraction;
            mount.refTime = DateTime.UtcNow;
        }

        private void Rebase()
        {
            mount.raAtRef = CurrentRA(M);
            mount.refTime = DateTime.UtcNow;
        }

        private static double CurrentRA(Mount m)
        {
            if (m.tracking) return m.raAtRef;
            return Norm24(m.raAtRef + (DateTime.UtcNow - m.refTime).TotalHours * SiderealRate);
        }

        private static void CheckTarget(double ra, double dec)
        {
            // A target outside 0 to 24 hours or -90 to +90 degrees throws
            // ArgumentOutOfRangeException in this stub, where ASCOM drivers throw
            // InvalidValueException.
            if (ra < 0 || ra >= 24) throw new ArgumentOutOfRangeException("rightAscension", "RA must be 0 to 24 hours");
            if (dec < -90 || dec > 90) throw new ArgumentOutOfRangeException("declination", "Dec must be -90 to +90 degrees");
        }

        /// <summary>Local apparent sidereal time in hours at the mount's clock and site.</summary>
        private static double LocalSiderealTime()
        {
            double days = ((DateTime.UtcNow + mount.clockOffset) - new DateTime(2000, 1, 1, 12, 0, 0, DateTimeKind.Utc)).TotalDays;
            return Norm24(18.697374558 + 24.06570982441908 * days + mount.longitude / 15.0);
        }

        private void AltAz(out double alt, out double az)
        {
            var m = M;
            double rad = Math.PI / 180.0;
            double ha = (LocalSiderealTime() - CurrentRA(m)) * 15.0 * rad;
            double lat = m.latitude * rad, dec = m.dec * rad;
            double sinAlt = Math.Sin(lat) * Math.Sin(dec) + Math.Cos(lat) * Math.Cos(dec) * Math.Cos(ha);
            alt = Math.Asin(Math.Max(-1.0, Math.Min(1.0, sinAlt))) / rad;
            az = Math.Atan2(-Math.Cos(dec) * Math.Sin(ha), Math.Sin(dec) * Math.Cos(lat) - Math.Cos(dec) * Math.Cos(ha) * Math.Sin(lat)) / rad;
            if (az < 0) az += 360.0;
        }

        private static double Separation(double ra1, double dec1, double ra2, double dec2)
        {
            double rad = Math.PI / 180.0;
            double cos = Math.Sin(dec1 * rad) * Math.Sin(dec2 * rad) + Math.Cos(dec1 * rad) * Math.Cos(dec2 * rad) * Math.Cos((ra1 - ra2) * 15.0 * rad);
            return Math.Acos(Math.Max(-1.0, Math.Min(1.0, cos))) / rad;
        }

        private static double Norm24(double hours)
        {
            hours %= 24.0;
            return hours < 0 ? hours + 24.0 : hours;
        }
    }
}
