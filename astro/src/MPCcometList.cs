/*
 * Holds one comet record: an integer record id, a chart display flag, and the orbital elements and
 * naming fields, all kept as the text they arrive in. The constructor takes every value
 * positionally in one long list and copies each to its property. The only conversion is the
 * display flag, which is turned from a "Y" string into a bool. No number is parsed here, so any
 * caller doing orbit math has to parse these strings itself and deal with blanks or bad text.
 */
namespace astro;

public class MPCcometList
{
    #region Setters/Getters

    /// <summary>
    /// Record id as passed by the caller; nothing here checks that it is unique or positive.
    /// </summary>
    private int _RecID;
    public int RecID
    {
        get { return _RecID; }
        set { _RecID = value; }
    }
    /// <summary>
    /// The only typed value besides RecID; the constructor derives it from a string, and callers
    /// may change it later through the setter.
    /// </summary>
    private bool _DisplayOnCharts;
    public bool DisplayOnCharts
    {
        get { return _DisplayOnCharts; }
        set { _DisplayOnCharts = value; }
    }
    private string _PeriodicCometNumber;
    public string PeriodicCometNumber
    {
        get { return _PeriodicCometNumber; }
        set { _PeriodicCometNumber = value; }
    }
    private string _OrbitType;
    public string OrbitType
    {
        get { return _OrbitType; }
        set { _OrbitType = value; }
    }
    private string _ProvisionalDesignation;
    public string ProvisionalDesignation
    {
        get { return _ProvisionalDesignation; }
        set { _ProvisionalDesignation = value; }
    }
    /// <summary>
    /// The perihelion date comes as three separate strings for year, month and day, and nothing
    /// ties them into a valid date, so a month of "13" or an empty day is stored as is.
    /// </summary>
    private string _YearOfPerihelionPassage;
    public string YearOfPerihelionPassage
    {
        get { return _YearOfPerihelionPassage; }
        set { _YearOfPerihelionPassage = value; }
    }
    private string _MonthOfPerihelionPassage;
    public string MonthOfPerihelionPassage
    {
        get { return _MonthOfPerihelionPassage; }
        set { _MonthOfPerihelionPassage = value; }
    }
    private string _DayOfPerihelionPassage;
    public string DayOfPerihelionPassage
    {
        get { return _DayOfPerihelionPassage; }
        set { _DayOfPerihelionPassage = value; }
    }
    /// <summary>
    /// Kept as text, so a distance such as "0.5" is neither validated nor converted, and empty
    /// strings pass through unchanged.
    /// </summary>
    private string _PerihelionDistanceAU;
    public string PerihelionDistanceAU
    {
        get { return _PerihelionDistanceAU; }
        set { _PerihelionDistanceAU = value; }
    }
    private string _OrbitalEccentricity;
    public string OrbitalEccentricity
    {
        get { return _OrbitalEccentricity; }
        set { _OrbitalEccentricity = value; }
    }
    /// <summary>
    /// The three angles are stored in the order the constructor receives them: argument of
    /// perihelion, ascending node, inclination. All are strings, so swapping two arguments at a
    /// call site goes unnoticed.
    /// </summary>
    private string _ArgumentOfPerihelionJ2000Degrees;
    public string ArgumentOfPerihelionJ2000Degrees
    {
        get { return _ArgumentOfPerihelionJ2000Degrees; }
        set { _ArgumentOfPerihelionJ2000Degrees = value; }
    }
    private string _LongitudeOfAscendingNodeJ2000Degrees;
    public string LongitudeOfAscendingNodeJ2000Degrees
    {
        get { return _LongitudeOfAscendingNodeJ2000Degrees; }
        set { _LongitudeOfAscendingNodeJ2000Degrees = value; }
    }
    private string _InclinationJ2000Degrees;
    public string InclinationJ2000Degrees
    {
        get { return _InclinationJ2000Degrees; }
        set { _InclinationJ2000Degrees = value; }
    }
    /// <summary>
    /// Like the perihelion date, the epoch is split into three unchecked strings.
    /// </summary>
    private string _YearOfEpochForPerturbedSolutions;
    public string YearOfEpochForPerturbedSolutions
    {
        get { return _YearOfEpochForPerturbedSolutions; }
        set { _YearOfEpochForPerturbedSolutions = value; }
    }
    private string _MonthOfEpochForPerturbedSolutions;
    public string MonthOfEpochForPerturbedSolutions
    {
        get { return _MonthOfEpochForPerturbedSolutions; }
        set { _MonthOfEpochForPerturbedSolutions = value; }
    }
    private string _DayOfEpochForPerturbedSolutions;
    public string DayOfEpochForPerturbedSolutions
    {
        get { return _DayOfEpochForPerturbedSolutions; }
        set { _DayOfEpochForPerturbedSolutions = value; }
    }
    private string _AbsoluteMagnitude;
    public string AbsoluteMagnitude
    {
        get { return _AbsoluteMagnitude; }
        set { _AbsoluteMagnitude = value; }
    }
    private string _SlopeParameter;
    public string SlopeParameter
    {
        get { return _SlopeParameter; }
        set { _SlopeParameter = value; }
    }
    private string _DesignationAndName;
    public string DesignationAndName
    {
        get { return _DesignationAndName; }
        set { _DesignationAndName = value; }
    }
    private string _Reference;
    public string Reference
    {
        get { return _Reference; }
        set { _Reference = value; }
    }

    #endregion


    // Constructor
    public MPCcometList(int pRecID,
                        string pDisplayOnCharts,
          string pPeriodicCometNumber,
          string pOrbitType,
          string pProvisionalDesignation,
          string pYearOfPerihelionPassage,
          string pMonthOfPerihelionPassage,
          string pDayOfPerihelionPassage,
          string pPerihelionDistanceAU,
          string pOrbitalEccentricity,
          string pArgumentOfPerihelionJ2000Degrees,
          string pLongitudeOfAscendingNodeJ2000Degrees,
          string pInclinationJ2000Degrees,
          string pYearOfEpochForPerturbedSolutions,
          string pMonthOfEpochForPerturbedSolutions,
          string pDayOfEpochForPerturbedSolutions,
          string pAbsoluteMagnitude,
          string pSlopeParameter,
          string pDesignationAndName,
          string pReference)
    {
        // Arguments are positional and nearly all strings, so the call site order must match this
        // constructor's parameter list exactly.
        RecID = pRecID;
        // Only the exact, case-sensitive string "Y" gives true; "y", "Yes", " Y", an empty string
        // or null all give false, so a missing flag means DisplayOnCharts is false.
        if (pDisplayOnCharts == "Y") { DisplayOnCharts = true; } else { DisplayOnCharts = false; }
        PeriodicCometNumber = pPeriodicCometNumber;
        OrbitType = pOrbitType;
        ProvisionalDesignation = pProvisionalDesignation;
        YearOfPerihelionPassage = pYearOfPerihelionPassage;
        MonthOfPerihelionPassage = pMonthOfPerihelionPassage;
        DayOfPerihelionPassage = pDayOfPerihelionPassage;
        PerihelionDistanceAU = pPerihelionDistanceAU;
        OrbitalEccentricity = pOrbitalEccentricity;
        ArgumentOfPerihelionJ2000Degrees = pArgumentOfPerihelionJ2000Degrees;
        LongitudeOfAscendingNodeJ2000Degrees = pLongitudeOfAscendingNodeJ2000Degrees;
        InclinationJ2000Degrees = pInclinationJ2000Degrees;
        YearOfEpochForPerturbedSolutions = pYearOfEpochForPerturbedSolutions;
        MonthOfEpochForPerturbedSolutions = pMonthOfEpochForPerturbedSolutions;
        DayOfEpochForPerturbedSolutions = pDayOfEpochForPerturbedSolutions;
        AbsoluteMagnitude = pAbsoluteMagnitude;
        SlopeParameter = pSlopeParameter;
        DesignationAndName = pDesignationAndName;
        // Reference is the last positional argument and, like every other string here, is stored
        // without trimming or checks.
        Reference = pReference;

    } // end constructor
}
