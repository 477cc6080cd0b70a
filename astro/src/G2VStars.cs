/*
 * Holds one star record built from fixed-layout catalogue text. The constructor reformats the RA
 * and dec strings into colon-separated form, rounds the magnitude to one decimal, and stores the
 * HIP number and spectral type as given.
 */
using System;

namespace astro
{
    public class G2VStars
    {
        public G2VStars(int pHip, string pRA, string pdec, double pMag, string pspectralType)
        {
            // Takes the character pairs at positions 1–2, 4–5 and 7–8 and skips position 0. For
            // example, "x12x34x56" becomes "12:34:56". A string shorter than 9 characters throws,
            // and nothing here catches it.
            raStr = pRA.Substring(1, 2) + ":" + pRA.Substring(4, 2) + ":" + pRA.Substring(7, 2);
            // Keeps character 0 as the sign, so "+05x07x09" becomes "+05:07:09".
            decStr = pdec.Substring(0, 1) + pdec.Substring(1, 2) + ":" + pdec.Substring(4, 2) + ":" + pdec.Substring(7, 2);
            hip = pHip;
            magV = Math.Round(pMag,1);
            spectraltype = pspectralType;
        }
        private int _hip;
        private string _raStr;
        private string _decStr;
        private double _mag;
        private string _spectraltype;
        public int hip
        {
            get { return _hip; }
            set { _hip = value; }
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
        public double magV
        {
            get { return _mag; }
            set { _mag = value; }
        }
        public string spectraltype
        {
            get { return _spectraltype; }
            set { _spectraltype = value; }
        }
    }
}
