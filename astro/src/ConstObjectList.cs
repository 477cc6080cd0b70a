/*
 * Holds one entry of an object list as a set of properties. The constructor only assigns its
 * arguments, with no parsing or checks. The display strings raStr and decStr are passed in
 * separately from the numeric ra and dec, and nothing keeps the two forms in step.
 */
namespace astro
{
    public class ConstObjectList
    {
        private string _source;
        private string _nbr;
        private string _type;
        private string _magnitude;
        private string _raStr;
        private string _decStr;
        private string _notes;
        private double _RA;
        private double _dec;
        /// <summary>
        /// The numeric pRA and pDec come before their string forms in the argument list. Passing
        /// the two pairs in the wrong order swaps numbers and text without any error.
        /// </summary>
        public ConstObjectList(string psource, string pnbr, string ptype, string pmagnitude, double pRA, double pDec, string pRAStr, string pDecStr, string pnotes)
        {
            source = psource;
            nbr = pnbr;
            type = ptype;
            magV = pmagnitude;
            notes = pnotes;
            raStr = pRAStr;
            decStr = pDecStr;
            ra = pRA;
            dec = pDec;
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
        /// <summary>
        /// The magnitude is kept as text, so comparing two values compares strings: "10.2" orders
        /// before "9.1".
        /// </summary>
        public string magV
        {
            get { return _magnitude; }
            set { _magnitude = value; }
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
        public string notes
        {
            get { return _notes; }
            set { _notes = value; }
        }
        /// <summary>
        /// Set only from the constructor's pRA, with no link to raStr.
        /// </summary>
        public double ra
        {
            get { return _RA; }
            set { _RA = value; }
        }
        public double dec
        {
            get { return _dec; }
            set { _dec = value; }
        }
    }
}
