/*
 * Holds the program's user preferences as one flat set of public read/write properties and moves
 * them to and from an XML file with XmlSerializer. Load reads a whole file at a given path into a
 * new instance, and Save writes the current instance back, replacing the file. Each property maps
 * to an XML element of the same name, so the property names also define the file format.
 */
#pragma warning disable
using System.IO;
using System.Xml.Serialization;

namespace astro.BAL
{
    /// <summary>
    /// XmlSerializer needs a public parameterless constructor; none is declared, so the implicit
    /// one serves, and every property starts at its type default (false, 0, null,
    /// DateTime.MinValue) until Load or a caller sets it.
    /// </summary>
    public class MyAppSettings
    {

        /// <summary>
        /// An element missing from the file leaves its property at the default, so a file written
        /// before a property existed still loads, with that setting at false, 0 or null.
        /// </summary>
        public bool StartupFirstUse { get; set; }

        /// <summary>
        /// Stored as free text; nothing in this class checks that it names a real time zone.
        /// </summary>
        public string UserTZID { get; set; }

        /// <summary>
        /// Position is split into whole degrees, minutes and seconds with no range enforced here,
        /// so minutes or seconds outside 0–59 load and save unchanged.
        /// </summary>
        public int UserLatitudeDegs { get; set; }

        public int UserLatitudeMins { get; set; }

        public int UserLatitudeSecs { get; set; }

        public int UserLongitudeDegs { get; set; }

        public int UserLongitudeMins { get; set; }

        public int UserLongitudeSecs { get; set; }

        /// <summary>
        /// The hemisphere for each coordinate is kept in its own string, separate from the degree,
        /// minute and second fields.
        /// </summary>
        public string UserLongitudeEastWest { get; set; }

        public string UserLatitudeNorthSouth { get; set; }

        public bool StartupShowPlanisphereScreen { get; set; }

        public bool StartupShowAltitudeAzimuthScreen { get; set; }

        public bool StartupPlanisphereMaximised { get; set; }
        public bool StartupAltAzMaximised { get; set; }

        public bool StartupMDIMaximised { get; set; }

        public bool StartupMDIGradient { get; set; }

        /// <summary>
        /// Colours throughout are held as strings; their format is set by the code that writes and
        /// reads them, not by this class.
        /// </summary>
        public string StartupColourMDIGradientStart { get; set; }

        public string StartupColourMDIGradientEnd { get; set; }

        public string StartupMDISolidColour { get; set; }

        public bool StartupConstViewMaximised { get; set; }

        /// <summary>
        /// The XML element name is the property name exactly as spelled, case included, so renaming
        /// this or any property makes Load ignore the old element and leave the renamed property at
        /// its default.
        /// </summary>
        public bool StarsDrawUsingSpectralTYpe { get; set; }

        public bool StarChartAutoIncreaseGridOnHighZoom { get; set; }

        /// <summary>
        /// Interval, increment and size settings are plain ints with no bounds here; a zero or
        /// negative value is stored and returned as given.
        /// </summary>
        public int StarChartAutoRefreshSecs { get; set; }

        public int StarChartStarTimeButtonMinuteIncrement { get; set; }

        public int StarChartSlewAlignMinAlt { get; set; }

        public int StarChartSlewDSOMinAlt { get; set; }

        public int StarChartSlewSolarSystemMinAlt { get; set; }

        public bool StarChartShowClocks { get; set; }

        public bool SyncToSystemStarCharts { get; set; }

        public bool StarChartsShowStarNamesAndBayer { get; set; }

        public int StarChartShowClocksRefreshSecs { get; set; }

        public int DSOQuasarsToMag { get; set; }

        public int StarsZoomFactor { get; set; }

        public string ColourChartBackgroundColour { get; set; }
        public string ColourChartBelowHorizon { get; set; }
        public string ColourChartConstShapesColour { get; set; }
        public string ColourChartObjectTextColour { get; set; }
        public string ColourChartConstNamesColour { get; set; }
        public string ColourChartConstBorderColour { get; set; }
        public string ColourChartEclipticLine { get; set; }
        public string ColourChartCelestialEquator { get; set; }
        public string ColourChartGridAxisLineColour { get; set; }
        public string ColourChartGridRADecLineColour { get; set; }
        public string ColourChartGridAltAzLineColour { get; set; }
        public string ColourAltAzGraphBorderLine { get; set; }
        public string ColourAltAzGphBackground { get; set; }
        public string ColourAltAzGph3DBorder { get; set; }
        public string ColourAltAzGraphDataLines { get; set; }
        public string ColourAltAzGraphContainerBackgroundStart { get; set; }
        public string ColourAltAzGraphContainerBackgroundEnd { get; set; }
        public string ColourAltAzGraphNight { get; set; }
        public string ColourAltAzAltGraphLabel { get; set; }

        public bool MilkyWayDrawAsLine { get; set; }

        public string MilkyWayInnerRegionColour { get; set; }

        public string MilkyWayOuterRegionColour { get; set; }

        public bool MilkyWayShowInnerRegion { get; set; }

        public bool MilkyWayShowOuterRegion { get; set; }
  
        public string AgendaAddMsgAcknowledge { get; set; }

        /// <summary>
        /// NGCFilterActive and NGCShowNGCorICorBoth are strings rather than bools or enums, so
        /// their accepted values are decided by the code that reads them.
        /// </summary>
        public string NGCFilterActive { get; set; }
        public string NGCShowNGCorICorBoth { get; set; }
        public int NGCBrightnessThreshold { get; set; }

        public int NGCSizeThreshold { get; set; }

        public bool NGCBrightnessExclude { get; set; }
        public bool NGCSizeExclude { get; set; }
        public bool NGCShowIfDimmerThan { get; set; }
        public bool NGCShowIfSmallerThan { get; set; }
        public bool NGCShowGalaxies { get; set; }
        public bool NGCShowGlobs { get; set; }
        public bool NGCShowOther { get; set; }
        public bool NGCShowOpen { get; set; }
        public bool NGCShowPnebs { get; set; }
        public bool NGCShowNebs { get; set; }
        public bool NGCShowStars { get; set; }
        public bool NGCBestDisplayCaldwell { get; set; }
        public bool NGCBestDisplayMessier { get; set; }

        public bool HyperLedaShowGalaxies { get; set; }
        public bool HyperLedaShowGalaxyVariations { get; set; }
        public bool HyperLedaShowQuasars { get; set; }
        public bool HyperLedaShowStars { get; set; }
        public bool HyperLedaShowOtherDSO { get; set; }
        public bool HyperLedaExcludeOther { get; set; }

        public string FontChartConstellationName { get; set; }
        public string FontChartConstellationObject { get; set; }
        public string FontChartGridAxisLabels { get; set; }

        public string FontChartGridRADecLabels { get; set; }

        public string FontChartGridAltAzLabels { get; set; }

        public string UCAC4DataPath { get; set; }

        public bool UCAC4Enabled { get; set; }

        /// <summary>
        /// XmlSerializer writes doubles in a culture-invariant form, so a file saved under one
        /// regional setting reads back with the same values under another.
        /// </summary>
        public double UCAC4FOVXdegrees { get; set; }

        public double UCAC4FOVYdegrees { get; set; }
        public bool UCAC4ShowCCDFOV { get; set; }
        public int UCAC4CCDFOVX { get; set; }
        public int UCAC4CCDFOVY { get; set; }
        public double UCAC4mainMenuRA { get; set; }

        public double UCAC4mainMenuDec { get; set; }

        public bool ASCOMEnabled { get; set; }

        public bool ASCOMShowMountPosition { get; set; }

        public bool ASCOMChartDtmComparisonWarning { get; set; }

        public bool ASCOMSystemDtmComparisonWarning { get; set; }

        public bool ASCOMAltWarning { get; set; }

        public bool ASCOMZeroAltStop { get; set; }

        public int ASCOMmountDisplayType { get; set; }

        public int ASCOMmountDisplaySize { get; set; }

        public int ASCOMmountDisplayLineSize { get; set; }

        public string ASCOMmountDisplayColour { get; set; }

        public double ASCOMDisplayMountRefreshSecs { get; set; }
        public int ASCOMmountSlewAltitudeWarningDegrees { get; set; }
        public string ASCOMUserSelectedTelescope { get; set; }

        public int DSOGalaxySize { get; set; }

        public int DSOGlobClusterSize { get; set; }

        public int DSOOpenClutsreSize { get; set; }

        public int DSOPlanetaryNebSize { get; set; }

        public int DSONebulaeSize { get; set; }

        public int DSOQuasarSize { get; set; }

        public int DSOCometSize { get; set; }

        public int DSONGCSize { get; set; }

        public int DSOMeteorRadiantSize { get; set; }

        public bool SolarSystemShowPlanetsandSunBelowHorizon { get; set; }

        public int SolarSystemPlanetSize { get; set; }

        public int StarsVarStarBrighterMag5Size { get; set; }

        public int StarsVarStarDimmerMag5Size { get; set; }

        public int StarsVarStarDimmerMag8Size { get; set; }

        public int StarsVarDisplayLimit { get; set; }

        public bool StarsDelayGCVSloading { get; set; }

        public int StarsDblStarBrighterMag3Size { get; set; }

        public int StarsDblStarDimmerMag3Size { get; set; }

        public bool StarsDelayWDSloading { get; set; }

        public int StarsG2StarSize { get; set; }

        public int StarsG2StarMagLimit { get; set; }

        /// <summary>
        /// Up to three extra named locations, each with its own degree, minute and second longitude
        /// and latitude; unlike the user's location they carry no hemisphere string.
        /// </summary>
        public string customLocation1Name { get; set; }

        public string customLocation2Name { get; set; }

        public string customLocation3Name { get; set; }

        public int customLocation1LongDeg { get; set; }

        public int customLocation1LongMins { get; set; }

        public int customLocation1LongSecs { get; set; }

        public int customLocation1LatDeg { get; set; }

        public int customLocation1LatMins { get; set; }

        public int customLocation1LatSecs { get; set; }

        public int customLocation2LongDeg { get; set; }

        public int customLocation2LongMins { get; set; }

        public int customLocation2LongSecs { get; set; }

        public int customLocation2LatDeg { get; set; }

        public int customLocation2LatMins { get; set; }

        public int customLocation2LatSecs { get; set; }

        public int customLocation3LongDeg { get; set; }

        public int customLocation3LongMins { get; set; }

        public int customLocation3LongSecs { get; set; }

        public int customLocation3LatDeg { get; set; }

        public int customLocation3LatMins { get; set; }

        public int customLocation3LatSecs { get; set; }

        /// <summary>
        /// Serialized as an xs:dateTime string; when absent from the file it stays
        /// DateTime.MinValue.
        /// </summary>
        public System.DateTime CometLastDataLoadDate { get; set; }

        /// <summary>
        /// The address Comets > Download reads the comet elements file from.
        /// </summary>
        public string CometDataURL { get; set; }

        /// <summary>
        /// Static and returns a new object rather than filling an existing one. A missing file
        /// throws FileNotFoundException and XML that doesn't match the class makes Deserialize
        /// throw InvalidOperationException; neither is caught here.
        /// </summary>
        public static MyAppSettings Load(string pConfigPath)
        {
            // Load and Save each build their own serializer, so neither depends on an earlier call
            // having been made.
            var vXmlSerializer = new XmlSerializer(typeof(MyAppSettings));

            // The using block closes the reader even when Deserialize throws, so a failed load
            // does not keep the file open.
            using (var vReader = new StreamReader(pConfigPath))
                return (MyAppSettings)vXmlSerializer.Deserialize(vReader);
        }

        /// <summary>
        /// Writes every public property of this instance to the path, overwriting any existing
        /// file; StreamWriter creates the file if it is absent but throws
        /// DirectoryNotFoundException if its folder is missing.
        /// </summary>
        public void Save(string pConfigPath)
        {
            var vXmlSerializer = new XmlSerializer(typeof(MyAppSettings));

            // The using block flushes and closes the writer, which is what gets the whole XML
            // document onto disk.
            using (var vWriter = new StreamWriter(pConfigPath))
                vXmlSerializer.Serialize(vWriter, this);
        }
    }
}
