using System.Drawing;

namespace astro
{
    /// <summary>
    /// Shared chart layout constants and default fonts, brought in by a static using.
    /// </summary>
    public class  constDataItems
    {       
        // Default spacing of grid values
        public const int gDefaultDecDegreesAxisSpacing = 10;
        public const int gDefaultRAMinutesAxisSpacing  = 60;
        /// <summary>
        /// Space in pixels kept around the chart grid for axis labels.
        /// </summary>
        public const int GRID_MARGIN = 75;   // pixels

        public const int TEXT_OFF = 12;

        // The font values that should be used for all text on the chart - Try not to modify this... Try to use the one below instead
        private const string FONT_NAME = "Microsoft Sans Serif";
        private const double FONT_SIZE = 8;
        private const FontStyle FONT_STYLE_REG = FontStyle.Regular;
        private const FontStyle FONT_STYLE_ITL = FontStyle.Italic;

        //The default font that will be used for object & normal labels if user does not define one
        public static readonly Font ObjectLabelFontNoItalic = new Font(FONT_NAME, (float)FONT_SIZE, FONT_STYLE_REG);
        public static readonly Font ObjectLabelFontItalic = new Font(FONT_NAME, (float)FONT_SIZE, FONT_STYLE_ITL);

        public static readonly Font GidLabelSmallFont = new Font(FONT_NAME, (float)FONT_SIZE, FONT_STYLE_REG);

        /// <summary>
        /// Working state for the constellation chart currently being drawn, including its RA/Dec
        /// extents and pixel scale.
        /// </summary>
        public struct currConst
        {
            public string code;
            public string name;
            public string spanRA0HrYN;
            public double gridCentreRA;
            public double gridCentreDec;
            public int endRA;
            public int startRA;
            public int endDec;
            public int startDec;
            /// <summary>
            /// Marks a region that crosses 0h RA, where the end RA is numerically less than the
            /// start.
            /// </summary>
            public bool span0hrs;
            public string drawShape;
            /// <summary>
            /// drawShape is compared against this value to pick polar drawing, which uses
            /// PolarYorigin and PolarPixelsPerMin.
            /// </summary>
            public const string drawShapePolar = "POLAR";
            public double pixelsPerRAMin;
            public double pixelsPerDecMin;
            public int PolarYorigin;
            public double PolarPixelsPerMin;
        }
    }
}
