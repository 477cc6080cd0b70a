/*
 * Represents one star plotted on the chart, taking coordinates already in decimal form and
 * deriving display text from them. The constructor stores the catalogue fields and converts RA
 * from degrees to hours through Calculatiions.DecimalToHMS. It passes declination to the same
 * routine as given, then builds zero-padded strings with an explicit sign on declination. Later
 * property changes do not rebuild raStr or decStr.
 */
using System;
using EvroRio;

namespace astro
{
    /// <summary>
    /// A star shown on the chart. Coordinates arrive as decimal degrees and are formatted for
    /// display.
    /// </summary>
    public class ChartStarsList
    {
        private string _id;
        private double _vmag;
        private string _spectralType;
        private double _ra;
        private double _dec;
        private string _saoNbr;
        private string _notes;
        private string _starName;
        private string _raStr;
        private string _decStr;
        private readonly Calculatiions calc = new Calculatiions();
        public ChartStarsList(string pid, double pvmag, string pSpectralType, double pra, double pdec, string pSaoNbr, string pnotes, string pStarName)
        {
            // The components start at zero because they are passed by ref, and the language
            // requires ref arguments to be definitely assigned.
            int rahr=0;int raMin=0;double raSec=0;
            int decDeg=0;int decMin=0;double decSec=0;
            id = pid;
            vmag = pvmag;
            spectralType = pSpectralType;
            ra = pra;
            dec = pdec;
            saoNbr = pSaoNbr;
            notes = pnotes;
            starName = pStarName;

            // RA is given in degrees and divided by 15 to get hours; for example, 90 degrees gives
            // 06:00:00.
            calc.DecimalToHMS(ra / 15, ref rahr, ref raMin, ref raSec);
            // Declination is already in degrees, so it is split as it is, with no division by 15.
            calc.DecimalToHMS(dec, ref decDeg, ref decMin, ref decSec);

            // Seconds are floored before padding, so 59.9 seconds shows as 59 rather than rounding
            // up to 60.
            raStr = rahr.ToString("00") + ":" + raMin.ToString("00") + ":" + Math.Floor(raSec).ToString("00");
            // Math.Abs strips any sign from the degree part, so the sign is added only once, on
            // the next line.
            decStr = Math.Abs(decDeg).ToString("00") + ":" + decMin.ToString("00") + ":" + Math.Floor(decSec).ToString("00");
            // The sign comes from dec itself, because the degrees are 0 between 0 and -1 degree.
            decStr = (dec < 0 ? "-" : "+") + decStr;
        }
        public string id
        {
            get { return _id; }
            set { _id = value; }
        }
        public double vmag
        {
            get { return _vmag; }
            set { _vmag = value; }
        }
        public string spectralType
        {
            get { return _spectralType; }
            set { _spectralType = value; }
        }
        public double ra
        {
            get { return _ra; }
            set { _ra = value; }
        }
        public double dec
        {
            get { return _dec; }
            set { _dec = value; }
        }
        public string saoNbr
        {
            get { return _saoNbr; }
            set { _saoNbr = value; }
        }
        public string notes
        {
            get { return _notes; }
            set { _notes = value; }
        }
        public string starName
        {
            get { return _starName; }
            set { _starName = value; }
        }
        public string raStr
        {
            get { return _raStr; }
            set { _raStr = value; }
        }
        public string decStr
        {
            get { return _decStr; }
            set { _decStr = value; }
        }
    }
}
