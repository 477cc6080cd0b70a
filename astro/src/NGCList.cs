/*
 * Holds one NGC or IC catalogue entry, keeping magnitude and size as text and building display
 * strings, a prefixed label, and decimal RA and dec in the constructor. The same number is stored
 * both as text and as an int. Callers can compare numerically with nbrInt and display with nbr or
 * nbrWithICorNGC.
 */
using System;

namespace astro;

public class NGCList
{

    #region Getters and Setters

    private string _ngcoric;
    public string ngcoric
    {
        get { return _ngcoric; }
        set { _ngcoric = value; }
    }
    /// <summary>
    /// Text form of the catalogue number, written in invariant culture. nbrInt holds the same value
    /// as an int, so it compares numerically, whereas as text "100" would sort before "20".
    /// </summary>
    private string _nbr;
    public string nbr
    {
        get { return _nbr; }
        set { _nbr = value; }
    }
    private string _nbrWithICorNGC;
    public string nbrWithICorNGC
    {
        get { return _nbrWithICorNGC; }
        set { _nbrWithICorNGC = value; }
    }
    private string _type;
    public string type
    {
        get { return _type; }
        set { _type = value; }
    }
    private string _constCode;
    public string constCode
    {
        get { return _constCode; }
        set { _constCode = value; }
    }
    /// <summary>
    /// Unlike the Messier entries, magnitude stays text here; magType holds the accompanying
    /// pIsMagPhoto value unchanged.
    /// </summary>
    private string _magnitude;
    public string magV
    {
        get { return _magnitude; }
        set { _magnitude = value; }
    }
    private string _magType;
    public string magType
    {
        get { return _magType; }
        set { _magType = value; }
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

    private string _description;
    public string notes
    {
        get { return _description; }
        set { _description = value; }
    }
    private string _notes;

    private string _ngc_ic;
    public string ngcIC
    {
        get { return _ngc_ic; }
        set { _ngc_ic = value; }
    }
    private string _size;

    public string size
    {
        get { return _size; }
        set { _size = value; }
    }

    private int _nbrInt;
    public int nbrInt
    {
        get { return _nbrInt; }
        set { _nbrInt = value; }
    }

    private string _MsrNbr;

    public string MsrNbr
    {
        get { return _MsrNbr; }
        set { _MsrNbr = value; }
    }

    private string _CaldwellNbr;

    public string CaldwellNbr
    {
        get { return _CaldwellNbr; }
        set { _CaldwellNbr = value; }
    }
    #endregion


    // Constructor
    public NGCList(int pnbr, string ptype, string pconstCode, string pmagnitude, string pIsMagPhoto,
                             int praHrs, int praMins, double praSecs,
                             int pdecDegs, string pdecSign, int pdecMins, double pdecSecs,
                             string psize, string pdescription,
                             string pngcIc, string pMsrNbr, string pCaldwellNbr)
    {

        // The constructor takes degrees before the sign, the reverse of MessierList, so call sites
        // must follow this order.
        nbr = pnbr.ToString(System.Globalization.CultureInfo.InvariantCulture);
        nbrInt = pnbr;
        type = ptype;
        constCode = pconstCode;
        magV = pmagnitude;
        magType = pIsMagPhoto;
        notes = pdescription;
        ngcIC = pngcIc;
        size = psize;
        MsrNbr = pMsrNbr;
        CaldwellNbr = pCaldwellNbr;

        raStr = praHrs.ToString("00") + ":" + praMins.ToString("00") + ":" + Math.Floor(praSecs).ToString("00");
        decStr = pdecSign + pdecDegs.ToString("00") + ":" + pdecMins.ToString("00") + ":" + Math.Floor(pdecSecs).ToString("00");

        // Only the exact string "N" selects the NGC prefix; any other value, including "n", empty
        // or null, gives "IC ". So 7000 with "N" reads "NGC 7000", and with "I" it reads "IC
        // 7000".
        if (pngcIc == "N")
        {
            nbrWithICorNGC = "NGC " + pnbr.ToString(System.Globalization.CultureInfo.InvariantCulture);
        }
        else
        {
            nbrWithICorNGC = "IC " + pnbr.ToString(System.Globalization.CultureInfo.InvariantCulture);
        }

        // The calculator is made locally and dropped after the two conversions rather than kept as
        // a field.
        EvroRio.Calculatiions calc = new();
        ra = calc.HmsToDecimal(praHrs, praMins, praSecs);
        dec = calc.HmsToDecimal(pdecDegs, pdecMins, pdecSecs);
        // HmsToDecimal gets unsigned degrees; a sign other than "-" leaves dec positive, and a "-"
        // with 0 degrees still negates the minutes and seconds part.
        if (pdecSign == "-") { dec = -dec; }

    } // end constructor


} // end
