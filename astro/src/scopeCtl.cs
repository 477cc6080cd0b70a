using System;
using System.Drawing;
using System.Globalization;
using System.Reflection;
using System.Windows.Forms;
using ASCOM.Com.DriverAccess;
using ASCOM.Tools;
using EvroRio;
using ObneFen;
using RalroMex;

namespace astro
{
    /// <summary>
    /// The program's control of the ASCOM telescope: the one connected mount (made by
    /// frmScopeConnection), its position, slews with the warnings set in Preferences, syncs, park
    /// and tracking, and the mount's reticle on the charts.
    /// </summary>
    public static class scopeCtl
    {
        public static Telescope gTelescope;

        private static bool mSlewAborted;
        private static readonly Calculatiions calc = new Calculatiions();
        private static readonly RADecToAltAzType radec = new RADecToAltAzType();

        /// <summary>The mount's position and state, as numbers (RA hours, Dec degrees) and as text.</summary>
        public struct ScopePosition
        {
            public string RAStr;
            public string DecStr;
            public string AltStr;
            public string AzStr;
            public double RADbl;
            public double DecDbl;
            public bool AtHome;
            public bool Parked;
            public bool Tracking;
            public bool Slewing;
        }

        public static bool isConnected()
        {
            return gTelescope != null && gTelescope.Connected;
        }

        public static ScopePosition getPositionFromASCOM()
        {
            var pos = new ScopePosition();
            try
            {
                pos.RADbl = gTelescope.RightAscension;
                pos.DecDbl = gTelescope.Declination;
                pos.RAStr = Utilities.HoursToHMS(pos.RADbl);
                pos.DecStr = Utilities.DegreesToDMS(pos.DecDbl);
                pos.AltStr = Utilities.DegreesToDMS(gTelescope.Altitude);
                pos.AzStr = Utilities.DegreesToDMS(gTelescope.Azimuth);
                pos.AtHome = gTelescope.AtHome;
                pos.Parked = gTelescope.AtPark;
                pos.Tracking = gTelescope.Tracking;
                pos.Slewing = gTelescope.Slewing;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return pos;
        }

        /// <summary>
        /// Slews to pRA (hours) / pDec (degrees) and shows the slew until it ends. pDate
        /// ("dd/MM/yyyy") and pTime ("HH:mm:ss") are the chart's local date and time. Before the
        /// slew the Preferences warnings are applied: ASCOM clock against the system clock and
        /// against the chart time (5 minutes), the target's altitude now at the user's location
        /// (below zero stops the slew; below the warning altitude asks). Returns true when the
        /// mount reached the target, false when the slew was refused, declined or cancelled.
        /// </summary>
        public static bool slewToRaDec(string pName, double pRA, double pDec, string pDate, string pTime)
        {
            try
            {
                if (!isConnected())
                {
                    AwbMsg.MsgOK("Scope is not connected", "");
                    return false;
                }
                if (gTelescope.AtPark || !gTelescope.Tracking)
                {
                    AwbMsg.MsgOK("The scope is parked or not tracking: unpark it and enable tracking (Telescope > Connection) before slewing.", "");
                    return false;
                }

                DateTime scopeUTC = gTelescope.UTCDate;
                if (globalSettings.ASCOMSystemDtmComparisonWarning && Math.Abs((DateTime.UtcNow - scopeUTC).TotalMinutes) > 5
                    && AwbMsg.MsgYesNo("The ASCOM date and time (UTC " + scopeUTC.ToString("dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture) + ") differs from your system's by more than 5 minutes.\r\n\r\nContinue with the slew to " + pName + "?", "") != DialogResult.Yes)
                {
                    return false;
                }

                DateTime chartUTC = TimeZoneInfo.ConvertTimeToUtc(DateTime.ParseExact(pDate + " " + pTime, "dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture), globalSettings.UserTZInfo);
                if (globalSettings.ASCOMChartDtmComparisonWarning && Math.Abs((chartUTC - scopeUTC).TotalMinutes) > 5
                    && AwbMsg.MsgYesNo("ASCOM uses its own date and time (UTC " + scopeUTC.ToString("dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture) + "), which differs from the chart's " + pDate + " " + pTime + " by more than 5 minutes.\r\n\r\nContinue with the slew to " + pName + "?", "") != DialogResult.Yes)
                {
                    return false;
                }

                double alt = altitudeNow(pRA, pDec);
                if (globalSettings.ASCOMZeroAltStop && alt < 0)
                {
                    AwbMsg.MsgOK(pName + " is below the horizon (altitude " + alt.ToString("0", CultureInfo.InvariantCulture) + globalConsts.gDeg + "): slew cancelled.", "");
                    return false;
                }
                if (globalSettings.ASCOMAltWarning && alt < globalSettings.ASCOMmountSlewAltitudeWarningDegrees
                    && AwbMsg.MsgYesNo(pName + " is at an altitude of " + alt.ToString("0", CultureInfo.InvariantCulture) + globalConsts.gDeg + ", below " + globalSettings.ASCOMmountSlewAltitudeWarningDegrees + globalConsts.gDeg + ".\r\n\r\nContinue with the slew?", "") != DialogResult.Yes)
                {
                    return false;
                }

                mSlewAborted = false;
                using (var frmSlew = new FrmSlewInProgress())
                {
                    frmSlew.mStartRA = gTelescope.RightAscension;
                    frmSlew.mStartDec = gTelescope.Declination;
                    frmSlew.mTargetRA = pRA;
                    frmSlew.mTargetDec = pDec;
                    frmSlew.Text = "Slewing to " + pName;
                    gTelescope.SlewToCoordinatesAsync(pRA, pDec);
                    frmSlew.ShowDialog();
                }
                return !mSlewAborted;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
                return false;
            }
        }

        /// <summary>The altitude in degrees of pRA/pDec now (system clock) at the user's location.</summary>
        private static double altitudeNow(double pRA, double pDec)
        {
            DateTime now = TimeZoneInfo.ConvertTimeFromUtc(DateTime.UtcNow, globalSettings.UserTZInfo);
            var dtl = GetDateTimeLocation.GetCurrentDateTimeLatLong(now, now);
            return radec.RADecToAltAz(pRA, pDec, dtl.longitudeDegrees, dtl.latitudeRads, dtl.localDay, dtl.localMonth, dtl.localYear,
                dtl.localTime, dtl.daylightSaving, dtl.timeZone).Alt;
        }

        public static void abortSlew()
        {
            try
            {
                if (isConnected())
                {
                    gTelescope.AbortSlew();
                    mSlewAborted = true;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Tells the mount that it points at pObject. pConfirm asks the user first; it is set where
        /// the object is the one selected on the chart rather than the one slewed to.
        /// </summary>
        public static void syncCoordinates(lastObject pObject, bool pConfirm = false)
        {
            try
            {
                if (!isConnected())
                {
                    AwbMsg.MsgOK("Scope is not connected", "");
                    return;
                }
                if (pObject.objType == ChartObjectsDataSets.CatalogueType.noObject)
                {
                    AwbMsg.MsgOK("There is no object to sync to; select or slew to an object first.", "");
                    return;
                }
                if (pConfirm && AwbMsg.MsgYesNo("Sync the scope to " + pObject.objectTitle + " (RA " + Utilities.HoursToHMS(pObject.raDouble) + ", Dec " + Utilities.DegreesToDMS(pObject.decDouble) + ")?\r\n\r\nThe object must be centred in the eyepiece.", "") != DialogResult.Yes)
                {
                    return;
                }
                gTelescope.SyncToCoordinates(pObject.raDouble, pObject.decDouble);
                AwbMsg.MsgOK("Scope synced to " + pObject.objectTitle, "");
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        public static void unpark()
        {
            try
            {
                if (isConnected() && gTelescope.AtPark && gTelescope.CanUnpark)
                {
                    gTelescope.Unpark();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        public static void TrackingON()
        {
            try
            {
                if (isConnected() && gTelescope.CanSetTracking)
                {
                    gTelescope.Tracking = true;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        public static void UpdateASCOMSite(double pLongitude, double pLatitude)
        {
            try
            {
                gTelescope.SiteLongitude = pLongitude;
                gTelescope.SiteLatitude = pLatitude;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>The angle in degrees between two positions given as RA (hours) and Dec (degrees).</summary>
        public static double distBetweenTwoRADec(double pRA1, double pDec1, double pRA2, double pDec2)
        {
            // Haversine form: stays exact for small separations, where the cosine form loses them.
            double d2r = Math.PI / 180.0;
            double dDec = (pDec2 - pDec1) * d2r;
            double dRA = (pRA2 - pRA1) * 15.0 * d2r;
            double h = Math.Pow(Math.Sin(dDec / 2), 2) + Math.Cos(pDec1 * d2r) * Math.Cos(pDec2 * d2r) * Math.Pow(Math.Sin(dRA / 2), 2);
            return 2 * Math.Asin(Math.Min(1.0, Math.Sqrt(h))) / d2r;
        }

        /// <summary>
        /// Draws the mount's reticle centred on pX/pY: pType 1 a cross, 2 a circle with a cross
        /// through it, else (3) the same with a filled centre; pSize is its width in pixels and
        /// pLineSize the line width.
        /// </summary>
        public static void drawScopePosition(DrawGraphics pGraphics, int pX, int pY, int pType, int pSize, int pLineSize, Color pColour)
        {
            try
            {
                int r = Math.Max(pSize / 2, 1);
                pGraphics.ValrilinDrawLine(pX - r, pY, pX + r, pY, pColour, pLineSize);
                pGraphics.ValrilinDrawLine(pX, pY - r, pX, pY + r, pColour, pLineSize);
                if (pType == 1)
                    return;
                for (int i = 0; i < Math.Max(pLineSize, 1); i++)
                {
                    pGraphics.ValrilinDrawCircle(pX, pY, r * 2 / 3 - i, pColour);
                }
                if (pType != 2)
                {
                    pGraphics.ValrilinFillCircle(pX, pY, Math.Max(r / 4, 1), pColour);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Asks for an object (Find Object in Goto mode) and makes it the last object selected;
        /// pName gets its title. False when the user cancels.
        /// </summary>
        public static bool GetUserSelectedDSO(ref string pName)
        {
            try
            {
                using (var frm = new FrmChartFindOrGotoObj())
                {
                    frm.findIncludeConstellations = false;
                    frm.CallingMode = "GOTO";
                    frm.ShowDialog();
                    if (string.IsNullOrEmpty(frm.findObjectConst))
                        return false;

                    var selected = scopeTargetObject.LastObjectSelected;
                    switch (frm.findObjecttype)
                    {
                        case "Messier": selected.objType = ChartObjectsDataSets.CatalogueType.Messier; break;
                        case "Caldwell": selected.objType = ChartObjectsDataSets.CatalogueType.Caldwell; break;
                        case "NGC":
                        case "IC": selected.objType = ChartObjectsDataSets.CatalogueType.NGC2021; break;
                        case "Quasar": selected.objType = ChartObjectsDataSets.CatalogueType.Quasar; break;
                        default: selected.objType = ChartObjectsDataSets.CatalogueType.Star; break;
                    }
                    pName = frm.findObjecttype + " " + frm.findObjectNbr;
                    selected.nbr = frm.findObjectNbr;
                    selected.NGCorIC = frm.findObjecttype == "IC" ? "I" : (frm.findObjecttype == "NGC" ? "N" : "");
                    selected.constCode = frm.findObjectConst;
                    selected.raDouble = frm.findObjectRA;
                    selected.decDouble = frm.findObjectDec;
                    selected.raStr = Utilities.HoursToHMS(frm.findObjectRA);
                    selected.decStr = Utilities.DegreesToDMS(frm.findObjectDec);
                    selected.objectTitle = pName;
                    return true;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
                return false;
            }
        }

        /// <summary>
        /// Asks for an RA and Dec (frmGetRADec) and slews there. The point is no catalogue object,
        /// so afterwards there is no last object slewed to for a sync to use.
        /// </summary>
        public static void GetAndSlewToUserEnteredRADec()
        {
            try
            {
                if (!isConnected())
                {
                    AwbMsg.MsgOK("Scope is not connected", "");
                    return;
                }
                using (var frm = new frmGetRADec())
                {
                    frm.Text = "Slew to RA and Dec";
                    frm.ShowDialog();
                    if (!frm.mOK)
                        return;
                    DateTime now = DateTime.Now;
                    // slewToRaDec tells the user why a slew did not happen.
                    if (slewToRaDec("Entered RA and Dec", frm.mReturnRA, frm.mReturnDec, now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), now.ToString("HH:mm:ss", CultureInfo.InvariantCulture)))
                    {
                        scopeTargetObject.LastObjectSlewedTo.objectTitle = "Entered RA and Dec";
                    }
                    scopeTargetObject.LastObjectSlewedTo.objType = ChartObjectsDataSets.CatalogueType.noObject;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>The title of the chart's current object (currentDSOobject), e.g. "Messier 31".</summary>
        public static string GetCurrObjectName()
        {
            string nbr = currentDSOobject.nbr;
            switch (currentDSOobject.chartCatalogueType)
            {
                case ChartObjectsDataSets.CatalogueType.Messier: return "Messier " + nbr;
                case ChartObjectsDataSets.CatalogueType.Caldwell: return "Caldwell " + nbr;
                case ChartObjectsDataSets.CatalogueType.herschel: return "Herschel " + nbr;
                case ChartObjectsDataSets.CatalogueType.NGC2021:
                case ChartObjectsDataSets.CatalogueType.NGCFinest: return (currentDSOobject.NGCorIC == "I" ? "IC " : "NGC ") + nbr;
                case ChartObjectsDataSets.CatalogueType.HyperLedaPGC: return "PGC " + nbr;
                case ChartObjectsDataSets.CatalogueType.Planet: return "Planet " + nbr;
                case ChartObjectsDataSets.CatalogueType.Moon: return "Moon";
                case ChartObjectsDataSets.CatalogueType.Quasar: return "Quasar " + nbr;
                case ChartObjectsDataSets.CatalogueType.G2Vstar: return "G2V star HIP " + nbr;
                case ChartObjectsDataSets.CatalogueType.UCAC4Star: return "UCAC4 " + nbr;
                case ChartObjectsDataSets.CatalogueType.DoubleStar: return "Dbl star " + nbr;
                case ChartObjectsDataSets.CatalogueType.GCVSVarStar:
                case ChartObjectsDataSets.CatalogueType.VarStarBest: return "Var star " + nbr;
                case ChartObjectsDataSets.CatalogueType.Star:
                case ChartObjectsDataSets.CatalogueType.brightStar: return "Star " + nbr;
                case ChartObjectsDataSets.CatalogueType.observationListObject: return "Observation list object " + nbr;
                case ChartObjectsDataSets.CatalogueType.comet: return "Comet " + currentDSOobject.fullDescription;
                case ChartObjectsDataSets.CatalogueType.meteorShower: return "Meteor Shower";
                default: return "No current object";
            }
        }
    }
}
