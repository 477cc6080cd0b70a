/*
 * Holds one planet's fixed data from the constructor: the sun distance and diameter ranges,
 * brightest magnitude and notes. Alongside these are settable fields for position, rise and set
 * times, and current magnitude, size, phase and distance. The constructor never touches that
 * second group, so those fields stay 0 or null until other code assigns them, and a reader must
 * not assume they are filled.
 */
namespace astro;

public class PlanetsList
{
    #region Setters and Getters
    private int _nbr;
    public int nbr
    {
        get { return _nbr; }
        set { _nbr = value; }
    }
    private string _name;
    public string name
    {
        get { return _name; }
        set { _name = value; }
    }
    /// <summary>
    /// Minimum and maximum sun distance are stored as given; nothing checks that the minimum is not
    /// larger than the maximum.
    /// </summary>
    private double _sunMinDist;
    public double sunMinDist
    {
        get { return _sunMinDist; }
        set { _sunMinDist = value; }
    }
    private double _sunMaxDist;
    public double sunMaxDist
    {
        get { return _sunMaxDist; }
        set { _sunMaxDist = value; }
    }
    private double _minDiameter;
    public double minDiameter
    {
        get { return _minDiameter; }
        set { _minDiameter = value; }
    }
    private double _maxDiameter;
    public double maxDiameter
    {
        get { return _maxDiameter; }
        set { _maxDiameter = value; }
    }

    private double _maxmagnitude;
    public double maxmagnitude
    {
        get { return _maxmagnitude; }
        set { _maxmagnitude = value; }
    }

    private string _notes;
    public string notes
    {
        get { return _notes; }
        set { _notes = value; }
    }
    /// <summary>
    /// None of these position and timing fields is set by the constructor; the doubles start at 0
    /// and the strings at null.
    /// </summary>
    private double _ra;
    private double _dec;
    private string _raStr;
    private string _decStr;
    /// <summary>
    /// Each rise and set time has a double and a separate string form, and the two are not kept in
    /// step here, so setting one leaves the other unchanged.
    /// </summary>
    private double _riseTime;
    private string _riseTimeStr;
    private double _setTime;
    private string _setTimeStr;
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
    public double riseTime
    {
        get { return _riseTime; }
        set { _riseTime = value; }
    }
    public double setTime
    {
        get { return _setTime; }
        set { _setTime = value; }
    }

    public string riseTimeStr
    {
        get { return _riseTimeStr; }
        set { _riseTimeStr = value; }
    }
    public string setTimeStr
    {
        get { return _setTimeStr; }
        set { _setTimeStr = value; }
    }

    /// <summary>
    /// A text magnitude kept apart from the numeric maxmagnitude; the constructor fills only the
    /// latter.
    /// </summary>
    private string _Magnitude;
    public string Magnitude
    {
        get { return _Magnitude; }
        set { _Magnitude = value; }
    }


    private string _size;
    public string size
    {
        get { return _size; }
        set { _size = value; }
    }

    private string _phase;
    public string phase
    {
        get { return _phase; }
        set { _phase = value; }
    }

    private string _distanceAu;
    public string distanceAu
    {
        get { return _distanceAu; }
        set { _distanceAu = value; }
    }

    /// <summary>
    /// Like size, phase and distanceAu, this is text with no default, so it is null until assigned.
    /// </summary>
    private string _pcntMaxSize;
    public string pcntMaxSize
    {
        get { return _pcntMaxSize; }
        set { _pcntMaxSize = value; }
    }



    #endregion

    // Constructor
    public PlanetsList(int pNbr, 
                     string pName, 
                     double psunMinDist, 
                     double psunMaxDist, 
                     double pminDiameter, 
                     double pmaxDiameter, 
		             double pmaxmagnitude, 
                     string pnotes)
    {
        nbr = pNbr;
        name = pName;
        sunMinDist = psunMinDist;
        sunMaxDist = psunMaxDist;
        minDiameter = pminDiameter;
        maxDiameter = pmaxDiameter;
		maxmagnitude = pmaxmagnitude;
        notes = pnotes;
    } // end constructor
} // end class list
