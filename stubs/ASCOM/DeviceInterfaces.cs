// Stand-in for the ASCOM device interface types that the astro program uses (the ASCOM library is
// not served by any registry here): the telescope axes, alignment modes, equatorial systems and
// the axis-rate collection that ASCOM.Com.DriverAccess.Telescope returns.
using System.Collections;

namespace ASCOM.Common.DeviceInterfaces
{
    public enum TelescopeAxis { Primary, Secondary, Tertiary }

    public enum AlignmentMode { AltAz, Polar, GermanPolar }

    public enum EquatorialCoordinateType { Other, Topocentric, J2000, J2050, B1950 }

    /// <summary>One range of rates (degrees per second) at which an axis can be moved.</summary>
    public interface IRate
    {
        double Minimum { get; }
        double Maximum { get; }
    }

    /// <summary>The rate ranges of one axis; enumerates IRate.</summary>
    public interface IAxisRates : IEnumerable
    {
    }
}
