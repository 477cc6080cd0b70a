/*
 * Holds one quasar entry with name, constellation, redshift and distance as text, rounded
 * magnitudes, and RA and dec built both as display text and as decimal values through
 * HmsToDecimal. The declination sign arrives last among the dec parts and is applied after
 * conversion.
 */
using System;

namespace astro;

public class QuasarsList
{
    #region Setters and Getters

    /// <summary>
    /// The backing field is _object, but the public name is name.
    /// </summary>
    private string _object;
    public string name
    {
        get { return _object; }
        set { _object = value; }
    }
    private string _constCode;
    public string constCode
    {
        get { return _constCode; }
        set { _constCode = value; }
    }
    /// <summary>
    /// The redshift is kept as the text passed in pz and is not parsed.
    /// </summary>
    private string _z;
    public string redshift
    {
        get { return _z; }
        set { _z = value; }
    }
    private double _magnitude;
    public double magV
    {
        get { return _magnitude; }
        set { _magnitude = value; }
    }
    private double _AbsMagnitude;
    public double absMagnitude
    {
        get { return _AbsMagnitude; }
        set { _AbsMagnitude = value; }
    }
    private string _dist;
    public string dist
    {
        get { return _dist; }
        set { _dist = value; }
    }
    private string _notes;
    public string notes
    {
        get { return _notes; }
        set { _notes = value; }
    }

    private string _raStr;
    public string raStr
    {
        get { return _raStr; }
        set { _raStr = value; }
    }
    private string _decStr;
    public string decStr
    {
        get { return _decStr; }
        set { _decStr = value; }
    }

    private double _ra;
    private double _dec;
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
    #endregion

    /// <summary>
    /// One calculator per entry, created at construction for the RA and dec conversions.
    /// </summary>
    readonly EvroRio.Calculatiions calc = new();

    // Constructor
    public QuasarsList(string pname, string pconstCode,
                      int praHrs, int praMins, double praSecs,
                      int pdecDegs, int pdecMins, double pdecSecs, string pdecSign,
                      string pz, double pmagnitude, double pAbsMagnitude, string pDist, string pnotes 
                       )
    {
        name = pname;
        constCode = pconstCode;
        redshift = pz;
        magV = Math.Round(pmagnitude, 1);
        // Both magnitudes round to one decimal, so -26.68 becomes -26.7.
        absMagnitude = Math.Round(pAbsMagnitude,1);
        dist = pDist;
        notes = pnotes;
        // Double seconds are cut to two whole digits, so 59.7 shows as "59".
        raStr = praHrs.ToString("00") + ":" + praMins.ToString("00") + ":" + Math.Floor(praSecs).ToString("00");
        decStr = pdecSign + pdecDegs.ToString("00") + ":" + pdecMins.ToString("00") + ":" + Math.Floor(pdecSecs).ToString("00");
        ra =calc.HmsToDecimal(praHrs, praMins, praSecs);
        dec = calc.HmsToDecimal(pdecDegs, pdecMins, pdecSecs);
        // A "-" sign negates the converted value and any other sign leaves it positive; with 0
        // degrees, the sign still affects the minutes and seconds part.
        if (pdecSign == "-") { dec = -dec; }
    } // end constructor


} // end class list
