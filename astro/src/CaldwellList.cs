/*
 * Represents one Caldwell catalogue entry, filled entirely by its constructor from catalogue
 * fields and sexagesimal coordinates. The constructor stores the text fields unchanged, builds a
 * combined NGC/IC label, and formats RA and declination as zero-padded text. It also converts both
 * coordinates to decimal values through its own Calculatiions instance and negates the declination
 * for a minus sign. The properties are plain get/set pairs afterwards, so derived values such as
 * ngcStr, raStr and ra are not refreshed when their source properties change.
 */
using System;
using System.Globalization;
using EvroRio;

namespace astro
{
    /// <summary>
    /// One row of the Caldwell list, which keeps both formatted and decimal coordinates.
    /// </summary>
    public class CaldwellList
    {
        private int _nbr;
        private string _type;
        private string _name;
        private string _constCode;
        private double _magnitude;
        private string _raStr;
        private string _decStr;
        private double _ra;
        private double _dec;
        private string _dist;
        private string _howBig;
        private string _description;
        /// <summary>
        /// The NGC or IC number and its prefix are kept separately, as well as joined into ngcStr.
        /// </summary>
        private int _ngcICnbr;
        private string _ngc_ic;
        private string _ngcStr;
        private readonly Calculatiions calc = new Calculatiions();
        
        public CaldwellList(int pnbr, string ptype, string pName, string pconstCode, double pmagnitude, 
                                                    int praHrs, int praMins, double praSecs, string pdecSign, int pdecDegs, int pdecMins, double pdecSecs, 
                                                    string pdist, string phowBig, string pDescription, int pngcICnbr, string pngcIc)
        {
            nbr = pnbr;
            type = ptype;
            name = pName;
            constCode = pconstCode;
            // Magnitude is rounded to one decimal place here, while the brightest-stars list keeps
            // two.
            magV = Math.Round(pmagnitude, 1);
            // Distance and size stay as free text and are not parsed, so any units or ranges in
            // them are kept as given.
            dist = pdist;
            size = phowBig;
            notes = pDescription;
            ngcICnbr = pngcICnbr;
            ngcIc = pngcIc;
            // Joins the prefix and the number with no separator. For example, "NGC" and 7000 give
            // "NGC7000".
            ngcStr = pngcIc + pngcICnbr.ToString(CultureInfo.InvariantCulture);

            // Seconds are shown cut to a whole number, while ra keeps the fractional value.
            raStr = praHrs.ToString("00") + ":" + praMins.ToString("00") + ":" + Math.Floor(praSecs).ToString("00");
            // The sign text is copied in front of the padded degrees, so a sign of "-" with 0, 30
            // and 15.7 gives "-00:30:15".
            decStr = pdecSign + pdecDegs.ToString("00") + ":" + pdecMins.ToString("00") + ":" + Math.Floor(pdecSecs).ToString("00");
            ra = calc.HmsToDecimal(praHrs, praMins, praSecs);
            // The declination magnitude is converted first and the sign is applied afterwards, so
            // -00:30 still comes out negative.
            dec = calc.HmsToDecimal(pdecDegs, pdecMins, pdecSecs);
            // The match is exact and ordinal, so " -" with a leading space, or a Unicode minus
            // sign, keeps dec positive while decStr still shows that sign text.
            if (pdecSign == "-")
            {
                dec = -dec;
            }
        }
        public int nbr
        {
            get { return _nbr; }
            set { _nbr = value; }
        }
        public string type
        {
            get { return _type; }
            set { _type = value; }
        }
        public string name
        {
            get { return _name; }
            set { _name = value; }
        }
        public string constCode
        {
            get { return _constCode; }
            set { _constCode = value; }
        }
        public double magV
        {
            get { return _magnitude; }
            set { _magnitude = value; }
        }
        public string dist
        {
            get { return _dist; }
            set { _dist = value; }
        }
        public string size
        {
            get { return _howBig; }
            set { _howBig = value; }
        }
        public string notes
        {
            get { return _description; }
            set { _description = value; }
        }
        /// <summary>
        /// Changing ngcICnbr or ngcIc after construction leaves ngcStr holding the old combined
        /// label.
        /// </summary>
        public int ngcICnbr
        {
            get { return _ngcICnbr; }
            set { _ngcICnbr = value; }
        }
        public string ngcIc
        {
            get { return _ngc_ic; }
            set { _ngc_ic = value; }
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
        /// dec and ra hold the decimal values computed in the constructor, and assigning them does
        /// not touch decStr or raStr.
        /// </summary>
        public double dec
        {
            get { return _dec; }
            set { _dec = value; }
        }
        public double ra
        {
            get { return _ra; }
            set { _ra = value; }
        }
        public string ngcStr
        {
            get { return _ngcStr; }
            set { _ngcStr = value; }
        }
    }
}
