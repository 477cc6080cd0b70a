/*
 * Holds one Messier catalogue entry and, at construction, builds both display strings and decimal
 * coordinates from the split hours, minutes, seconds and degree inputs. The decimal values come
 * from HmsToDecimal on the entry's calculator. The sign is a separate string applied afterwards,
 * and the NGC or IC reference is joined into one text key.
 */
using System;

namespace astro;

public class MessierList
{
    #region Setters and Getters

    private int _nbr;
    public int nbr
    {
        get { return _nbr; }
        set { _nbr = value; }
    }
    private string _type;
    public string type
    {
        get { return _type; }
        set { _type = value; }
    }
    private string _name;
    public string name
    {
        get { return _name; }
        set { _name = value; }
    }
    private string _constCode;
    public string constCode
    {
        get { return _constCode; }
        set { _constCode = value; }
    }
    /// <summary>
    /// The field is named _magnitude but is exposed as magV; it holds the constructor value rounded
    /// to one decimal.
    /// </summary>
    private double _magnitude;
    public double magV
    {
        get { return _magnitude; }
        set { _magnitude = value; }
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
    private double _RA;
    private double _dec;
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
    private string _dist;
    public string dist
    {
        get { return _dist; }
        set { _dist = value; }
    }
    private string _howBig;
    public string size
    {
        get { return _howBig; }
        set { _howBig = value; }
    }
    private string _description;
    public string notes
    {
        get { return _description; }
        set { _description = value; }
    }
    private int _ngcICnbr;
    public int ngcICnbr
    {
        get { return _ngcICnbr; }
        set { _ngcICnbr = value; }
    }
    private string _ngc_ic;
    public string ngcIc
    {
        get { return _ngc_ic; }
        set { _ngc_ic = value; }
    }
    private string _ngcStr;
    public string ngcStr
    {
        get { return _ngcStr; }
        set { _ngcStr = value; }
    }
    #endregion

    /// <summary>
    /// Each entry creates its own calculator when it is built, because the constructor needs it for
    /// the two conversions.
    /// </summary>
    readonly EvroRio.Calculatiions calc = new();

    // Constructor
    public MessierList(int pnbr, string ptype, string pName, string pconstCode, double pmagnitude,
                      int praHrs, int praMins, double praSecs,
                      string pdecSign, int pdecDegs, int pdecMins, double pdecSecs,
                      string pdist, string phowBig, string pDescription,
                      int pngcICnbr, string pngcIc)
    {
        nbr = pnbr;
        type = ptype;
        name = pName;
        constCode = pconstCode;
        // Rounded to one decimal, so 8.44 becomes 8.4.
        magV = Math.Round(pmagnitude, 1);
        dist = pdist;
        size = phowBig;
        notes = pDescription;
        ngcICnbr = pngcICnbr;
        ngcIc = pngcIc;
        // Prefix and number are joined with no space, in invariant culture, so a prefix "NGC" and
        // number 224 give "NGC224".
        ngcStr = pngcIc + pngcICnbr.ToString(System.Globalization.CultureInfo.InvariantCulture);

        // Seconds are doubles and are cut to whole digits, so 59.6 seconds shows as "59".
        raStr = praHrs.ToString("00") + ":" + praMins.ToString("00") + ":" + Math.Floor(praSecs).ToString("00");
        // The sign is its own argument because an int degrees value of 0 cannot carry a minus;
        // with sign "-", 0 degrees and 30 minutes, the text is "-00:30:00".
        decStr = pdecSign + pdecDegs.ToString("00") + ":" + pdecMins.ToString("00") + ":" + Math.Floor(pdecSecs).ToString("00");
        ra = calc.HmsToDecimal(praHrs, praMins, praSecs);
        dec = calc.HmsToDecimal(pdecDegs, pdecMins, pdecSecs);
        // HmsToDecimal is given unsigned degrees, so the sign is applied here; any sign other than
        // "-", including "+" or empty, leaves dec positive.
        if (pdecSign == "-") { dec = -dec; }
    } // end constructor
} // end class list
