/*
 * Holds one constellation record. The constructor sets the name, code, RA-0h spanning flag and the
 * two midpoint coordinates. The star and object lists and the area stay at their defaults (null
 * for strings, 0 for the area) until they are set through their properties. The class does no
 * validation or conversion.
 */
namespace astro
{
    public class ConstellationList
    {
        private string _name;
        private string _code;
        private string _spanRA0hrYN;
        private double _RAMidPoint;
        private double _decMidPoint;
        private string _firstMagStars;
        private int _areaSqDegrees;
        private string _messierObjects;
        private string _caldwellObjects;

        /// <summary>
        /// The parameter RAMidPoint has no p prefix, unlike the others. It is assigned to the
        /// raMidPoint property, not to itself.
        /// </summary>
        public ConstellationList(string pname, string pcode, string pspanRA0hrYn, double RAMidPoint, 
                                 double pDecMidPoint)
        {
            ConstCode = pcode;
            name = pname;
            spanRa0hrYn = pspanRA0hrYn;
            raMidPoint = RAMidPoint;
            decMidPoint = pDecMidPoint;
        }
        public string ConstCode
        {
            get { return _code; }
            set { _code = value; }
        }
        public string name
        {
            get { return _name; }
            set { _name = value; }
        }
        /// <summary>
        /// The flag is stored as a string rather than a bool, and its values are whatever the
        /// caller passes. Nothing here checks them.
        /// </summary>
        public string spanRa0hrYn
        {
            get { return _spanRA0hrYN; }
            set { _spanRA0hrYN = value; }
        }
        public double raMidPoint
        {
            get { return _RAMidPoint; }
            set { _RAMidPoint = value; }
        }
        public string firstMagStars
        {
            get { return _firstMagStars; }
            set { _firstMagStars = value; }
        }
        /// <summary>
        /// Stays 0 unless it is set after construction, so 0 can mean either "not set" or a real
        /// value.
        /// </summary>
        public int areaSqDegrees
        {
            get { return _areaSqDegrees; }
            set { _areaSqDegrees = value; }
        }
        public string messierObjects
        {
            get { return _messierObjects; }
            set { _messierObjects = value; }
        }
        public string caldwellObjects
        {
            get { return _caldwellObjects; }
            set { _caldwellObjects = value; }
        }
        public double decMidPoint
        {
            get { return _decMidPoint; }
            set { _decMidPoint = value; }
        }
    }
}
