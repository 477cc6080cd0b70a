/*
 * Holds one row for a constellation's object view, keeping every value as text. The constructor
 * copies the descriptive fields and builds zero-padded RA and declination strings from separate
 * hour, degree, minute and second parts.
 */
using System;
using EvroRio;

namespace astro
{
    /// <summary>
    /// Display-only version: the text is built from separate fields, and no decimal RA or Dec is
    /// stored.
    /// </summary>
    public class constViewConstObjectList
    {
        private string _source;
        private string _nbr;
        private string _type;
        private string _magnitude;
        private string _raStr;
        private string _decStr;
        private string _notes;

        /// <summary>
        /// Number and magnitude arrive as strings and are stored unchanged, and pdec is used only
        /// to choose the declination sign.
        /// </summary>
        public constViewConstObjectList(string psource, string pnbr, string ptype, string pmagnitude,
                                        int praHr, int praMins, double praSecs,
                                        int pdecDeg, int pdecMIns, double pdecSecs,
                                        string pnotes, double pdec)
        {
            var calc = new Calculatiions();
            source = psource;
            nbr = pnbr;
            type = ptype;
            // magnitude is kept as text, so blank or non-numeric entries pass through without any
            // error.
            magnitude = pmagnitude;
            notes = pnotes;

            // Seconds are floored before padding, so 3 h, 5 m and 7.8 s give "03:05:07".
            raStr = praHr.ToString("00") + ":" + praMins.ToString("00") + ":" + Math.Floor(praSecs).ToString("00");
            // The sign comes from pdec itself, because the degrees are 0 between 0 and -1 degree.
            decStr = (pdec < 0 ? "-" : "+") + Math.Abs(pdecDeg).ToString("00") + ":" + pdecMIns.ToString("00") + ":" + Math.Floor(pdecSecs).ToString("00");
        }
        public string source
        {
            get { return _source; }
            set { _source = value; }
        }
        public string nbr
        {
            get { return _nbr; }
            set { _nbr = value; }
        }
        public string type
        {
            get { return _type; }
            set { _type = value; }
        }
        public string magnitude
        {
            get { return _magnitude; }
            set { _magnitude = value; }
        }
        /// <summary>
        /// Like the other text properties, raStr and decStr can be reassigned freely, and nothing
        /// rebuilds them from coordinates.
        /// </summary>
        public string raStr
        { 
            get { return _raStr; }
            set { _raStr = value; } }
        public string decStr
        {
            get { return _decStr; }
            set { _decStr = value; }
        }
        public string notes
        {
            get { return _notes; }
            set { _notes = value; }
        }
    }
}
