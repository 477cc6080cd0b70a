/*
 * Holds one star from a bright-star list, built once in the constructor from catalogue fields and
 * sexagesimal coordinates. The constructor fills every property, formats RA and declination as
 * zero-padded text, and also converts both to decimal numbers through a Calculatiions instance.
 * After construction the properties are plain get/set pairs over private fields, so nothing keeps
 * the text and decimal coordinates in step if either is changed later.
 */
using System;
using EvroRio;

namespace astro
{
    public class BrightestStarsList
    {
        private string _name;
        private string _constCode;
        private double _visMag;
        private double _absMag;
        private string _designation;
        private string _spectralType;
        private string _notes;
        private string _raStr;
        private string _decStr;
        /// <summary>
        /// Each instance creates its own Calculatiions, and only the constructor uses it.
        /// </summary>
        private readonly Calculatiions calc = new Calculatiions();
        private double _dec;
        private double _RA;

        /// <summary>
        /// RA comes in hours, minutes and seconds, and declination comes unsigned plus a separate
        /// sign string.
        /// </summary>
        public BrightestStarsList(string pname, string pconstCode, double pVisualMag, double pAbsMag, 
                                    string pStarLetter, string pspectralType, string pnotes, 
                                    int praHrs, int praMins, double praSecs,
                                    string pdecSign, int pdecDegs, int pdecMins, double pdecSecs)
        {
            name = pname;
            ConstCode = pconstCode;
            // Magnitudes are rounded to two decimal places on the way in, so 0.034 is stored as
            // 0.03.
            magV = Math.Round(pVisualMag, 2);
            magAbs = Math.Round(pAbsMag, 2);
            spectralType = pspectralType;
            letter = pStarLetter;
            notes = pnotes;

            // Seconds are cut to whole digits in the text but kept in ra.
            raStr = praHrs.ToString("00") + ":" + praMins.ToString("00") + ":" + Math.Floor(praSecs).ToString("00");
            // pdecSign is prefixed exactly as given, so "+" with 8, 12 and 5.9 yields "+08:12:05",
            // while an empty sign yields "08:12:05" with no sign character.
            decStr = pdecSign+pdecDegs.ToString("00") + ":" + pdecMins.ToString("00") + ":" + Math.Floor(pdecSecs).ToString("00");

            // ra is built from hour inputs, unlike ChartStarsList, whose ra is divided by 15
            // before it is formatted as hours.
            ra = calc.HmsToDecimal(praHrs, praMins, praSecs);
            // Degrees, minutes and seconds are converted with the same sexagesimal routine as
            // hours.
            dec = calc.HmsToDecimal(pdecDegs, pdecMins, pdecSecs);
            // Only the exact string "-" negates; any other sign text leaves dec positive.
            if(pdecSign == "-")
            {
                dec = -dec;
            }
        }

        public string name
        {
            get { return _name; }
            set { _name = value; }
        }
        public string ConstCode
        {
            get { return _constCode; }
            set { _constCode = value; }
        }
        public double magV
        {
            get { return _visMag; }
            set { _visMag = value; }
        }
        public double magAbs
        {
            get { return _absMag; }
            set { _absMag = value; }
        }
        public string letter
        {
            get { return _designation; }
            set { _designation = value; }
        }
        public string spectralType
        {
            get { return _spectralType; }
            set { _spectralType = value; }
        }
        public string notes
        {
            get { return _notes; }
            set { _notes = value; }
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
        /// <summary>
        /// Setting dec or ra does not rebuild decStr or raStr, so a caller that changes one must
        /// update the other itself.
        /// </summary>
        public double dec
        {
            get { return _dec; }
            set { _dec = value; }
        }

        public double ra
        {
            get { return _RA; }
            set { _RA = value; }
        }
    }
}
