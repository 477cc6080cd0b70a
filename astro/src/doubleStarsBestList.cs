/*
 * Holds one double-star entry. The constructor rounds the two magnitudes and the separation to one
 * decimal, builds "hh:mm" and sign-prefixed "dd:mm" display strings from integer parts, and
 * derives the numeric ra and dec through HmsToDecimal. Degrees and arc-minutes go through the same
 * conversion as hours and minutes. The dec sign is passed as its own string and applied
 * afterwards, so a declination with zero degrees and a negative sign can still come out negative.
 */
using System;
using EvroRio;

namespace astro
{
    public class doubleStarsBestList
    {
        private string _ConstCode;
        private string _letter;
        private string _saoNbr;
        private string _name;
        private double _mag1;
        private double _mag2;
        private double _separation;
        private string _notes;
        private string _raStr;
        private string _decStr;
        /// <summary>
        /// Each record creates its own Calculatiions instance for the two conversions in the
        /// constructor.
        /// </summary>
        private readonly Calculatiions calc = new Calculatiions();
        private double _dec;
        private double _RA;
        public doubleStarsBestList(string pLetter, string pconstCode, string psaoNbr, string pName, 
                                   double pMag1, double pMag2, double pSeparation,
                                    string pnotes,
                                    int praHrs, int praMins,
                                    string pdecSign, int pdecDegs, int pdecMins)
        {
            ConstCode = pconstCode;
            letter = pLetter;
            saoNbr = psaoNbr;
            name = pName;
            mag1 = Math.Round(pMag1, 1);
            mag2 = Math.Round(pMag2, 1);
            separation = Math.Round(pSeparation, 1);
            notes = pnotes;

            // Example: 5 hours and 7 minutes give "05:07". No seconds are taken, so RA has minute
            // precision in both forms.
            raStr = praHrs.ToString("00") + ":" + praMins.ToString("00");
            // The sign string is put in front exactly as passed, so "-", "+" or an empty string
            // appear as given.
            decStr = pdecSign+pdecDegs.ToString("00") + ":" + pdecMins.ToString("00");
            ra = calc.HmsToDecimal(praHrs, praMins, 0);
            // Degrees and arc-minutes are passed in the hours and minutes slots, with seconds at
            // 0.
            dec = calc.HmsToDecimal(pdecDegs, pdecMins,0);
            // Only an exact "-" makes the value negative. "+", an empty string or any other text
            // leaves it positive, including when pdecDegs is 0.
            if(pdecSign == "-")
            {
                dec = -dec;
            }
        }
        public string ConstCode
        {
            get { return _ConstCode; }
            set { _ConstCode = value; }
        }
        public string letter
        {
            get { return _letter; }
            set { _letter = value; }
        }
        public string saoNbr
        {
            get { return _saoNbr; }
            set { _saoNbr = value; }
        }
        public string name
        {
            get { return _name; }
            set { _name = value; }
        }
        public double mag1
        {
            get { return _mag1; }
            set { _mag1 = value; }
        }
        public double mag2
        {
            get { return _mag2; }
            set { _mag2 = value; }
        }
        public double separation
        {
            get { return _separation; }
            set { _separation = value; }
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
