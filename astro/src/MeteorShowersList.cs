/*
 * Holds one meteor shower with its name, peak date, rate and radiant constellation as text, plus a
 * radiant position built from hours and minutes of RA and whole degrees of declination.
 */
namespace astro;

public class MeteorShowersList
{
    #region Setters and Getters

    private string _name;
    public string name
    {
        get { return _name; }
        set { _name = value; }
    }
    private string _dateOfMax;
    public string dateOfMax
    {
        get { return _dateOfMax; }
        set { _dateOfMax = value; }
    }
    private string _zhr;
    public string zhr
    {
        get { return _zhr; }
        set { _zhr = value; }
    }
    private string _radiantConstCode;
    public string radiantConstCode
    {
        get { return _radiantConstCode; }
        set { _radiantConstCode = value; }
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
    private double _ra;

    public double ra
    {
        get { return _ra; }
        set { _ra = value; }
    }

    #endregion

    readonly EvroRio.Calculatiions calc = new();

    public MeteorShowersList(string pName, string pDateOfMax, string pZhr, string pRadiantConstCode,
                             int praHrs, int praMins,
                             string pdecSign, int pdecDegs, string pnotes
        )
    {
        name = pName;
        dateOfMax = pDateOfMax;
        zhr = pZhr;
        radiantConstCode = pRadiantConstCode;
        notes = pnotes;
        // RA is given only to the minute, so 4 hours 30 minutes shows as "04:30", with no seconds
        // field.
        raStr = praHrs.ToString("00") + ":" + praMins.ToString("00");
        decStr = pdecSign + pdecDegs.ToString("00");
        // Zero is passed for the missing seconds, and for dec for both minutes and seconds, so the
        // decimal position is only as fine as the input.
        ra = calc.HmsToDecimal(praHrs, praMins, 0d);
        dec = calc.HmsToDecimal(pdecDegs, 0, 0d);
        // The sign comes separately and is applied after conversion; "-" with 5 degrees gives the
        // text "-05" and a negative dec.
        if (pdecSign == "-") { dec = -dec; }

    }

} // end meteor showers class
