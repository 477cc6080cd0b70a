/*
 * Holds application-wide constants: year limits, filter tab indexes, chart sizes, a zoom limit,
 * the degree sign, dash patterns, an error message and the settings file path. The static readonly
 * fields are computed once, when the class is first used.
 */
using System;

namespace astro
{
    public sealed class globalConsts
    {
        /// <summary>
        /// These are plain year numbers, not DateTime values.
        /// </summary>
        public const int MINDATE = 1900;
        public const int MAXDATE = 2100;

        #region globalConsts
        ////----------------------------------------------------------------------------------------
        // If this is set to true, the ASCOM.dll + simulation driver can read the Nexus and 
        // display telescope cursor but will not attempt to slew
        public const bool gDisableASCOMSlew = true;
        public const int gGVCSFilterTabIndex = 2;
        public const int gNGCFilterTabIndex = 6;
        public const int gNGCBestFilterTabIndex = 7;
        public const int gUCAC4FilterTabIndex = 8;
        public const int gChartObjectSize = 16;
        public const int gZoomMax = 30;
        /// <summary>
        /// U+00B0 is the degree sign. It is built from its code point instead of being written into
        /// the source text.
        /// </summary>
        public static readonly string gDeg = char.ConvertFromUtf32(0xB0);


        /// <summary>
        /// A readonly array fixes only the reference, so any code can still change its elements for
        /// every user of the array.
        /// </summary>
        public static readonly float[] gDashPattern1 = { 1, 5 };
        public static readonly float[] gDashPattern2 = { 1, 8 };
        public static readonly int gCalledFromResize = -9999;

        public const string gASCOMInstallError = "An error has been encountered attempting to access ASCOM components. Have you installed the ASCOM platform?";

        #endregion

        /// <summary>
        /// Built once from the current user's application data folder. The path uses a hard-coded
        /// backslash separator.
        /// </summary>
        public static readonly string MySettingsFile = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\AWBStarCharts\\MySettings.config";


        public const int SortIconWidth = 8;
        public const int SortIconHeight = 12;

    }
}
