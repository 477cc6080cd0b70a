/*
 * Holds one variable star entry: designation, constellation, variable type, magnitudes, period,
 * spectral type and notes, plus RA and dec as display text and as decimal values. The constructor
 * rounds the three magnitudes to two decimals and formats the coordinates. It then converts them
 * through HmsToDecimal and applies the separate sign to dec.
 */
using System;

namespace astro;

public class variableStarsBestList
{
    #region Setters and Getters
    private string _ConstCode;
    public string ConstCode
    {
        get { return _ConstCode; }
        set { _ConstCode = value; }
    }
    private string _designation;
    public string designation
    {
        get { return _designation; }
        set { _designation = value; }
    }
    private string _type;
    public string type
    {
        get { return _type; }
        set { _type = value; }
    }
    private double _maxMag;
    public double maxMag
    {
        get { return _maxMag; }
        set { _maxMag = value; }
    }
    private double _minMag;
    public double minMag
    {
        get { return _minMag; }
        set { _minMag = value; }
    }
    /// <summary>
    /// magRange is taken as passed, not worked out from maxMag and minMag, so the three can
    /// disagree if the caller's values do.
    /// </summary>
    private double _magRange;
    public double magRange
    {
        get { return _magRange; }
        set { _magRange = value; }
    }
    /// <summary>
    /// Period is kept as text, so nothing here parses or checks it.
    /// </summary>
    private string _period;
    public string period
    {
        get { return _period; }
        set { _period = value; }
    }
    private string _spectralType;
    public string spectralType
    {
        get { return _spectralType; }
        set { _spectralType = value; }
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

    private double _dec;

    public double dec
    {
        get { return _dec; }
        set { _dec = value; }
    }
    private double _RA;
    public double ra
    {
        get { return _RA; }
        set { _RA = value; }
    }

    #endregion

    readonly EvroRio.Calculatiions calc = new();


    // Constructor
    public variableStarsBestList(string pdesignation, string pconstCode,
      string pVarType, double pmaxMag, double pminMag, double pmagRange, string pperiod,
      string pspectralType, string pnotes, int praHrs, int praMins, double praSecs,
                      string pdecSign, int pdecDegs, int pdecMins, double pdecSecs
        )
    {
        ConstCode = pconstCode;
        designation = pdesignation;
        type = pVarType;
        // Rounded to two decimals, so 3.456 becomes 3.46; minMag and magRange get the same
        // rounding.
        maxMag = Math.Round(pmaxMag, 2);
        minMag = Math.Round(pminMag, 2);
        magRange = Math.Round(pmagRange, 2);
        period = pperiod;
        spectralType = pspectralType;
        notes = pnotes;
        // Fractional seconds are cut to whole digits in the text, but the decimal ra keeps
        // them.
        raStr = praHrs.ToString("00") + ":" + praMins.ToString("00") + ":" + Math.Floor(praSecs).ToString("00");
        // The sign goes in front of the two-digit degrees, so "-", 8, 5, 30.9 reads "-08:05:30".
        decStr = pdecSign + pdecDegs.ToString("00") + ":" + pdecMins.ToString("00") + ":" + Math.Floor(pdecSecs).ToString("00");
        ra = calc.HmsToDecimal(praHrs, praMins, praSecs);
        dec = calc.HmsToDecimal(pdecDegs, pdecMins, pdecSecs);
        // Degrees are converted unsigned and negated only when the sign is exactly "-", which also
        // covers entries with 0 degrees.
        if (pdecSign == "-") { dec = -dec; }
    } // end constructor


} // end class list
