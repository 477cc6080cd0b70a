/*
 * Represents one city in a location list, holding its country, name and coordinates. The
 * constructor stores the decimal longitude and latitude through string properties that parse back
 * into double fields. It then splits each coordinate through Calculatiions.DecimalToHMS into
 * degree, minute and second text with an explicit sign.
 */
using EvroRio;

namespace astro
{
    // ReSharper disable once InconsistentNaming
    public class cityList
    {
        private string _country;
        private string _city;
        private double _longitude;
        private double _latitude;
        private string _longitudeStr;
        private string _latitudeStr;
        private readonly Calculatiions calc = new Calculatiions();

        /// <summary>
        /// Keeps the coordinates as decimal values, behind string properties, and also as
        /// degree-minute-second text.
        /// </summary>
        public cityList(string pcountry, string pcity, double plongitude, double platitude)
        {
            // These locals are passed by ref and reused for both conversions, so the latitude call
            // overwrites the longitude parts.
            var argDeg = 0;
            var min = 0;
            double sec = 0;

            country = pcountry;
            city = pcity;
            // The values round-trip through strings in the current culture.
            longitude = plongitude.ToString();
            latitude = platitude.ToString();

            calc.DecimalToHMS(plongitude, ref argDeg, ref min, ref sec);
            // Longitude has three padded digits and always carries a sign; for example, -2.5 gives
            // "-002° 30' 00\"".
            longitudeStr = (plongitude < 0 ? "-" : "+") + System.Math.Abs(argDeg).ToString("000") + globalConsts.gDeg + " " + min.ToString("00") +
                           "' " + sec.ToString("00") + '\"';

            calc.DecimalToHMS(platitude, ref argDeg, ref min, ref sec);
            // Latitude pads degrees to two digits, enough for its range of up to 90, while
            // longitude uses three for values up to 180.
            latitudeStr = (platitude < 0 ? "-" : "+") + System.Math.Abs(argDeg).ToString("00") + globalConsts.gDeg + " " + min.ToString("00") + "' " +
                          sec.ToString("00") + '\"';
        }
        public string country
        {
            get { return _country; }
            set { _country = value; }
        }
        public string city
        {
            get { return _city; }
            set { _city = value; }
        }
        /// <summary>
        /// The value is stored as a double but exposed as a string, so reading it returns the
        /// number formatted in the current culture.
        /// </summary>
        public string longitude
        {
            get { return _longitude.ToString(); }
            set { _longitude = System.Convert.ToDouble(value); }
        }
        public string latitude
        {
            get { return _latitude.ToString(); }
            set { _latitude = System.Convert.ToDouble(value); }
        }
        public string longitudeStr
        {
            get { return _longitudeStr; }
            set { _longitudeStr = value; }
        }
        public string latitudeStr
        {
            get { return _latitudeStr; }
            set { _latitudeStr = value; }
        }
    }
}
