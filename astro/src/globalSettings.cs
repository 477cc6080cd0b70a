/*
 * Holds the program's user settings as public static fields, so every part of the program reads
 * one shared copy instead of loading the settings file itself. InitGlobals loads the MyAppSettings
 * file named by globalConsts.MySettingsFile. It turns the stored strings into colours, fonts and a
 * time zone, turns the degree, minute and second parts into signed decimal coordinates, and copies
 * the other values across unchanged. Every set and reset method except setBWOrCurrentColours loads
 * or builds the file, changes some values, saves it and then calls InitGlobals, so the statics are
 * rebuilt from what was just saved. setBWOrCurrentColours swaps some chart colours in memory only,
 * without saving anything.
 */
using EvroRio;
using ObneFen;
using System;
using System.Drawing;
using System.ComponentModel;
using System.Reflection;
using astro.BAL;

namespace astro
{
    /// <summary>
    /// Sealed holder with only static members, so callers read and write the fields directly. Until
    /// InitGlobals has run without error, each field keeps its language default: null for strings,
    /// fonts and the time zone, zero for numbers, false for flags and Color.Empty for colours.
    /// </summary>
    public sealed class globalSettings
    {
        /// <summary>
        /// Found by id from the settings file in InitGlobals; it stays null if that lookup has
        /// never succeeded.
        /// </summary>
        public static TimeZoneInfo UserTZInfo;
        /// <summary>
        /// Taken from BaseUtcOffset, which is the zone's standard offset and does not change with
        /// daylight saving time. For a zone one hour ahead of UTC it holds 01:00 all year round.
        /// </summary>
        public static TimeSpan UserTZ;
        /// <summary>
        /// Signed decimal degrees, positive north and negative south, rebuilt by InitGlobals from
        /// the stored degrees, minutes and seconds and the North/South text.
        /// </summary>
        public static double UserLatitude;
        /// <summary>
        /// Signed decimal degrees, positive east and negative west. With the default 1°30'0" West
        /// it becomes -1.5, provided HmsToDecimal returns 1.5 for those parts.
        /// </summary>
        public static double UserLongitude;
        /// <summary>
        /// Hemisphere text copied as stored. setUsersLocation writes "East" or "West", and
        /// InitGlobals negates the longitude only when the text is exactly "West".
        /// </summary>
        public static String UserLongitudeEastWest;
        /// <summary>
        /// setUsersLocation writes "North" or "South", and InitGlobals negates the latitude only
        /// for an exact "South".
        /// </summary>
        public static String UserLatitudeNorthSouth;
        /// <summary>
        /// Set to true by ResetAllToDefaultValues and to any value by ResetFirstUse, then copied
        /// here by InitGlobals.
        /// </summary>
        public static Boolean StartupFirstUse;
        public static Boolean StartupShowPlanisphereScreen;
        public static Boolean StartupShowAltitudeAzimuthScreen;
        public static Boolean StartupPlanisphereMaximised;
        public static Boolean StartupAltAzMaximised;
        public static Boolean StartupMDIMaximised;
        public static Boolean StartupConstViewMaximised;
        public static Color StartupMDISolidColour;
        /// <summary>
        /// Chooses between the two gradient colours below and the solid colour; InitGlobals loads
        /// all three colours whatever this flag says.
        /// </summary>
        public static Boolean StartupMDIGradient;
        public static Color StartupColourMDIGradientStart;
        public static Color StartupColourMDIGradientEnd;
        public static Boolean StarChartAutoIncreaseGridOnHighZoom;
        public static int StarChartAutoRefreshSecs;
        public static int StarChartTimeButtonMinuteIncrement;
        public static int StarChartSlewAlignStarsMinAlt;
        public static int StarChartSlewDSOMinAlt;
        public static int StarChartSlewSolarSystemMinAlt;
        public static Boolean StarChartsShowClocks;
        public static Boolean SyncToSystemStarCharts;
        public static Boolean StarChartsShowStarNamesAndBayer;
        public static int StarchartsShowClocksRefreshSecs;
        public static Boolean StarsDrawUsingSpectralColour;
        /// <summary>
        /// A fraction, not a percent: InitGlobals multiplies the stored StarsZoomFactor by 0.01, so
        /// the default of 25 becomes 0.25.
        /// </summary>
        public static Double StarChartsZoomFactor;
        public static Boolean SolarSystemShowPlanetsAndSunBelowHorizon;
        public static int SolarSystemPlanetSize;
        public static int StarsVarStarBrighterMag5Size;
        public static int StarsVarStarDimmerMag5Size;
        public static int StarsVarStarDimmerMag8Size;
        public static int StarsVarMagDisplayLimit;
        public static Boolean StarsDelayGCVSloading;
        public static int StarsDblStarBrightestMag3Size;
        public static int StarsDblStarDimmerMag3Size;
        public static Boolean StarsDelayWDSloading;
        public static int StarsG2StarSize;
        public static int StarsG2StarMagLimit;
        /// <summary>
        /// Text flag rather than Boolean; the default file stores "Y".
        /// </summary>
        public static String NGCFilterActive;
        public static String NGCBrightDirection;
        public static String NGCSizeDirection;
        public static String NGCShowNGCorICorBoth;
        public static int NGCBrightThreshold;
        public static int NGCSizeThreshold;
        public static Boolean NGCExcludeUnknownBrightness;
        public static Boolean NGCExcludeUnknownSize;
        public static Boolean NGCShowIfDimmerThan;
        public static Boolean NGCShowIfSmallerThan;
        public static Boolean NGCShowGAL;
        public static Boolean NGCShowGC;
        public static Boolean NGCShowOther;
        public static Boolean NGCShowOC;
        public static Boolean NGCShowPN;
        public static Boolean NGCShowNEB;
        public static Boolean NGCShowStars;
        public static Boolean NGCBestDisplayMessier;
        public static Boolean NGCBestDisplayCaldwell;
        public static Boolean HyperLedaShowGalaxies;
        public static Boolean HyperLedaShowGalaxyVariations;
        public static Boolean HyperLedaShowQuasars;
        public static Boolean HyperLedaShowStars;
        public static Boolean HyperLedaShowOtherDSO;
        public static Boolean HyperLedaExcludeOther;
        /// <summary>
        /// Parsed by the Font TypeConverter in InitGlobals; each stays null until that parse
        /// succeeds.
        /// </summary>
        public static Font FontChartConstellationName;
        public static Font FontChartConstellationObject;
        public static Font FontChartGridAxisLabels;
        public static Font FontChartGridRADecLabels;
        public static Font FontChartGridAltAzLabels;
        /// <summary>
        /// setBWOrCurrentColours overwrites seven of these chart colours (background, constellation
        /// shapes, border and names, object text, grid axis lines and ecliptic); the others only
        /// change through InitGlobals.
        /// </summary>
        public static Color ColourChartBackground;
		public static Color ColourChartBelowHorizon;
		public static Color ColourChartConstShapes;
        public static Color ColourChartConstBorderLine;
        public static Color ColourChartConstNames;
        public static Color ColourChartGridAxisLines;
        public static Color ColourChartGridRADecLines;
        public static Color ColourChartGridAltAzLines;
        public static Color ColourChartObjectText;
        public static Color ColourChartEclipticLine;
        public static Color ColourChartCelestialEquatorLine;
        /// <summary>
        /// The only field with an initial value. InitGlobals never reads it from the settings file,
        /// so it stays 3 unless other code assigns it.
        /// </summary>
        public static int chartCelestialEquatorDotSize = 3;
        public static Color ColourAltAzGraphBorderLine;
        public static Color ColourAltAzGphBackground;
        public static Color ColourAltAzGph3DBorder;
        public static Color ColourAltAzGraphDataLines;
        public static Color ColourAltAzGraphContainerBackgroundStart;
        public static Color ColourAltAzGraphContainerBackgroundEnd;
        public static Color ColourAltAzGraphNight;
        public static Color ColourAltAzAltGraphLabel;
        public static Boolean MilkyWayDrawAsLine;
        public static Color MilkyWayInnerRegionColour;
        public static Color MilkyWayOuterRegionColour;
        public static Boolean MilkyWayShowInnerRegion;
        public static Boolean MilkyWayShowOuterRegion;
        public static Boolean UCAC4Enabled;
        /// <summary>
        /// Default 1.0 for each axis, copied from UCAC4FOVXdegrees and UCAC4FOVYdegrees.
        /// </summary>
        public static Double UCAC4SearchBoxSizeXDegrees;
        public static Double UCAC4SearchBoxSizeYDegrees;
        public static String UCAC4DataPath;
        public static Boolean UCAC4showCCDFOV;
        public static int UCAC4showCCDFOVX;
        public static int UCAC4showCCDFOVY;
        /// <summary>
        /// Centre last stored by SetUCAC4MainMenuRADEC, which reaches this field through the reload
        /// in InitGlobals.
        /// </summary>
        public static double UCAC4mainMenuRA;
        public static double UCAC4mainMenuDec;
        /// <summary>
        /// An auto-property, unlike the fields around it. InitGlobals sets it from the file, and
        /// ResetAllToDefaultValues also assigns it directly.
        /// </summary>
        public static DateTime CometLastDataLoadDate
        {
            get;
            set;
        }
        public static String CometDataURL;
        /// <summary>
        /// Written to the file by setASCOMenabled and copied here on the reload that follows.
        /// </summary>
        public static Boolean ASCOMEnabled;
        public static Boolean ASCOMShowMountPosition;
        public static Boolean ASCOMChartDtmComparisonWarning;
        public static Boolean ASCOMSystemDtmComparisonWarning;
        public static Boolean ASCOMAltWarning;
        public static Boolean ASCOMZeroAltStop;
        public static int ASCOMmountDisplayType;
        public static int ASCOMmountDisplaySize;
        public static int ASCOMmountDisplayLineSize;
        public static Color ASCOMmountDisplayColour;
        public static double ASCOMDisplayMountRefreshSecs;
        public static int ASCOMmountSlewAltitudeWarningDegrees;
        /// <summary>
        /// Written by SetUserTelescope, which keeps the old name when it is given an empty string.
        /// </summary>
        public static String ASCOMUserSelectedTelescope;
        public static int DSOQuasarsToMag;
        public static int DSOGalaxySize;
        public static int DSOGlobularSize;
        public static int DSOOpenClusterSize;
        public static int DSOPlanetaryNebSize;
        public static int DSONebulaeSize;
        public static int DSOQuasarSize;
        public static int DSOCometSize;
        public static int DSONGCSize;
        public static int DSOMeteorRadiantSize;
        /// <summary>
        /// Text flag; the default file stores "Y".
        /// </summary>
        public static String AgendaAddMsgAcknowledge;
        /// <summary>
        /// Three named custom locations, each kept as whole degrees, minutes and seconds of
        /// longitude and latitude, with no hemisphere field. Unlike the user location, InitGlobals
        /// copies them without converting them, and all parts default to zero.
        /// </summary>
        public static String customLocation1Name;
        public static String customLocation2Name;
        public static String customLocation3Name;
        public static int customLocation1LongDeg;
        public static int customLocation1LongMins;
        public static int customLocation1LongSecs;
        public static int customLocation1LatDeg;
        public static int customLocation1LatMins;
        public static int customLocation1LatSecs;
        public static int customLocation2LongDeg;
        public static int customLocation2LongMins;
        public static int customLocation2LongSecs;
        public static int customLocation2LatDeg;
        public static int customLocation2LatMins;
        public static int customLocation2LatSecs;
        public static int customLocation3LongDeg;
        public static int customLocation3LongMins;
        public static int customLocation3LongSecs;
        public static int customLocation3LatDeg;
        public static int customLocation3LatMins;
        public static int customLocation3LatSecs;

        ///
        /// Sets/Initialises all Global Variables from the settings file.
        ///
        public static void InitGlobals()
        {
            // The assignments below run in order inside one try. If one throws (an unknown time
            // zone id, a colour or font string the converter cannot parse, or a failed Load),
            // every later field keeps its earlier value and control goes straight to the catch.
            try
            {
                // Used here only for HmsToDecimal.
                EvroRio.Calculatiions calculations = new EvroRio.Calculatiions();
                // One Color converter, reused for every colour field, parses the strings that
                // ResetAllToDefaultValues produced with ConvertToString.
                System.ComponentModel.TypeConverter tcolor = System.ComponentModel.TypeDescriptor.GetConverter(typeof(System.Drawing.Color));


                // Loads a fresh copy on every call, so the saved values replace any change made to
                // the statics in memory since the last load.
                MyAppSettings appSettings = MyAppSettings.Load(globalConsts.MySettingsFile);


                //Startup parameters
                StartupFirstUse = appSettings.StartupFirstUse;
                // FindSystemTimeZoneById throws for an id this system does not know. That
                // exception reaches the catch before any location, colour or chart field is set.
                UserTZInfo = TimeZoneInfo.FindSystemTimeZoneById((String)appSettings.UserTZID);
                UserTZ = UserTZInfo.BaseUtcOffset;

                // Degrees, minutes and seconds are combined without a sign, and the hemisphere is
                // applied below. The casts turn the degrees into an int and the seconds into a
                // double before the call.
                double lat = calculations.HmsToDecimal((int)appSettings.UserLatitudeDegs,
                                                    appSettings.UserLatitudeMins, (double)appSettings.UserLatitudeSecs);
                double lon = calculations.HmsToDecimal((int)appSettings.UserLongitudeDegs,
                                                    appSettings.UserLongitudeMins, (double)appSettings.UserLongitudeSecs);
                // Deg mins secs
                UserLongitudeEastWest = (String)appSettings.UserLongitudeEastWest;
                // The hemisphere text is copied into the statics as stored, whatever its case or
                // spelling.
                UserLatitudeNorthSouth = (String)appSettings.UserLatitudeNorthSouth;
                // store in decimal format to avoid loss of precision.
                if (appSettings.UserLongitudeEastWest == "West")
                    lon = (lon - (2 * lon));
                // Applies the same negation to latitude, and only for an exact "South".
                if (appSettings.UserLatitudeNorthSouth == "South")
                    lat = (lat - (2 * lat));

                // Assigned only after both signs are applied, so readers never see an unsigned
                // value in these fields.
                UserLatitude = lat;
                UserLongitude = lon;
                StartupMDIGradient = appSettings.StartupMDIGradient;
                // The MDI colours are parsed even when StartupMDIGradient selects only some of
                // them, so a bad string in any of them still ends the load here.
                StartupMDISolidColour = (Color)tcolor.ConvertFromString((String)appSettings.StartupMDISolidColour);
                StartupColourMDIGradientStart = (Color)tcolor.ConvertFromString((String)appSettings.StartupColourMDIGradientStart);
                StartupColourMDIGradientEnd = (Color)tcolor.ConvertFromString((String)appSettings.StartupColourMDIGradientEnd);
                StartupShowPlanisphereScreen = (Boolean)appSettings.StartupShowPlanisphereScreen;
                StartupShowAltitudeAzimuthScreen = (Boolean)appSettings.StartupShowAltitudeAzimuthScreen;
                StartupPlanisphereMaximised = (Boolean)appSettings.StartupPlanisphereMaximised;
                StartupAltAzMaximised = (Boolean)appSettings.StartupAltAzMaximised;
                StartupMDIMaximised = (Boolean)appSettings.StartupMDIMaximised;
                StartupConstViewMaximised = (Boolean)appSettings.StartupConstViewMaximised;

                //Star Chart Parameters

                StarChartAutoIncreaseGridOnHighZoom = appSettings.StarChartAutoIncreaseGridOnHighZoom;
                StarChartAutoRefreshSecs = (int)appSettings.StarChartAutoRefreshSecs;
                // The settings property is named StarChartStarTimeButtonMinuteIncrement, which
                // differs from this field's name.
                StarChartTimeButtonMinuteIncrement = (int)appSettings.StarChartStarTimeButtonMinuteIncrement;
                StarChartsShowClocks = (Boolean)appSettings.StarChartShowClocks;
                SyncToSystemStarCharts = (Boolean)appSettings.SyncToSystemStarCharts;
                StarchartsShowClocksRefreshSecs = (int)appSettings.StarChartShowClocksRefreshSecs;
                StarChartsShowStarNamesAndBayer = (Boolean)appSettings.StarChartsShowStarNamesAndBayer;
                StarChartSlewAlignStarsMinAlt = (int)appSettings.StarChartSlewAlignMinAlt;
                StarChartSlewDSOMinAlt = (int)appSettings.StarChartSlewDSOMinAlt;
                StarChartSlewSolarSystemMinAlt = (int)appSettings.StarChartSlewSolarSystemMinAlt;
                // The stored value is cast to Single and then multiplied by the double 0.01, which
                // gives a double fraction: 25 becomes 0.25 and 100 becomes 1.0.
                StarChartsZoomFactor = (Single)appSettings.StarsZoomFactor * 0.01; // as an factor of 1
                // Star Magnitude Size parameters
               
                StarsVarStarBrighterMag5Size = appSettings.StarsVarStarBrighterMag5Size;
                StarsVarStarDimmerMag5Size = appSettings.StarsVarStarDimmerMag5Size;
                StarsVarStarDimmerMag8Size = appSettings.StarsVarStarDimmerMag8Size;                
                StarsVarMagDisplayLimit = appSettings.StarsVarDisplayLimit;
                StarsDelayGCVSloading = appSettings.StarsDelayGCVSloading;

                StarsDblStarBrightestMag3Size = appSettings.StarsDblStarBrighterMag3Size;
                StarsDblStarDimmerMag3Size = appSettings.StarsDblStarDimmerMag3Size;
                StarsDelayWDSloading = appSettings.StarsDelayWDSloading;

                StarsG2StarSize = appSettings.StarsG2StarSize;
                StarsG2StarMagLimit = appSettings.StarsG2StarMagLimit;

                // Read from the settings property StarsDrawUsingSpectralTYpe, spelled as that
                // class defines it; ResetAllToDefaultValues writes the same name.
                StarsDrawUsingSpectralColour = appSettings.StarsDrawUsingSpectralTYpe;

                //DSObjects
                DSOGalaxySize = appSettings.DSOGalaxySize;
                // DSOGlobClusterSize and DSOOpenClutsreSize are the property names in
                // MyAppSettings, and ResetAllToDefaultValues uses the same spellings, so renaming
                // one side alone breaks the build.
                DSOGlobularSize = appSettings.DSOGlobClusterSize;
                DSOOpenClusterSize = appSettings.DSOOpenClutsreSize;
                DSOPlanetaryNebSize = appSettings.DSOPlanetaryNebSize;
                DSONebulaeSize = appSettings.DSONebulaeSize;
                DSOQuasarSize = appSettings.DSOQuasarSize;
                DSOCometSize = appSettings.DSOCometSize;
                DSONGCSize = appSettings.DSONGCSize;
                DSOMeteorRadiantSize = appSettings.DSOMeteorRadiantSize;
                DSOQuasarsToMag = appSettings.DSOQuasarsToMag;


                //Solar System Planets
                SolarSystemShowPlanetsAndSunBelowHorizon = (Boolean)appSettings.SolarSystemShowPlanetsandSunBelowHorizon;
                SolarSystemPlanetSize = (int)appSettings.SolarSystemPlanetSize;


                //Colours

                ColourChartConstNames = (Color)tcolor.ConvertFromString((String)appSettings.ColourChartConstNamesColour);
                ColourChartObjectText = (Color)tcolor.ConvertFromString((String)appSettings.ColourChartObjectTextColour);
                ColourChartConstShapes = (Color)tcolor.ConvertFromString((String)appSettings.ColourChartConstShapesColour);
                ColourChartConstBorderLine = (Color)tcolor.ConvertFromString((String)appSettings.ColourChartConstBorderColour);
                ColourChartCelestialEquatorLine = (Color)tcolor.ConvertFromString((String)appSettings.ColourChartCelestialEquator);
                ColourChartEclipticLine = (Color)tcolor.ConvertFromString((String)appSettings.ColourChartEclipticLine);
                ColourChartGridAxisLines = (Color)tcolor.ConvertFromString((String)appSettings.ColourChartGridAxisLineColour);
                ColourChartGridRADecLines = (Color)tcolor.ConvertFromString((String)appSettings.ColourChartGridRADecLineColour);
                ColourChartGridAltAzLines = (Color)tcolor.ConvertFromString((String)appSettings.ColourChartGridAltAzLineColour);
                ColourChartBackground = (Color)tcolor.ConvertFromString((String)appSettings.ColourChartBackgroundColour);
                ColourChartBelowHorizon = (Color)tcolor.ConvertFromString((String)appSettings.ColourChartBelowHorizon);

                // Both Milky Way colours are parsed even when the matching Show flag is false.
                MilkyWayDrawAsLine = (Boolean)appSettings.MilkyWayDrawAsLine;
                MilkyWayInnerRegionColour = (Color)tcolor.ConvertFromString((String)appSettings.MilkyWayInnerRegionColour);
                MilkyWayOuterRegionColour = (Color)tcolor.ConvertFromString((String)appSettings.MilkyWayOuterRegionColour);
                MilkyWayShowInnerRegion = (Boolean)appSettings.MilkyWayShowInnerRegion;
                MilkyWayShowOuterRegion = (Boolean)appSettings.MilkyWayShowOuterRegion;

                // The Alt/Az graph colours are loaded only here and by a reload;
                // setBWOrCurrentColours never touches them.
                ColourAltAzGraphBorderLine = (Color)tcolor.ConvertFromString((String)appSettings.ColourAltAzGraphBorderLine);
                ColourAltAzGphBackground = (Color)tcolor.ConvertFromString((String)appSettings.ColourAltAzGphBackground);
                ColourAltAzGph3DBorder = (Color)tcolor.ConvertFromString((String)appSettings.ColourAltAzGph3DBorder);
                ColourAltAzGraphDataLines = (Color)tcolor.ConvertFromString((String)appSettings.ColourAltAzGraphDataLines);
                ColourAltAzGraphContainerBackgroundStart = (Color)tcolor.ConvertFromString((String)appSettings.ColourAltAzGraphContainerBackgroundStart);
                ColourAltAzGraphContainerBackgroundEnd = (Color)tcolor.ConvertFromString((String)appSettings.ColourAltAzGraphContainerBackgroundEnd);
                ColourAltAzGraphNight = (Color)tcolor.ConvertFromString((String)appSettings.ColourAltAzGraphNight);
                ColourAltAzAltGraphLabel = (Color)tcolor.ConvertFromString((String)appSettings.ColourAltAzAltGraphLabel);

                //Fonts

                TypeConverter conv = TypeDescriptor.GetConverter(typeof(Font));


                FontChartConstellationName = (Font)conv.ConvertFromString((String)appSettings.FontChartConstellationName);
                FontChartConstellationObject = (Font)conv.ConvertFromString((String)appSettings.FontChartConstellationObject);
                FontChartGridAxisLabels = (Font)conv.ConvertFromString((String)appSettings.FontChartGridAxisLabels);
                FontChartGridRADecLabels = (Font)conv.ConvertFromString((String)appSettings.FontChartGridRADecLabels);
                FontChartGridAltAzLabels = (Font)conv.ConvertFromString((String)appSettings.FontChartGridAltAzLabels);

                // NGC Parameters

                NGCFilterActive = (String)appSettings.NGCFilterActive;

                NGCShowNGCorICorBoth = (String)appSettings.NGCShowNGCorICorBoth;
                // Several NGC settings have different names in the file: Brightness for Bright,
                // BrightnessExclude and SizeExclude for the two ExcludeUnknown flags, and Globs,
                // Open, Pnebs and Nebs for GC, OC, PN and NEB.
                NGCBrightThreshold = (int)appSettings.NGCBrightnessThreshold;
                NGCSizeThreshold = (int)appSettings.NGCSizeThreshold;
                NGCExcludeUnknownBrightness = (Boolean)appSettings.NGCBrightnessExclude;
                NGCExcludeUnknownSize = (Boolean)appSettings.NGCSizeExclude;
                NGCShowIfDimmerThan = (Boolean)appSettings.NGCShowIfDimmerThan;
                NGCShowIfSmallerThan = (Boolean)appSettings.NGCShowIfSmallerThan;
                NGCShowGAL = (Boolean)appSettings.NGCShowGalaxies;
                NGCShowGC = (Boolean)appSettings.NGCShowGlobs;
                NGCShowOther = (Boolean)appSettings.NGCShowOther;
                NGCShowOC = (Boolean)appSettings.NGCShowOpen;
                NGCShowPN = (Boolean)appSettings.NGCShowPnebs;
                NGCShowNEB = (Boolean)appSettings.NGCShowNebs;
                NGCShowStars = (Boolean)appSettings.NGCShowStars;
                NGCBestDisplayCaldwell = (Boolean)appSettings.NGCBestDisplayCaldwell;
                NGCBestDisplayMessier = (Boolean)appSettings.NGCBestDisplayMessier;

                //HyperLEDA parameters
                HyperLedaShowGalaxies = (Boolean)appSettings.HyperLedaShowGalaxies;
                HyperLedaShowGalaxyVariations = (Boolean)appSettings.HyperLedaShowGalaxyVariations;
                HyperLedaShowQuasars = (Boolean)appSettings.HyperLedaShowQuasars;
                HyperLedaShowStars = (Boolean)appSettings.HyperLedaShowStars;
                HyperLedaShowOtherDSO = (Boolean)appSettings.HyperLedaShowOtherDSO;
                HyperLedaExcludeOther = (Boolean)appSettings.HyperLedaExcludeOther;

                // UCAC4 parameters

                UCAC4Enabled = (Boolean)appSettings.UCAC4Enabled;
                UCAC4DataPath = (String)appSettings.UCAC4DataPath;
                UCAC4SearchBoxSizeXDegrees = (double)appSettings.UCAC4FOVXdegrees;
                UCAC4SearchBoxSizeYDegrees = (double)appSettings.UCAC4FOVYdegrees;
                UCAC4showCCDFOV = (Boolean)appSettings.UCAC4ShowCCDFOV;
                UCAC4showCCDFOVX = (int)appSettings.UCAC4CCDFOVX;
                UCAC4showCCDFOVY = (int)appSettings.UCAC4CCDFOVY;
                UCAC4mainMenuRA = (double)appSettings.UCAC4mainMenuRA;
                UCAC4mainMenuDec =  (double)appSettings.UCAC4mainMenuDec;


                // ASCOM Parameters
                ASCOMEnabled = (Boolean)appSettings.ASCOMEnabled;
                ASCOMShowMountPosition = (Boolean)appSettings.ASCOMShowMountPosition;
                ASCOMDisplayMountRefreshSecs = (double)appSettings.ASCOMDisplayMountRefreshSecs;
                ASCOMChartDtmComparisonWarning = (Boolean)appSettings.ASCOMChartDtmComparisonWarning;
                ASCOMSystemDtmComparisonWarning = (Boolean)appSettings.ASCOMSystemDtmComparisonWarning;
                ASCOMAltWarning = (Boolean)appSettings.ASCOMAltWarning;
                ASCOMZeroAltStop = (Boolean)appSettings.ASCOMZeroAltStop;
                ASCOMmountDisplayType = (int)appSettings.ASCOMmountDisplayType;
                ASCOMmountDisplaySize = (int)appSettings.ASCOMmountDisplaySize;
                ASCOMmountDisplayLineSize = (int)appSettings.ASCOMmountDisplayLineSize;
                ASCOMmountDisplayColour = (Color)tcolor.ConvertFromString((String)appSettings.ASCOMmountDisplayColour);
                ASCOMmountSlewAltitudeWarningDegrees = (int)appSettings.ASCOMmountSlewAltitudeWarningDegrees;
                ASCOMUserSelectedTelescope = (String)appSettings.ASCOMUserSelectedTelescope;

                // The custom location parts are copied as whole numbers; no decimal coordinate is
                // built for them here.
                customLocation1Name = appSettings.customLocation1Name;
                customLocation2Name = appSettings.customLocation2Name;
                customLocation3Name = appSettings.customLocation3Name;
                customLocation1LongDeg = appSettings.customLocation1LongDeg;
                customLocation1LongMins = appSettings.customLocation1LongMins;
                customLocation1LongSecs = appSettings.customLocation1LongSecs;
                customLocation1LatDeg = appSettings.customLocation1LatDeg;
                customLocation1LatMins = appSettings.customLocation1LatMins;
                customLocation1LatSecs = appSettings.customLocation1LatSecs;
                customLocation2LongDeg = appSettings.customLocation2LongDeg;
                customLocation2LongMins = appSettings.customLocation2LongMins;
                customLocation2LongSecs = appSettings.customLocation2LongSecs;
                customLocation2LatDeg = appSettings.customLocation2LatDeg;
                customLocation2LatMins = appSettings.customLocation2LatMins;
                customLocation2LatSecs = appSettings.customLocation2LatSecs;
                customLocation3LongDeg = appSettings.customLocation3LongDeg;
                customLocation3LongMins = appSettings.customLocation3LongMins;
                customLocation3LongSecs = appSettings.customLocation3LongSecs;
                customLocation3LatDeg = appSettings.customLocation3LatDeg;
                customLocation3LatMins = appSettings.customLocation3LatMins;
                customLocation3LatSecs = appSettings.customLocation3LatSecs;
                // The comet and agenda values are read last, so a failure anywhere above leaves
                // them at their previous values.
                CometLastDataLoadDate = appSettings.CometLastDataLoadDate;
                CometDataURL = appSettings.CometDataURL;
                AgendaAddMsgAcknowledge = appSettings.AgendaAddMsgAcknowledge;
            }
            catch (Exception ex)
            {
                // Every failure in the method ends here, and the exception message and this
                // method's name go to EvroRio.AwbMsg.MsgFatal. Fields assigned before the failure
                // keep their new values.
                EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }

        }

        ///
        /// Sets the Star Charts to Current User Colours or B&W depending on value
        ///
        public static void setBWOrCurrentColours(Boolean pBlackWhite)
        {
            // Changes only the seven colours listed in both branches. The RA/Dec and Alt/Az grid
            // lines, the celestial equator, the below-horizon colour and the Alt/Az graph colours
            // keep their current values either way. Nothing is saved, so the next InitGlobals,
            // which every setter calls, brings back the saved colours.
            try
            {
                // The true branch gives black drawing on a white background, for all seven
                // colours.
                if (pBlackWhite == true)
                {
                    ColourChartBackground = Color.White;
                    ColourChartConstShapes = Color.Black;
                    ColourChartConstBorderLine = Color.Black;
                    ColourChartConstNames = Color.Black;
                    ColourChartObjectText = Color.Black;
                    ColourChartGridAxisLines = Color.Black;
                    ColourChartEclipticLine = Color.Black;

                }
                else
                {
                    // The false branch reads the colours from the file rather than from any
                    // in-memory copy, so it restores the saved values even after the statics were
                    // changed.
                    MyAppSettings appSettings = MyAppSettings.Load(globalConsts.MySettingsFile);
                    System.ComponentModel.TypeConverter tcolor = System.ComponentModel.TypeDescriptor.GetConverter(typeof(System.Drawing.Color));

                    ColourChartBackground = (Color)tcolor.ConvertFromString((String)appSettings.ColourChartBackgroundColour);
                    ColourChartConstShapes = (Color)tcolor.ConvertFromString((String)appSettings.ColourChartConstShapesColour);
                    ColourChartConstBorderLine = (Color)tcolor.ConvertFromString((String)appSettings.ColourChartConstBorderColour);
                    ColourChartConstNames = (Color)tcolor.ConvertFromString((String)appSettings.ColourChartConstNamesColour);
                    ColourChartObjectText = (Color)tcolor.ConvertFromString((String)appSettings.ColourChartObjectTextColour);
                    ColourChartGridAxisLines = (Color)tcolor.ConvertFromString((String)appSettings.ColourChartGridAxisLineColour);
                    ColourChartEclipticLine = (Color)tcolor.ConvertFromString((String)appSettings.ColourChartEclipticLine);
                }
            }
            catch (Exception ex)
            {
                EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        ///
        /// gets the Diameters of the DSOs from the global settings which the User can change
        /// via the user input interface
        ///
        public static DrawConstObject.DSOSizes getDSOdrawingSizes()
        {
            // Copies the current size statics into one DSOSizes value for the drawing code.
            // Because dsoSize is declared without new and then returned, the language requires
            // every field of the DSOSizes struct to be assigned first. A field added to the struct
            // therefore needs its own line here, or this method no longer compiles.
            try
            {
                DrawConstObject.DSOSizes dsoSize;

                dsoSize.galaxy = DSOGalaxySize;
                dsoSize.globClutser = DSOGlobularSize;
                dsoSize.openCluster = DSOOpenClusterSize;
                dsoSize.planetNeb = DSOPlanetaryNebSize;
                // The single nebula size is used for both the diffuse and the emission nebula
                // fields.
                dsoSize.diffuseNeb = DSONebulaeSize;
                dsoSize.emissionNeb = DSONebulaeSize;
                // Planets take SolarSystemPlanetSize rather than a DSO setting.
                dsoSize.planet = SolarSystemPlanetSize;
                dsoSize.quasar = DSOQuasarSize;
                dsoSize.comet = DSOCometSize;
                dsoSize.ngcObject = DSONGCSize;
                dsoSize.meteorShower = DSOMeteorRadiantSize;
                // The variable-star fields named for magnitude 3 are filled from the globals named
                // for magnitude 5, which InitGlobals loads from the StarsVarStar...Mag5Size
                // properties.
                dsoSize.varStarBrighterMag3 = StarsVarStarBrighterMag5Size;
                dsoSize.varStarDimmerMag3 = StarsVarStarDimmerMag5Size;
                dsoSize.varStarDimmerMag8 = StarsVarStarDimmerMag8Size;
                dsoSize.dblStarBrighterMag3 = StarsDblStarBrightestMag3Size;
                dsoSize.dblStarDimmerMag3 = StarsDblStarDimmerMag3Size;
                dsoSize.g2Star = StarsG2StarSize;
                dsoSize.lx200Star = 16; // this is fixed and always will be.
                return dsoSize;
            }
            catch (Exception ex)
            {
                // After reporting the error, execution falls through to the return below. A new
                // DSOSizes() has every field at zero, lx200Star included.
                EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            // only reached after an error, so return the default sizes.
            return new DrawConstObject.DSOSizes();
        }


        ///
        /// Resets all user settings to defaults in ObreFenettings.mySettings
        ///
        public static void ResetAllToDefaultValues()
        {
            // Starts from a new MyAppSettings instead of loading the file, so any property not
            // assigned below is saved with the value a new instance has. The whole default set is
            // then saved, and InitGlobals rebuilds the statics from it.
            try
            {
                MyAppSettings mySettings = new MyAppSettings();
                // These converters write the default fonts and colours in the same string form
                // that InitGlobals later parses with ConvertFromString, so the defaults survive
                // the trip through the file.
                TypeConverter conv = TypeDescriptor.GetConverter(typeof(System.Drawing.Font));
                TypeConverter tcolor = TypeDescriptor.GetConverter(typeof(System.Drawing.Color));


                // Two default fonts: the larger one for constellation names, and the smaller one
                // for object text and all grid labels.
                Font fontSmall = new Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point);
                string sfontSmall = conv.ConvertToString(fontSmall);
                Font fontNormal = new Font("Microsoft Sans Serif", 12F, FontStyle.Regular, GraphicsUnit.Point);
                string sfontNormal = conv.ConvertToString(fontNormal);

                // Each colour is converted to a string once here, and that string is reused for
                // every setting below that shares the colour.
                Color colorGreen = Color.Green;
                String sColorGreen = tcolor.ConvertToString(colorGreen);

                Color colorBlack = Color.Black;
                String sColorBlack = tcolor.ConvertToString(colorBlack);

                Color colorBlue = Color.Blue;
                String sColorBlue = tcolor.ConvertToString(colorBlue);

                Color colorGrey = Color.Gray;
                String sColorGrey = tcolor.ConvertToString(colorGrey);

                Color colorWhite = Color.White;
                String sColorWhite = tcolor.ConvertToString(colorWhite);

                Color colorMoccasin = Color.Moccasin;
                String sColorMoccasin = tcolor.ConvertToString(colorMoccasin);

                Color colorCornFlwrBlue = Color.CornflowerBlue;
                String sColorCornFlwrBlue = tcolor.ConvertToString(colorCornFlwrBlue);

                Color colorDarkGrey = Color.DarkGray;
                String sColorDarkGray = tcolor.ConvertToString(colorDarkGrey);

                Color colorLightBlue = Color.LightBlue;
                String sColorLightBlue = tcolor.ConvertToString(colorLightBlue);

                Color colorDeepSkyBlue = Color.DeepSkyBlue;
                String sColorDeepSkyBlue = tcolor.ConvertToString(colorDeepSkyBlue);

                Color colorSkyBlue = Color.SkyBlue;
                String sColorSkyBlue = tcolor.ConvertToString(colorSkyBlue);

                Color colorNavy = Color.Navy;
                String sColorNavy = tcolor.ConvertToString(colorNavy);

                Color colorLightPink = Color.LightPink;
                String sColorLightPink = tcolor.ConvertToString(colorLightPink);

                Color colorYellow = Color.Yellow;
                String sColorYellow = tcolor.ConvertToString(colorYellow);

                Color colorMagenta = Color.Magenta;
                String sColorMagenta = tcolor.ConvertToString(colorMagenta);

                // FromArgb with three arguments gives a fully opaque colour. It has no known name,
                // so the converter writes it as its components instead of a name.
                Color colorDarkGrey64 = System.Drawing.Color.FromArgb(64, 64, 64);
                String sColorDarkGrey64 = tcolor.ConvertToString(colorDarkGrey64);

                Color colorHorizon = System.Drawing.Color.FromArgb(255, 224, 192);
                String sColorHorizon = tcolor.ConvertToString(colorHorizon);

                Color colorBlueGreen = System.Drawing.Color.FromArgb(192, 255, 255);
                String sColorBlueGreen = tcolor.ConvertToString(colorBlueGreen);


                // Writing true here sets StartupFirstUse again; ResetFirstUse is the only other
                // method that writes it.
                mySettings.StartupFirstUse = true;
                // This must be a system time zone id, because InitGlobals passes it to
                // FindSystemTimeZoneById; Mono knows the IANA ids only.
                mySettings.UserTZID = "Europe/London";
                // The default location is 52°0'0" North, 1°30'0" West. InitGlobals turns it into
                // latitude 52 and longitude -1.5, given that HmsToDecimal returns 52 and 1.5.
                mySettings.UserLatitudeDegs = 52;
                mySettings.UserLatitudeMins = 0;
                mySettings.UserLatitudeSecs = 0;
                mySettings.UserLongitudeDegs = 1;
                mySettings.UserLongitudeMins = 30;
                mySettings.UserLongitudeSecs = 0;
                mySettings.UserLongitudeEastWest = "West";
                mySettings.UserLatitudeNorthSouth = "North";
                mySettings.StartupMDIGradient = true;
                mySettings.StartupMDISolidColour = sColorBlue;
                mySettings.StartupColourMDIGradientStart = sColorBlue;
                mySettings.StartupColourMDIGradientEnd = sColorBlack;
                mySettings.StarChartAutoIncreaseGridOnHighZoom = true;
                mySettings.StartupShowPlanisphereScreen = false;
                mySettings.StartupShowAltitudeAzimuthScreen = false;
                mySettings.StartupPlanisphereMaximised = true;
                mySettings.StartupAltAzMaximised = true;
                mySettings.StartupMDIMaximised = true;
                mySettings.StartupConstViewMaximised = false;
                mySettings.StarsDrawUsingSpectralTYpe = true;
                mySettings.SolarSystemShowPlanetsandSunBelowHorizon = true;
                // The chart refreshes every 15 seconds, and the time buttons step by 5 minutes.
                mySettings.StarChartAutoRefreshSecs = 15;
                mySettings.StarChartStarTimeButtonMinuteIncrement = 5;

                // The default slew minimum altitudes are 15 for alignment stars and 30 for
                // deep-sky and solar system objects.
                mySettings.StarChartSlewAlignMinAlt = 15;
                mySettings.StarChartSlewDSOMinAlt = 30;
                mySettings.StarChartSlewSolarSystemMinAlt = 30;


                mySettings.DSOQuasarsToMag = 16;  //quasar magnitude limiter.
                // Stored as a whole percent; InitGlobals scales 25 down to 0.25.
                mySettings.StarsZoomFactor = 25;
                // The chart background and the below-horizon area both default to black.
                mySettings.ColourChartBackgroundColour = sColorBlack;
                mySettings.ColourChartBelowHorizon = sColorBlack;
                mySettings.ColourChartConstShapesColour = sColorMagenta;
                mySettings.ColourChartObjectTextColour = sColorSkyBlue;
                mySettings.ColourChartConstNamesColour = sColorYellow;
                mySettings.ColourChartConstBorderColour = sColorLightPink;
                mySettings.ColourChartEclipticLine = sColorBlue;
                mySettings.ColourChartCelestialEquator = sColorWhite;
                mySettings.ColourChartGridAxisLineColour = sColorDarkGray;
                mySettings.ColourChartGridRADecLineColour = sColorWhite;
                mySettings.ColourChartGridAltAzLineColour = sColorWhite;
                // The Alt/Az graph uses the three custom colours built above, along with named
                // colours.
                mySettings.ColourAltAzGraphBorderLine = sColorDarkGrey64;
                mySettings.ColourAltAzGphBackground = sColorCornFlwrBlue;
                mySettings.ColourAltAzGph3DBorder = sColorHorizon;
                mySettings.ColourAltAzGraphDataLines = sColorBlue;
                mySettings.ColourAltAzGraphContainerBackgroundStart = sColorBlueGreen;
                mySettings.ColourAltAzGraphContainerBackgroundEnd = sColorDeepSkyBlue;
                mySettings.ColourAltAzGraphNight = sColorGrey;
                mySettings.ColourAltAzAltGraphLabel = sColorWhite;

                // The Milky Way is drawn as filled regions, with only the inner region shown by
                // default.
                mySettings.MilkyWayDrawAsLine = false;
                mySettings.MilkyWayInnerRegionColour = sColorBlue;
                mySettings.MilkyWayOuterRegionColour = sColorGrey;
                mySettings.MilkyWayShowInnerRegion = true;
                mySettings.MilkyWayShowOuterRegion = false;

                mySettings.AgendaAddMsgAcknowledge = "Y";


                // Text flags: "Y" turns the NGC filter on, and "NGC" is the default choice for
                // NGCShowNGCorICorBoth.
                mySettings.NGCFilterActive = "Y";
                mySettings.NGCShowNGCorICorBoth = "NGC";
                // Thresholds of 11 for brightness and 4 for size; objects of unknown brightness or
                // size are kept, not excluded.
                mySettings.NGCBrightnessThreshold = 11;
                mySettings.NGCSizeThreshold = 4;
                mySettings.NGCBrightnessExclude = false;
                mySettings.NGCSizeExclude = false;
                mySettings.NGCShowIfDimmerThan = true;
                mySettings.NGCShowIfSmallerThan = true;
                mySettings.NGCShowGalaxies = true;
                mySettings.NGCShowGlobs = true;
                mySettings.NGCShowOther = true;
                mySettings.NGCShowOpen = true;
                mySettings.NGCShowPnebs = true;
                mySettings.NGCShowNebs = true;
                mySettings.NGCShowStars = true;
                mySettings.NGCBestDisplayCaldwell = false;
                mySettings.NGCBestDisplayMessier = false;

                // HyperLeda shows galaxies, galaxy variations and quasars by default, and leaves
                // out stars and other DSOs.
                mySettings.HyperLedaShowGalaxies = true;
                mySettings.HyperLedaShowGalaxyVariations = true;
                mySettings.HyperLedaShowQuasars = true;
                mySettings.HyperLedaShowStars = false;
                mySettings.HyperLedaShowOtherDSO = false;
                mySettings.HyperLedaExcludeOther = true;

                // Constellation names use the larger font; the other four font settings share the
                // smaller one.
                mySettings.FontChartConstellationName = sfontNormal;
                mySettings.FontChartConstellationObject = sfontSmall;
                mySettings.FontChartGridAxisLabels = sfontSmall;
                mySettings.FontChartGridRADecLabels = sfontSmall;
                mySettings.FontChartGridAltAzLabels = sfontSmall;

                // UCAC4 is off by default and has an empty data path; the user must supply a path
                // before enabling it.
                mySettings.UCAC4DataPath = "";
                mySettings.UCAC4Enabled = false;
                mySettings.UCAC4FOVXdegrees = 1.0; //degrees along RA
                mySettings.UCAC4FOVYdegrees = 1.0; //degrees along Dec
                mySettings.UCAC4ShowCCDFOV = false;
                mySettings.UCAC4CCDFOVX = 17; // graphically displayed rectangle to show user specified the CCD FOV size
                mySettings.UCAC4CCDFOVY = 13;
                // This default search centre is stored in the same units that
                // SetUCAC4MainMenuRADEC writes.
                mySettings.UCAC4mainMenuRA = 16.694722;
                mySettings.UCAC4mainMenuDec = 36.459722;

                // ASCOM is off by default, but all its warnings and the zero-altitude stop are on,
                // so they already apply once the user enables it.
                mySettings.ASCOMEnabled = false;
                mySettings.ASCOMShowMountPosition = true;
                mySettings.ASCOMChartDtmComparisonWarning = true;
                mySettings.ASCOMSystemDtmComparisonWarning = true;
                mySettings.ASCOMAltWarning = true;
                mySettings.ASCOMZeroAltStop = true;
                mySettings.ASCOMmountDisplayType = 2;
                mySettings.ASCOMmountDisplaySize = 20;
                mySettings.ASCOMmountDisplayLineSize = 1;
                mySettings.ASCOMmountDisplayColour = sColorYellow;
                // The mount position display refreshes every 4 seconds, and the slew altitude
                // warning is set at 20.
                mySettings.ASCOMDisplayMountRefreshSecs = 4;
                mySettings.ASCOMmountSlewAltitudeWarningDegrees = 20;
                mySettings.ASCOMUserSelectedTelescope = "";

                // Most symbol sizes default to 12; meteor radiants default to 20.
                mySettings.DSOGalaxySize = 12;
                mySettings.DSOGlobClusterSize = 12;
                mySettings.DSOOpenClutsreSize = 12;
                mySettings.DSOPlanetaryNebSize = 12;
                mySettings.DSONebulaeSize = 12;
                mySettings.DSOQuasarSize = 12;
                mySettings.SolarSystemPlanetSize = 12;
                mySettings.DSOCometSize = 12;
                mySettings.DSONGCSize = 12;
                mySettings.DSOMeteorRadiantSize = 20;

                // Variable-star sizes shrink from 8 to 6 to 4 as the magnitude bands get dimmer,
                // and the variable star display limit is 10.
                mySettings.StarsVarStarBrighterMag5Size = 8;
                mySettings.StarsVarStarDimmerMag5Size = 6;
                mySettings.StarsVarStarDimmerMag8Size = 4;
                
                mySettings.StarsVarDisplayLimit = 10;
                // Loading of the GCVS and WDS data is delayed by default.
                mySettings.StarsDelayGCVSloading = true;
                mySettings.StarsDblStarBrighterMag3Size = 10;
                mySettings.StarsDblStarDimmerMag3Size = 6;
                mySettings.StarsDelayWDSloading = true;
                mySettings.StarsG2StarSize = 6;
                mySettings.StarsG2StarMagLimit = 8;

                // Clocks are hidden by default and refresh every 5 seconds once shown.
                mySettings.StarChartShowClocks = false;
                mySettings.SyncToSystemStarCharts = true;
                mySettings.StarChartShowClocksRefreshSecs = 5;
                mySettings.StarChartsShowStarNamesAndBayer = true;

                // The three custom locations are reset to placeholder names at 0°0'0" for both
                // coordinates.
                mySettings.customLocation1Name= "Location 1";
                mySettings.customLocation2Name = "Location 2";
                mySettings.customLocation3Name = "Location 3";
                mySettings.customLocation1LongDeg = 0;
                mySettings.customLocation1LongMins = 0;
                mySettings.customLocation1LongSecs = 0;
                mySettings.customLocation1LatDeg = 0;
                mySettings.customLocation1LatMins = 0;
                mySettings.customLocation1LatSecs = 0;
                mySettings.customLocation2LongDeg = 0;
                mySettings.customLocation2LongMins = 0;
                mySettings.customLocation2LongSecs = 0;
                mySettings.customLocation2LatDeg = 0;
                mySettings.customLocation2LatMins = 0;
                mySettings.customLocation2LatSecs = 0;
                mySettings.customLocation3LongDeg = 0;
                mySettings.customLocation3LongMins = 0;
                mySettings.customLocation3LongSecs = 0;
                mySettings.customLocation3LatDeg = 0;
                mySettings.customLocation3LatMins = 0;
                mySettings.customLocation3LatSecs = 0;

                CometLastDataLoadDate = DateTime.MinValue;
                // Default source for comet data; SetLastCometDataLoadDate records when a load last
                // happened.
                mySettings.CometDataURL = "https://www.minorplanetcenter.net/iau/MPCORB/CometEls.txt";

                // Save must come before InitGlobals, because InitGlobals reads the file and not
                // mySettings.
                mySettings.Save(globalConsts.MySettingsFile);
                InitGlobals();
            }
            catch (Exception ex)
            {
                // A failure before Save leaves the file and the statics unchanged, apart from
                // CometLastDataLoadDate if that assignment had already run.
                EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }


        ///
        /// Sets the users Longitude and Latitude in my.Settings after converting.
        /// converts decimal longitude and Latitude to degs minutes/seconds which is the format
        /// used in my.Settings. the global variables for Longitude and Latitude are initialised.
        ///
        public static void setUsersLocation(double pLat, double pLong)
        {
            // Takes signed decimal degrees, negative for south and west, and writes them to the
            // statics at once. It then stores the absolute values as degrees, minutes and whole
            // seconds plus hemisphere text, saves, and reloads everything.
            try
            {
                // Loaded before any static is touched, so if Load fails the statics stay as they
                // were.
                MyAppSettings appSettings = MyAppSettings.Load(globalConsts.MySettingsFile);

                EvroRio.Calculatiions calculations = new EvroRio.Calculatiions();

                // InitGlobals later replaces these two values with ones rebuilt from the rounded
                // seconds. For example, 51.50001 has about 0.036 seconds, which rounds to 0, so
                // UserLatitude ends up as 51.5.
                UserLongitude = pLong;  // without this having to restart the app we manually update here too.
                UserLatitude = pLat;

                // convert decimal to h m s and save in my.settings in degs mins secs format

                int degs = 0;
                int mins = 0;
                double secs = 0;


                // The sign is removed because it is saved separately as hemisphere text. If
                // DecimalToHMS splits 33.5 into 33, 30 and 0, then -33.5 is stored as 33°30'0"
                // with "South".
                calculations.DecimalToHMS(Math.Abs(pLat), ref degs, ref mins, ref secs);
                appSettings.UserLatitudeDegs = degs;
                appSettings.UserLatitudeMins = mins;
                // Seconds are rounded to whole numbers. Math.Round's default rounds halves to
                // even, so 12.6 becomes 13 and 12.5 becomes 12.
                appSettings.UserLatitudeSecs = (int)Math.Round(secs);

                calculations.DecimalToHMS(Math.Abs(pLong), ref degs, ref mins, ref secs);
                appSettings.UserLongitudeDegs = degs;
                appSettings.UserLongitudeMins = mins;
                appSettings.UserLongitudeSecs = (int)Math.Round(secs);

                // Only a negative value gives "West", so a longitude of zero is saved as "East".
                // These strings match the exact "West" and "South" tests in InitGlobals.
                if (pLong < 0)
                {
                    appSettings.UserLongitudeEastWest = "West";
                }
                else
                {
                    appSettings.UserLongitudeEastWest = "East";
                }

                // A latitude of zero is saved as "North".
                if (pLat < 0)
                {
                    appSettings.UserLatitudeNorthSouth = "South";
                }
                else
                {
                    appSettings.UserLatitudeNorthSouth = "North";
                }

                // Saving before InitGlobals lets the reload see the new degrees, minutes, seconds
                // and hemispheres.
                appSettings.Save(globalConsts.MySettingsFile);
                InitGlobals();

            }
            catch (Exception ex)
            {
                // A failure after Load leaves UserLatitude and UserLongitude holding the new
                // values while the file may still hold the old ones.
                EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }


        ///
        /// Sets whether ASCOM telescope control is enabled and persists it to the settings.
        ///
        public static void setASCOMenabled(Boolean pStatus)
        {
            // Follows the usual Load, change, Save, InitGlobals pattern. The full reload also
            // discards in-memory changes, such as black-and-white colours set by
            // setBWOrCurrentColours.
            try
            {
                MyAppSettings appSettings = MyAppSettings.Load(globalConsts.MySettingsFile);

                appSettings.ASCOMEnabled = pStatus;

                appSettings.Save(globalConsts.MySettingsFile);
                InitGlobals();

            }
            catch (Exception ex)
            {
                EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }


        ///
        /// If there is a user input RA and Dec from a main screen that has UCAC4 external data
        /// then save this for the next time we use this chart frome the Starchart Data Search dialog
        ///
        public static void SetUCAC4MainMenuRADEC(double pRACentre, double pDecCentre)
        {
            // Stores both values as given, with no range check. They reach UCAC4mainMenuRA and
            // UCAC4mainMenuDec through the reload.
            try
            {
                MyAppSettings appSettings = MyAppSettings.Load(globalConsts.MySettingsFile);

                appSettings.UCAC4mainMenuDec = (double)pDecCentre;
                appSettings.UCAC4mainMenuRA = (double)pRACentre;
                appSettings.Save(globalConsts.MySettingsFile);
                InitGlobals();
            }
            catch (Exception ex)
            {
                EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }



        ///
        /// Sets the last date that the comet data file was loaded to prevent downloads taking place
        /// for every new chart.   Persists to the user settings for this app.
        ///
        public static void SetLastCometDataLoadDate(DateTime pDate)
        {
            // Saves the date and reloads, which updates CometLastDataLoadDate from the file.
            try
            {
                MyAppSettings appSettings = MyAppSettings.Load(globalConsts.MySettingsFile);

                appSettings.CometLastDataLoadDate = pDate;
                appSettings.Save(globalConsts.MySettingsFile);
                InitGlobals();
            }
            catch (Exception ex)
            {
                EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }


        ///
        /// Sets the users last selected telescope.
        ///
        public static void SetUserTelescope(String pScope)
        {
            try
            {
                // only change it if the string is not blank
                MyAppSettings appSettings = MyAppSettings.Load(globalConsts.MySettingsFile);
                // An empty string keeps the stored name, but the file is still saved and reloaded.
                // A name made only of spaces has a non-zero length and is stored. A null argument
                // throws at Length and ends in the catch without saving.
                if (pScope.Length > 0)
                {
                    appSettings.ASCOMUserSelectedTelescope = pScope;
                }
                appSettings.Save(globalConsts.MySettingsFile);
                InitGlobals();

            }
            catch (Exception ex)
            {
                EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }


        ///
        /// Sets the StartupFirstUse in settings to control the display of welcome form when first used.
        ///
        /// The welcome form is shown open the first use of an app.
        /// The user can choose not to show this by setting this value to false in the my.settings of the app.
        ///
        public static void ResetFirstUse(Boolean pState)
        {
            // Stores pState exactly as given: true makes the next InitGlobals report first use,
            // and false clears it.
            try
            {
                MyAppSettings appSettings = MyAppSettings.Load(globalConsts.MySettingsFile);
                appSettings.StartupFirstUse = pState;
                appSettings.Save(globalConsts.MySettingsFile);
                InitGlobals();

            }
            catch (Exception ex)
            {
                EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

    }
}
