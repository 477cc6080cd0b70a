namespace ASCOM.Com { public class Chooser { } }
namespace ASCOM.Com.DriverAccess { public class Telescope { } }
namespace ASCOM.Common.DeviceInterfaces { public enum TelescopeAxis { Primary, Secondary, Tertiary } }
namespace ASCOM.Tools { public class Utilities { } }
