/*
 * Turns a chart object into one RalroMex.ChartObjectsDataSets.AllChartObjects record for display.
 * setValues reads the indexed record from whichever in-memory catalogue array the CatalogueType
 * selects, while setSunValues, setMoonValues and setCometValues take values the caller has already
 * worked out. Each of them first writes the public static fields, so those fields hold the last
 * object handled and are shared by every caller. It then asks constructOneLineDescription for a
 * one-line summary and a magnitude-and-size fragment, and copies the results into a fresh record.
 * Exceptions in setValues, the Sun and Moon builders and the summary builder are reported through
 * AwbMsg and replaced by an empty result, whereas setCometValues has no catch of its own.
 */
using System;
using System.Globalization;
using System.Reflection;
using EvroRio;

namespace astro;

/// <summary>
/// The values of the deep space object currently under the mouse cursor.
/// </summary>
public sealed class currentDSOobject
{
    public const int StarChartMouseProximity = 5; // How close the user must be to a chart object for it to be considered
    public const string noObject = "No object currently under mouse pointer";
    /// <summary>
    /// Shared data access instance; setValues calls it to load the constellation table before each
    /// constellation name lookup.
    /// </summary>
    public static readonly DataAccessLayer dal = new();
    /// <summary>
    /// Formats decimal RA and Dec into display text through setRADecStrValues; used by every
    /// catalogue case except meteor showers, and by the Sun, Moon and Comet builders.
    /// </summary>
    public static readonly XMLHelper xmlh = new();
    /// <summary>
    /// Splits a decimal value into whole, minute and second parts; used here for meteor shower
    /// coordinates and planet rise and set times.
    /// </summary>
    private static readonly Calculatiions calc = new();
    /// <summary>
    /// Supplies the full text description for an NGC2021 entry, looked up by the same index as the
    /// position array.
    /// </summary>
    private static readonly NGC2021 ngc = new();

    #region Current object properties

    /// <summary>
    /// Catalogue of the last object handled; every set method overwrites it, and setSunValues
    /// stores Star here whatever type its caller passes.
    /// </summary>
    public static RalroMex.ChartObjectsDataSets.CatalogueType chartCatalogueType;
    public static string chartObjectType; // Object type as defined in the ChartObject record 
    /// <summary>
    /// Filled from a catalogue number, name, id or designation depending on the case; UCAC4 stars
    /// leave it empty.
    /// </summary>
    public static string nbr; // M22, NGC1234, etc.
    public static string commonName; // Andromeda Galaxy, etc
    /// <summary>
    /// Kept as text rather than a number because an NGC2021 entry can read like 12.3x4.6, which
    /// constructOneLineDescription later splits at the x.
    /// </summary>
    public static string size;
    /// <summary>
    /// Text so that HyperLeda entries can hold NA; setValues resets it to 0 rather than to empty
    /// before the catalogue switch.
    /// </summary>
    public static string mag;
    /// <summary>
    /// Constellation code that setValues upper-cases to find ConstFullName for the returned record;
    /// HyperLeda, UCAC4 and G2V entries leave it empty.
    /// </summary>
    public static string constCode;
    public static string constFullName;
    /// <summary>
    /// Display text of the coordinates, written by setRADecStrValues or, for meteor showers, built
    /// locally in setValues.
    /// </summary>
    public static string raStr;
    public static string decStr;
    /// <summary>
    /// Numeric coordinates copied unchanged from the catalogue record, kept beside the text forms
    /// so callers need not parse the text back.
    /// </summary>
    public static double raDouble;
    public static double decDouble;
    /// <summary>
    /// Set only by the NGC2021 and NGCFinest cases; the value N selects the NGC prefix in the
    /// summary and any other value selects IC.
    /// </summary>
    public static string NGCorIC;
    /// <summary>
    /// NGC2021 stores the record's Type here, NGCFinest stores the same value as chartObjectType;
    /// setValues passes it on as ngcType.
    /// </summary>
    public static string NGCSubType;
    /// <summary>
    /// Multi-sentence text; the Planet, GCVS and best variable star cases embed CR LF pairs so it
    /// spans several lines.
    /// </summary>
    public static string fullDescription;
    /// <summary>
    /// Summary returned by constructOneLineDescription, built from a heading, id, common name,
    /// constellation, magnitude, size and an optional extra sentence.
    /// </summary>
    public static string oneLineDescription;
    /// <summary>
    /// The Mag and Size sentences of the summary joined, for example Mag 8.4. Size 12.3' x 4.6'. ;
    /// setValues copies it onto the record, but the Sun, Moon and Comet builders do not.
    /// </summary>
    public static string magAndSize;
    /// <summary>
    /// Screen position of the object, stored as the caller gave it and also copied to the returned
    /// record.
    /// </summary>
    public static int Xpos = 0;
    public static int YPos = 0;

    /// <summary>
    /// Fills the shared fields and returns a record for entry pObjectIndex of the catalogue array
    /// chosen by pStarChartCatalogueObjectType. The index is used as given, so an index beyond the
    /// array raises an exception that the catch reports, after which the caller receives an empty
    /// record. The position is stored on the record but plays no part in choosing the object.
    /// </summary>
    public static RalroMex.ChartObjectsDataSets.AllChartObjects setValues(RalroMex.ChartObjectsDataSets.CatalogueType pStarChartCatalogueObjectType,
                                                                           int pObjectIndex,
                                                                           int pXpos,
                                                                           int pYpos)
    {
        // Set the details of a DSO currently under the graphics cursor.
        try
        {
            int objectIndex = pObjectIndex;                                           
            // These are filled only by the Planet case, for rise and set times.
            int RiseHour = 0, RiseMinute = 0;
            double RiseSec = 0;
            int SetHour = 0, SetMinute = 0;
            double SetSec = 0;

            // Created empty here and filled after the switch, once the shared fields hold the
            // chosen object's values.
            RalroMex.ChartObjectsDataSets.AllChartObjects avd = new();

            // Set before the switch so that even the default branch leaves the requested type
            // recorded.
            chartCatalogueType = pStarChartCatalogueObjectType;
            Xpos = pXpos;
            YPos = pYpos;

            // Clearing every field first matters because the cases set different subsets: UCAC4
            // never sets nbr or constCode and HyperLeda never sets NGCorIC, so without this reset
            // they would carry the previous object's values.
            nbr = "";
            chartObjectType = "";
            commonName = "";
            size = "";
            mag = "0";
            constCode = "";
            constFullName = "";
            raStr = "";
            decStr = "";
            raDouble = 0;
            decDouble = 0;
            NGCorIC = "";
            NGCSubType = "";
            fullDescription = "";
            oneLineDescription = "";
            magAndSize = "";

            // Each case copies one record's values into the shared fields and ends by building the
            // summary with a prefix naming the catalogue; only the GAL, GC, IC, BN, DN, NGC, OC,
            // PN and UKN object types print that prefix.
            switch (pStarChartCatalogueObjectType)
            {
                case RalroMex.ChartObjectsDataSets.CatalogueType.Messier:
                    chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.Messier;
                    // Messier numbers are stored as numbers and become text here; with the M
                    // prefix, record 31 of type GAL would read Galaxy: M 31. in the summary.
                    nbr = RalroMex.ChartObjectsDataSets.messier[objectIndex].no.ToString();
                    commonName = RalroMex.ChartObjectsDataSets.messier[objectIndex].name;
                    chartObjectType = RalroMex.ChartObjectsDataSets.messier[objectIndex].chartObjectType;
                    size = RalroMex.ChartObjectsDataSets.messier[objectIndex].size;
                    mag = RalroMex.ChartObjectsDataSets.messier[objectIndex].Mag.ToString();
                    constCode = RalroMex.ChartObjectsDataSets.messier[objectIndex].constCode;
                    // Fills raStr and decStr through ref parameters; the numeric values are copied
                    // separately just below.
                    xmlh.setRADecStrValues(RalroMex.ChartObjectsDataSets.messier[objectIndex].RA, RalroMex.ChartObjectsDataSets.messier[objectIndex].Dec, ref raStr, ref decStr);
                    raDouble = RalroMex.ChartObjectsDataSets.messier[objectIndex].RA;
                    decDouble = RalroMex.ChartObjectsDataSets.messier[objectIndex].Dec;
                    fullDescription = RalroMex.ChartObjectsDataSets.messier[objectIndex].description;

                    (oneLineDescription, magAndSize) = constructOneLineDescription("M ",
                                                                                   nbr,
                                                                                   chartObjectType,
                                                                                   commonName,
                                                                                   mag,
                                                                                   size,
                                                                                   constCode);
                    break;

                case RalroMex.ChartObjectsDataSets.CatalogueType.Caldwell:
                    chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.Caldwell;
                    nbr = RalroMex.ChartObjectsDataSets.caldwell[objectIndex].no.ToString();
                    commonName = RalroMex.ChartObjectsDataSets.caldwell[objectIndex].name;
                    chartObjectType = RalroMex.ChartObjectsDataSets.caldwell[objectIndex].chartObjectType;
                    size = RalroMex.ChartObjectsDataSets.caldwell[objectIndex].size;
                    // Caldwell magnitudes are formatted with the invariant culture, so the decimal
                    // separator is a point whatever the user's locale.
                    mag = RalroMex.ChartObjectsDataSets.caldwell[objectIndex].Mag.ToString(CultureInfo.InvariantCulture);
                    constCode = RalroMex.ChartObjectsDataSets.caldwell[objectIndex].constCode;
                    xmlh.setRADecStrValues(RalroMex.ChartObjectsDataSets.caldwell[objectIndex].RA, RalroMex.ChartObjectsDataSets.caldwell[objectIndex].Dec, ref raStr, ref decStr);
                    raDouble = RalroMex.ChartObjectsDataSets.caldwell[objectIndex].RA;
                    decDouble = RalroMex.ChartObjectsDataSets.caldwell[objectIndex].Dec;
                    // The field was reset to empty above, so appending leaves just the record's
                    // description.
                    fullDescription += RalroMex.ChartObjectsDataSets.caldwell[objectIndex].description;
                    (oneLineDescription, magAndSize) = constructOneLineDescription("C ",
                                                                                   nbr,
                                                                                   chartObjectType,
                                                                                   commonName,
                                                                                   mag,
                                                                                   size,
                                                                                   constCode);
                    break;

                case RalroMex.ChartObjectsDataSets.CatalogueType.NGC2021:
                    chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.NGC2021;
                    // Only the number is kept here; whether it belongs to NGC or IC is held
                    // separately in NGCorIC, so the number alone does not tell the two catalogues
                    // apart.
                    nbr = RalroMex.ChartObjectsDataSets.NGC2021.pos[objectIndex].no.ToString(CultureInfo.InvariantCulture);
                    chartObjectType = RalroMex.ChartObjectsDataSets.NGC2021.pos[objectIndex].chartObjectType;
                    // Size is Xsize, plus x and Ysize when Ysize is positive, each rounded to one
                    // decimal: Xsize 12.34 and Ysize 4.56 give 12.3x4.6, which the summary later
                    // shows as Size 12.3' x 4.6'.
                    size = Math.Round(RalroMex.ChartObjectsDataSets.NGC2021.pos[objectIndex].Xsize, 1).ToString();
                    // A Ysize of zero or less leaves a single dimension, so the size stays one
                    // number such as 12.3.
                    if (RalroMex.ChartObjectsDataSets.NGC2021.pos[objectIndex].Ysize > 0)
                    {
                        size += "x" + Math.Round(RalroMex.ChartObjectsDataSets.NGC2021.pos[objectIndex].Ysize, 1);
                    }
                    // Rounded to one decimal, so a VMAG of 8.36 shows as 8.4.
                    mag = Math.Round(RalroMex.ChartObjectsDataSets.NGC2021.pos[objectIndex].VMAG, 1).ToString();
                    constCode = RalroMex.ChartObjectsDataSets.NGC2021.pos[objectIndex].ConstCode;
                    xmlh.setRADecStrValues(RalroMex.ChartObjectsDataSets.NGC2021.pos[objectIndex].RA, RalroMex.ChartObjectsDataSets.NGC2021.pos[objectIndex].Dec, ref raStr, ref decStr);
                    raDouble = RalroMex.ChartObjectsDataSets.NGC2021.pos[objectIndex].RA;
                    decDouble = RalroMex.ChartObjectsDataSets.NGC2021.pos[objectIndex].Dec;
                    NGCorIC = RalroMex.ChartObjectsDataSets.NGC2021.pos[objectIndex].NGCorIC;
                    NGCSubType = RalroMex.ChartObjectsDataSets.NGC2021.pos[objectIndex].Type;
                    // The description comes from the NGC2021 helper rather than from the position
                    // record, looked up with the same index.
                    fullDescription = ngc.getNGC2021Description(objectIndex);
                    // Only an exact N gives the NGC prefix; any other value, including empty,
                    // produces IC.
                    if (NGCorIC == "N")
                    {
                        (oneLineDescription, magAndSize) = constructOneLineDescription("NGC ",
                                                                                       nbr,
                                                                                       chartObjectType,
                                                                                       commonName,
                                                                                       mag,
                                                                                       size,
                                                                                       constCode);
                    }
                    else
                    {
                        (oneLineDescription, magAndSize) = constructOneLineDescription("IC ",
                                                                                       nbr,
                                                                                       chartObjectType,
                                                                                       commonName,
                                                                                       mag,
                                                                                       size,
                                                                                       constCode);
                    }
                    break;

                case RalroMex.ChartObjectsDataSets.CatalogueType.HyperLedaPGC:
                    chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.HyperLedaPGC;
                    // HyperLeda entries are identified only by their PGC number; they carry no
                    // common name or constellation, and size stays NA.
                    nbr = RalroMex.ChartObjectsDataSets.hyperLedaPGC[objectIndex].pgc.ToString();
                    chartObjectType = RalroMex.ChartObjectsDataSets.hyperLedaPGC[objectIndex].chartObjectType;
                    size = "NA";
                    mag = "NA";
                    // The four magnitude checks run in order and each present value overwrites the
                    // previous one, so the last present wins: with it, bt and vt all set, vt is
                    // shown, and with none set mag stays NA.
                    if (RalroMex.ChartObjectsDataSets.hyperLedaPGC[objectIndex].it.HasValue)
                    {
                        mag = RalroMex.ChartObjectsDataSets.hyperLedaPGC[objectIndex].it.ToString();
                    }
                    if (RalroMex.ChartObjectsDataSets.hyperLedaPGC[objectIndex].ut.HasValue)
                    {
                        mag = RalroMex.ChartObjectsDataSets.hyperLedaPGC[objectIndex].ut.ToString();
                    }
                    if (RalroMex.ChartObjectsDataSets.hyperLedaPGC[objectIndex].bt.HasValue)
                    {
                        mag = RalroMex.ChartObjectsDataSets.hyperLedaPGC[objectIndex].bt.ToString();
                    }
                    if (RalroMex.ChartObjectsDataSets.hyperLedaPGC[objectIndex].vt.HasValue)
                    {
                        mag = RalroMex.ChartObjectsDataSets.hyperLedaPGC[objectIndex].vt.ToString();
                    }
                    constCode = "";
                    commonName = "";
                    // The coordinates are cast explicitly to double before being formatted and
                    // stored.
                    xmlh.setRADecStrValues((double)RalroMex.ChartObjectsDataSets.hyperLedaPGC[objectIndex].ra, (double)RalroMex.ChartObjectsDataSets.hyperLedaPGC[objectIndex].dec, ref raStr, ref decStr);
                    raDouble = (double)RalroMex.ChartObjectsDataSets.hyperLedaPGC[objectIndex].ra;
                    decDouble = (double)RalroMex.ChartObjectsDataSets.hyperLedaPGC[objectIndex].dec;
                    fullDescription = "";
                    (oneLineDescription, magAndSize) = constructOneLineDescription("PGC ",
                                                                                   nbr,
                                                                                   chartObjectType,
                                                                                   commonName,
                                                                                   mag,
                                                                                   size,
                                                                                   constCode);
                    break;

                case RalroMex.ChartObjectsDataSets.CatalogueType.NGCFinest:
                    chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.NGCFinest;
                    // NGCFinest ids are already text and go in as they are; NGCorIC, read below,
                    // decides whether the summary prefix is NGC or IC.
                    nbr = RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].id;
                    commonName = RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].name;
                    chartObjectType = RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].chartObjectType;
                    size = RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].size;
                    mag = RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].Magnitude.ToString();
                    constCode = RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].ConstCode;
                    xmlh.setRADecStrValues(RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].RA, RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].Dec, ref raStr, ref decStr);
                    raDouble = RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].RA;
                    decDouble = RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].Dec;
                    NGCorIC = RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].ngcoric;
                    // For this catalogue NGCSubType receives the same value as chartObjectType.
                    NGCSubType = RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].chartObjectType;
                    fullDescription = RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].remarks;
                    // A magnitude of exactly zero is left out of the description; any other value
                    // is appended with one decimal, so 8 shows as Mag: 8.0.
                    if (RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].Magnitude != 0)
                    {
                        fullDescription += ". Mag: " + RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].Magnitude.ToString("#0.0", CultureInfo.InvariantCulture);
                    }
                    // Messier and Caldwell cross-references collect here and are passed to the
                    // summary as its optional extra sentence.
                    string optionalExtra = "";
                    // A non-empty MsrNbr adds a Messier note to the description and starts the
                    // extra text, so MsrNbr 31 gives Also M 31.
                    if (RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].MsrNbr.Length > 0)
                    {
                        fullDescription += ". Messier " + RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].MsrNbr;
                        optionalExtra = "Also M " + RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].MsrNbr;
                    }
                    if (RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].CaldwellNbr.Length > 0)
                    {
                        fullDescription += ". Caldwell " + RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].CaldwellNbr;
                        // When a Messier number is already present the Caldwell number is joined
                        // to it, giving for example Also M 1 and C 2; otherwise the extra text
                        // starts with Also C.
                        if (optionalExtra.Length > 0)
                        {
                            optionalExtra += " and C " + RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].CaldwellNbr;
                        }
                        else
                        {
                            optionalExtra = "Also C " + RalroMex.ChartObjectsDataSets.NGCFinest.pos[objectIndex].CaldwellNbr;
                        }
                    }
                    (oneLineDescription, magAndSize) = constructOneLineDescription(NGCorIC == "N" ? "NGC " : "IC ",
                                                                                   nbr,
                                                                                   chartObjectType,
                                                                                   commonName,
                                                                                   mag,
                                                                                   size,
                                                                                   constCode,
                                                                                   optionalExtra);
                    break;

                case RalroMex.ChartObjectsDataSets.CatalogueType.Quasar:
                    chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.Quasar;
                    // Quasars are named rather than numbered, and their magnitude is already text
                    // in the record.
                    nbr = RalroMex.ChartObjectsDataSets.brightQuasars[objectIndex].ObjectName;
                    // The fixed type code QSR selects the Quasar heading in the summary, which
                    // does not print the Quasar prefix passed below.
                    chartObjectType = "QSR";
                    size = "";
                    mag = RalroMex.ChartObjectsDataSets.brightQuasars[objectIndex].mag;
                    constCode = RalroMex.ChartObjectsDataSets.brightQuasars[objectIndex].constCode;
                    xmlh.setRADecStrValues(RalroMex.ChartObjectsDataSets.brightQuasars[objectIndex].RA, RalroMex.ChartObjectsDataSets.brightQuasars[objectIndex].Dec, ref raStr, ref decStr);
                    raDouble = RalroMex.ChartObjectsDataSets.brightQuasars[objectIndex].RA;
                    decDouble = RalroMex.ChartObjectsDataSets.brightQuasars[objectIndex].Dec;
                    // The description joins name, magnitude, the M field labelled Abs Mag, and the
                    // record's notes.
                    fullDescription = "Quasar " + RalroMex.ChartObjectsDataSets.brightQuasars[objectIndex].ObjectName + " Mag " + RalroMex.ChartObjectsDataSets.brightQuasars[objectIndex].mag + " Abs Mag " + RalroMex.ChartObjectsDataSets.brightQuasars[objectIndex].M + ". " + RalroMex.ChartObjectsDataSets.brightQuasars[objectIndex].Notes;
                    (oneLineDescription, magAndSize) = constructOneLineDescription("Quasar",
                                                                                   nbr,
                                                                                   chartObjectType,
                                                                                   commonName,
                                                                                   mag,
                                                                                   size,
                                                                                   constCode);
                    break;

                case RalroMex.ChartObjectsDataSets.CatalogueType.meteorShower:
                    chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.meteorShower;
                    // A meteor shower is identified by its name and placed at its radiant, whose
                    // constellation becomes constCode.
                    nbr = RalroMex.ChartObjectsDataSets.meteorShoweres[objectIndex].name;
                    chartObjectType = "MTS";
                    size = "";
                    // Mag is 0 here, but constructOneLineDescription leaves out the magnitude
                    // sentence for MTS objects, so no Mag 0 appears in the summary.
                    mag = "0";
                    constCode = RalroMex.ChartObjectsDataSets.meteorShoweres[objectIndex].radiantConstellation;
                    int RAh = 0, RAm = 0;
                    double RAs = 0;
                    // RA is formatted locally instead of through xmlh: only the hour and minute
                    // parts are kept, each padded to two digits, so parts 6 and 5 give 06:05 and
                    // the seconds are dropped.
                    calc.DecimalToHMS(RalroMex.ChartObjectsDataSets.meteorShoweres[objectIndex].RA, ref RAh, ref RAm, ref RAs);
                    raStr = RAh.ToString("00", CultureInfo.InvariantCulture) + ":" + RAm.ToString("00", CultureInfo.InvariantCulture);
                    int Degh = 0, Degm = 0;
                    double Degs = 0;
                    // Dec goes through the same splitter, but only its whole part is shown.
                    calc.DecimalToHMS(RalroMex.ChartObjectsDataSets.meteorShoweres[objectIndex].Dec, ref Degh, ref Degm, ref Degs);
                    // The sign comes from the decimal Dec and Math.Abs removes any sign from the
                    // whole part, so the sign is written once; a negative Dec whose whole part is
                    // 24 gives -24, and one whose whole part is 0 still reads -00.
                    string sign = RalroMex.ChartObjectsDataSets.meteorShoweres[objectIndex].Dec < 0 ? "-" : "+";
                    Degh = Math.Abs(Degh);
                    decStr = sign + Degh.ToString("00", CultureInfo.InvariantCulture);
                    raDouble = RalroMex.ChartObjectsDataSets.meteorShoweres[objectIndex].RA;
                    decDouble = RalroMex.ChartObjectsDataSets.meteorShoweres[objectIndex].Dec;
                    // The description lists name, peak date, the ZHR figure and the notes.
                    fullDescription = "Meteor Shower " + RalroMex.ChartObjectsDataSets.meteorShoweres[objectIndex].name + " Peak " + RalroMex.ChartObjectsDataSets.meteorShoweres[objectIndex].dateOfMax + " ZHR " + RalroMex.ChartObjectsDataSets.meteorShoweres[objectIndex].ZHR + ". " + RalroMex.ChartObjectsDataSets.meteorShoweres[objectIndex].Notes;
                    (oneLineDescription, magAndSize) = constructOneLineDescription("Meteor Shower",
                                                                                   nbr,
                                                                                   chartObjectType,
                                                                                   commonName,
                                                                                   mag,
                                                                                   size,
                                                                                   constCode);
                    break;

                case RalroMex.ChartObjectsDataSets.CatalogueType.observationListObject:
                    chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.observationListObject;
                    // Observation list entries use their designation as the id and, below, as the
                    // start of the description.
                    nbr = RalroMex.ChartObjectsDataSets.ObsListObjects[objectIndex].designation;
                    chartObjectType = RalroMex.ChartObjectsDataSets.ObsListObjects[objectIndex].chartObjectType;
                    size = RalroMex.ChartObjectsDataSets.ObsListObjects[objectIndex].size;
                    mag = RalroMex.ChartObjectsDataSets.ObsListObjects[objectIndex].Mag.ToString();
                    constCode = RalroMex.ChartObjectsDataSets.ObsListObjects[objectIndex].constellation;
                    xmlh.setRADecStrValues(RalroMex.ChartObjectsDataSets.ObsListObjects[objectIndex].RA, RalroMex.ChartObjectsDataSets.ObsListObjects[objectIndex].Dec, ref raStr, ref decStr);
                    raDouble = RalroMex.ChartObjectsDataSets.ObsListObjects[objectIndex].RA;
                    decDouble = RalroMex.ChartObjectsDataSets.ObsListObjects[objectIndex].Dec;
                    fullDescription = RalroMex.ChartObjectsDataSets.ObsListObjects[objectIndex].designation;
                    // Notes are appended after a colon only when non-empty, so an entry without
                    // notes has just its designation as description.
                    if (RalroMex.ChartObjectsDataSets.ObsListObjects[objectIndex].notes.Length > 0)
                    {
                        fullDescription += ": " + RalroMex.ChartObjectsDataSets.ObsListObjects[objectIndex].notes;
                    }
                    (oneLineDescription, magAndSize) = constructOneLineDescription("Obs List",
                                                                                   nbr,
                                                                                   chartObjectType,
                                                                                   commonName,
                                                                                   mag,
                                                                                   size,
                                                                                   constCode);
                    break;

                case RalroMex.ChartObjectsDataSets.CatalogueType.Planet:
                    chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.Planet;
                    // Planet data is held in parallel arrays, one per property, all read at the
                    // same objectIndex.
                    nbr = RalroMex.ChartObjectsDataSets.planetData.pname[objectIndex];
                    chartObjectType = "PLT";
                    // The ###.0 format keeps one decimal but forces no leading zero, so 0.5
                    // becomes .5 and 12.34 becomes 12.3.
                    size = RalroMex.ChartObjectsDataSets.planetData.Size[objectIndex].ToString("###.0", CultureInfo.InvariantCulture);
                    mag = RalroMex.ChartObjectsDataSets.planetData.Mag[objectIndex].ToString("###.0", CultureInfo.InvariantCulture);
                    xmlh.setRADecStrValues(RalroMex.ChartObjectsDataSets.planetData.RA[objectIndex], RalroMex.ChartObjectsDataSets.planetData.Dec[objectIndex], ref raStr, ref decStr);
                    raDouble = RalroMex.ChartObjectsDataSets.planetData.RA[objectIndex];
                    decDouble = RalroMex.ChartObjectsDataSets.planetData.Dec[objectIndex];
                    // The rise and set local times are split into hour, minute and second parts;
                    // only hours and minutes are written below, each padded to two digits.
                    calc.DecimalToHMS(RalroMex.ChartObjectsDataSets.planetData.RiseLocalTime[objectIndex], ref RiseHour, ref RiseMinute, ref RiseSec);
                    calc.DecimalToHMS(RalroMex.ChartObjectsDataSets.planetData.SetLocalTime[objectIndex], ref SetHour, ref SetMinute, ref SetSec);
                    // Each line ends with a space and CR LF, so the description shows as a short
                    // block of phase, rise, set, distance and elongation.
                    fullDescription = "Phase: " + RalroMex.ChartObjectsDataSets.planetData.Phase[objectIndex].ToString("##0", CultureInfo.InvariantCulture) + " \r\n";
                    fullDescription += "Rise: " + RiseHour.ToString("00", CultureInfo.InvariantCulture) + ":" + RiseMinute.ToString("00", CultureInfo.InvariantCulture) + " \r\n";
                    fullDescription += "Set: " + SetHour.ToString("00", CultureInfo.InvariantCulture) + ":" + SetMinute.ToString("00", CultureInfo.InvariantCulture) + " \r\n";
                    fullDescription += "Distance (AU): " + RalroMex.ChartObjectsDataSets.planetData.DistAU[objectIndex].ToString("##.0", CultureInfo.InvariantCulture) + " \r\n";
                    fullDescription += "Elongation (deg): " + RalroMex.ChartObjectsDataSets.planetData.Elong[objectIndex].ToString("###", CultureInfo.InvariantCulture);
                    (oneLineDescription, magAndSize) = constructOneLineDescription("Planet",
                                                                                   nbr,
                                                                                   chartObjectType,
                                                                                   commonName,
                                                                                   mag,
                                                                                   size,
                                                                                   constCode);
                    break;

                case RalroMex.ChartObjectsDataSets.CatalogueType.Star:
                    chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.Star;
                    // Named stars carry their name as id; an unnamed one has an empty name, which
                    // leaves the summary heading as just Star: followed by its other sentences.
                    nbr = RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].Name;
                    chartObjectType = "STAR";
                    size = "";
                    // Visual magnitude rounded to one decimal and formatted with the invariant
                    // culture.
                    mag = Math.Round(RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].MagVisual, 1).ToString(CultureInfo.InvariantCulture);
                    constCode = RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].constCode;
                    xmlh.setRADecStrValues(RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].RA, RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].Dec, ref raStr, ref decStr);
                    raDouble = RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].RA;
                    decDouble = RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].Dec;
                    // With a name the description starts Star: name mag, without one just Star
                    // mag.
                    if (RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].Name.Length > 0)
                    {
                        fullDescription = "Star: " + RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].Name + " mag " + Math.Round(RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].MagVisual, 1).ToString(CultureInfo.InvariantCulture);
                    }
                    else
                    {
                        fullDescription = "Star mag " + Math.Round(RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].MagVisual, 1).ToString(CultureInfo.InvariantCulture);
                    }

                    // A non-empty varMinMag marks a variable star; the range is written from
                    // varMaxMag to varMinMag.
                    if (RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].varMinMag.Length > 0)
                    {
                        fullDescription += ". Var " + RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].varMaxMag +
                                       " to " + RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].varMinMag;
                    }
                    if (RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].SpectralType.Length > 0)
                    {
                        fullDescription += ". Spectral type " + RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].SpectralType;
                    }

                    // Only the exact text Y counts as the alignment star flag.
                    if (RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].skyscanAlignYN == "Y")
                    {
                        fullDescription += ". A SkyScan alignment star.";
                    }

                    // The summary gets its own magnitude text with the variable range in brackets:
                    // mag 2.1 with range 2.0 to 2.3 gives 2.1 (var 2.0 to 2.3) , and the trailing
                    // space is trimmed off when the summary adds Mag and a full stop.
                    string descMag = mag;
                    if (RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].varMinMag.Length > 0)
                    {
                        descMag += " (var " + RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].varMaxMag +
                                        " to " + RalroMex.ChartObjectsDataSets.starsMag9.pos[objectIndex].varMinMag + ") ";
                    }


                    (oneLineDescription, magAndSize) = constructOneLineDescription("Star",
                                                                                   nbr,
                                                                                   chartObjectType,
                                                                                   commonName,
                                                                                   descMag,
                                                                                   size,
                                                                                   constCode);

                    break;

                case RalroMex.ChartObjectsDataSets.CatalogueType.UCAC4Star:
                    chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.UCAC4Star;
                    // UCAC4 stars never set nbr, commonName or constCode, so they keep the reset
                    // empty values and the summary reads Star: followed only by the magnitude
                    // sentence.
                    chartObjectType = "STAR";
                    size = "";
                    mag = Math.Round(RalroMex.ChartObjectsDataSets.starsUCAC4.pos[objectIndex].MagVisual, 1).ToString(CultureInfo.InvariantCulture);
                    xmlh.setRADecStrValues(RalroMex.ChartObjectsDataSets.starsUCAC4.pos[objectIndex].RA, RalroMex.ChartObjectsDataSets.starsUCAC4.pos[objectIndex].Dec, ref raStr, ref decStr);
                    raDouble = RalroMex.ChartObjectsDataSets.starsUCAC4.pos[objectIndex].RA;
                    decDouble = RalroMex.ChartObjectsDataSets.starsUCAC4.pos[objectIndex].Dec;
                    fullDescription = "UCAC4 star mag " + Math.Round(RalroMex.ChartObjectsDataSets.starsUCAC4.pos[objectIndex].MagVisual, 1).ToString(CultureInfo.InvariantCulture);

                    (oneLineDescription, magAndSize) = constructOneLineDescription("Star",
                                                                                   nbr,
                                                                                   chartObjectType,
                                                                                   commonName,
                                                                                   mag,
                                                                                   size,
                                                                                   constCode);
                    break;

                case RalroMex.ChartObjectsDataSets.CatalogueType.GCVSVarStar:
                    chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.GCVSVarStar;
                    // GCVS variable stars use their catalogue ID as the id, and the magnitude
                    // shown is varMaxMag rounded to one decimal.
                    nbr = RalroMex.ChartObjectsDataSets.GCVSStars.pos[objectIndex].ID;
                    chartObjectType = "VS";
                    size = "";
                    mag = Math.Round(RalroMex.ChartObjectsDataSets.GCVSStars.pos[objectIndex].varMaxMag, 1).ToString(CultureInfo.InvariantCulture);
                    constCode = RalroMex.ChartObjectsDataSets.GCVSStars.pos[objectIndex].constCode;
                    xmlh.setRADecStrValues(RalroMex.ChartObjectsDataSets.GCVSStars.pos[objectIndex].RA, RalroMex.ChartObjectsDataSets.GCVSStars.pos[objectIndex].Dec, ref raStr, ref decStr);
                    raDouble = RalroMex.ChartObjectsDataSets.GCVSStars.pos[objectIndex].RA;
                    decDouble = RalroMex.ChartObjectsDataSets.GCVSStars.pos[objectIndex].Dec;
                    // The description breaks lines with CR LF after the name and after the
                    // magnitude range; period and spectral type follow only when present.
                    fullDescription = "Var Star: " + RalroMex.ChartObjectsDataSets.GCVSStars.pos[objectIndex].Name +
                                  " \r\nMag: " + Math.Round(RalroMex.ChartObjectsDataSets.GCVSStars.pos[objectIndex].varMaxMag, 1).ToString(CultureInfo.InvariantCulture) +
                                  " to " + RalroMex.ChartObjectsDataSets.GCVSStars.pos[objectIndex].varMinMag +
                                  ". \r\n";
                    if (!string.IsNullOrEmpty(RalroMex.ChartObjectsDataSets.GCVSStars.pos[objectIndex].varPeriod))
                    {
                        fullDescription += "Period (days): " + RalroMex.ChartObjectsDataSets.GCVSStars.pos[objectIndex].varPeriod + ". ";
                    }
                    if (!string.IsNullOrEmpty(RalroMex.ChartObjectsDataSets.GCVSStars.pos[objectIndex].SpectralType))
                    {
                        fullDescription += "Spectral Type: " + RalroMex.ChartObjectsDataSets.GCVSStars.pos[objectIndex].SpectralType;
                    }

                    // The summary's magnitude text extends mag with the range and period: 8.1 with
                    // varMinMag 9.5 and no period gives 8.1 to 9.5, shown as Mag 8.1 to 9.5. in
                    // the summary.
                    string descMag2 = mag;
                    if (!string.IsNullOrEmpty(RalroMex.ChartObjectsDataSets.GCVSStars.pos[objectIndex].varMinMag))
                    {
                        descMag2 += " to " + RalroMex.ChartObjectsDataSets.GCVSStars.pos[objectIndex].varMinMag;
                    }
                    if (!string.IsNullOrEmpty(RalroMex.ChartObjectsDataSets.GCVSStars.pos[objectIndex].varPeriod))
                    {
                        descMag2 += ". Period (days): " + RalroMex.ChartObjectsDataSets.GCVSStars.pos[objectIndex].varPeriod + ". ";
                    }

                    (oneLineDescription, magAndSize) = constructOneLineDescription("Var Star",
                                                                                   nbr,
                                                                                   chartObjectType,
                                                                                   commonName,
                                                                                   descMag2,
                                                                                   size,
                                                                                   constCode);
                    break;

                case RalroMex.ChartObjectsDataSets.CatalogueType.VarStarBest:
                    chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.VarStarBest;
                    // Same layout as the GCVS case but read from the best variable star list; in
                    // addition, the variable type is passed to the summary as its optional extra
                    // sentence.
                    nbr = RalroMex.ChartObjectsDataSets.bestVarStars.pos[objectIndex].ID;
                    chartObjectType = "VS";
                    size = "";
                    mag = Math.Round(RalroMex.ChartObjectsDataSets.bestVarStars.pos[objectIndex].varMaxMag, 1).ToString(CultureInfo.InvariantCulture);
                    constCode = RalroMex.ChartObjectsDataSets.bestVarStars.pos[objectIndex].constCode;
                    xmlh.setRADecStrValues(RalroMex.ChartObjectsDataSets.bestVarStars.pos[objectIndex].RA, RalroMex.ChartObjectsDataSets.bestVarStars.pos[objectIndex].Dec, ref raStr, ref decStr);
                    raDouble = RalroMex.ChartObjectsDataSets.bestVarStars.pos[objectIndex].RA;
                    decDouble = RalroMex.ChartObjectsDataSets.bestVarStars.pos[objectIndex].Dec;
                    fullDescription = "Var Star: " + RalroMex.ChartObjectsDataSets.bestVarStars.pos[objectIndex].Name +
                                  " \r\nMag: " + Math.Round(RalroMex.ChartObjectsDataSets.bestVarStars.pos[objectIndex].varMaxMag, 1).ToString(CultureInfo.InvariantCulture) +
                                  " to " + RalroMex.ChartObjectsDataSets.bestVarStars.pos[objectIndex].varMinMag +
                                  ". \r\n";
                    if (!string.IsNullOrEmpty(RalroMex.ChartObjectsDataSets.bestVarStars.pos[objectIndex].varPeriod))
                    {
                        fullDescription += "Period (days): " + RalroMex.ChartObjectsDataSets.bestVarStars.pos[objectIndex].varPeriod + ". ";
                    }
                    if (!string.IsNullOrEmpty(RalroMex.ChartObjectsDataSets.bestVarStars.pos[objectIndex].SpectralType))
                    {
                        fullDescription += "Spectral Type: " + RalroMex.ChartObjectsDataSets.bestVarStars.pos[objectIndex].SpectralType;
                    }

                    string descMag3 = mag;
                    if (!string.IsNullOrEmpty(RalroMex.ChartObjectsDataSets.bestVarStars.pos[objectIndex].varMinMag))
                    {
                        descMag3 += " to " + RalroMex.ChartObjectsDataSets.bestVarStars.pos[objectIndex].varMinMag;
                    }
                    if (!string.IsNullOrEmpty(RalroMex.ChartObjectsDataSets.bestVarStars.pos[objectIndex].varPeriod))
                    {
                        descMag3 += ". Period (days): " + RalroMex.ChartObjectsDataSets.bestVarStars.pos[objectIndex].varPeriod + ". ";
                    }


                    (oneLineDescription, magAndSize) = constructOneLineDescription("Var Star",
                                                                                   nbr,
                                                                                   chartObjectType,
                                                                                   commonName,
                                                                                   descMag3,
                                                                                   size,
                                                                                   constCode,
                                                                                   RalroMex.ChartObjectsDataSets.bestVarStars.pos[objectIndex].varType);

                    break;

                case RalroMex.ChartObjectsDataSets.CatalogueType.DoubleStar:
                    chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.DoubleStar;
                    // Double stars keep the primary's magnitude in mag, while the summary gets
                    // both magnitudes and the separation instead.
                    nbr = RalroMex.ChartObjectsDataSets.doubleStars[objectIndex].ObjectName;
                    chartObjectType = "DS";
                    constCode = RalroMex.ChartObjectsDataSets.doubleStars[objectIndex].ConstCode;
                    size = "";
                    mag = RalroMex.ChartObjectsDataSets.doubleStars[objectIndex].Mag1.ToString();
                    xmlh.setRADecStrValues(RalroMex.ChartObjectsDataSets.doubleStars[objectIndex].RA, RalroMex.ChartObjectsDataSets.doubleStars[objectIndex].Dec, ref raStr, ref decStr);
                    raDouble = RalroMex.ChartObjectsDataSets.doubleStars[objectIndex].RA;
                    decDouble = RalroMex.ChartObjectsDataSets.doubleStars[objectIndex].Dec;
                    // Separation1 is rounded to one decimal, and the notes follow after a space.
                    fullDescription = "Double star mags: " + RalroMex.ChartObjectsDataSets.doubleStars[objectIndex].Mag1.ToString() + " / " + RalroMex.ChartObjectsDataSets.doubleStars[objectIndex].Mag2.ToString() + " Sepration: " + Math.Round(RalroMex.ChartObjectsDataSets.doubleStars[objectIndex].Separation1, 1) + " " + RalroMex.ChartObjectsDataSets.doubleStars[objectIndex].Notes;
                    // Magnitude text for the summary: Mag1 3.5, Mag2 5.5 and separation 12.34 give
                    // 3.5 / 5.5, sep: 12.3.
                    string descMag1 = RalroMex.ChartObjectsDataSets.doubleStars[objectIndex].Mag1.ToString() + " / " + RalroMex.ChartObjectsDataSets.doubleStars[objectIndex].Mag2.ToString() +
                            ", sep: " + Math.Round(RalroMex.ChartObjectsDataSets.doubleStars[objectIndex].Separation1, 1);

                    (oneLineDescription, magAndSize) = constructOneLineDescription("Dbl Star",
                                                                                   nbr,
                                                                                   chartObjectType,
                                                                                   commonName,
                                                                                   descMag1,
                                                                                   size,
                                                                                   constCode);
                    break;

                case RalroMex.ChartObjectsDataSets.CatalogueType.G2Vstar:
                    chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.G2Vstar;
                    // G2V stars are identified by their HIP id and have no constellation code, so
                    // their summary has no In sentence.
                    nbr = RalroMex.ChartObjectsDataSets.G2VStars[objectIndex].hip;
                    chartObjectType = "G2V";
                    size = "";
                    mag = RalroMex.ChartObjectsDataSets.G2VStars[objectIndex].Mag.ToString(CultureInfo.InvariantCulture);
                    constCode = "";
                    xmlh.setRADecStrValues(RalroMex.ChartObjectsDataSets.G2VStars[objectIndex].RA, RalroMex.ChartObjectsDataSets.G2VStars[objectIndex].Dec, ref raStr, ref decStr);
                    raDouble = RalroMex.ChartObjectsDataSets.G2VStars[objectIndex].RA;
                    decDouble = RalroMex.ChartObjectsDataSets.G2VStars[objectIndex].Dec;
                    fullDescription = "G2V star, HIP Id " + RalroMex.ChartObjectsDataSets.G2VStars[objectIndex].hip +
                                      ", Mag " + RalroMex.ChartObjectsDataSets.G2VStars[objectIndex].Mag.ToString(CultureInfo.InvariantCulture) +
                                      ", spectral type " + RalroMex.ChartObjectsDataSets.G2VStars[objectIndex].SpectralType;
                    (oneLineDescription, magAndSize) = constructOneLineDescription("G2V Star",
                                                                                   nbr,
                                                                                   chartObjectType,
                                                                                   commonName,
                                                                                   mag,
                                                                                   size,
                                                                                   constCode);
                    break;

                default:
                    // An unhandled type is reported, not thrown: the fields keep their reset
                    // values, no summary is built, and the method still returns a record carrying
                    // the requested type and position.
                    AwbMsg.MsgOK("Invalid object type sent to currentObject.setValues() : " + pStarChartCatalogueObjectType.ToString(), "");
                    break;
            }

            // Note that the specialised strings eg: chartObjectType are used rather than generic ones such as aobjectType
            avd.Initialize();
            // Initialize runs just before these copies, so anything it sets for these members is
            // replaced by the shared field values.
            avd.Xpos = pXpos;
            avd.YPos = pYpos;
            avd.code = nbr; //M22, NGC1234, etc.
            avd.type = pStarChartCatalogueObjectType;
            avd.RAstr = raStr;
            avd.Decstr = decStr;
            avd.fullDescription = fullDescription;
            avd.oneLineDescription = oneLineDescription;
            avd.magAndSize = magAndSize;

            avd.mag = mag;
            avd.size = size;
            avd.chartObjectType = chartObjectType;
            avd.RA = raDouble;
            avd.Dec = decDouble;
            avd.NGCorIC = NGCorIC;
            avd.ngcType = NGCSubType;
            avd.commonName = commonName;
            avd.constCode = constCode;

            // Add the constellation name in using the code
            dal.getAllConstellationsAsChartData();
            // The code is upper-cased and compared with each constellation's code, a null code
            // counting as empty; the first match supplies ConstFullName, and with no match that
            // member keeps what Initialize gave it.
            int constellationIndex = Array.FindIndex(RalroMex.ChartObjectsDataSets.constellations, f => (f.code ?? "") == (constCode.ToUpper() ?? ""));
            if (constellationIndex >= 0)
            {
                avd.ConstFullName = RalroMex.ChartObjectsDataSets.constellations[constellationIndex].Name;
            }

            return avd;
        }
        catch (Exception ex)
        {
            // Any exception from the lookups above, such as an index beyond its array, is reported
            // with this method's name.
            AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
        }
        // Reached only after a reported exception: the record is new but not passed through
        // Initialize, and the shared fields may hold a mix of reset and new values.
        return new RalroMex.ChartObjectsDataSets.AllChartObjects();
    }

    /// <summary>
    /// This builds a record for the Sun from values the caller has already worked out. It uses the
    /// Star type and "STAR", so the summary starts "Star: ", with "Sun" as the common name.
    /// </summary>
    public static RalroMex.ChartObjectsDataSets.AllChartObjects setSunValues(RalroMex.ChartObjectsDataSets.CatalogueType pStarChartCatalogueObjectType,
                                                                              int pXpos,
                                                                              int pYpos,
                                                                              string pCode,
                                                                              string pRAstr,
                                                                              string pDecStr,
                                                                              string pDescription,
                                                                              string pMag,
                                                                              string pSize,
                                                                              string pConstCode,
                                                                              double pRa,
                                                                              double pDec)
    {
        try
        {

            // Create a new value
            RalroMex.ChartObjectsDataSets.AllChartObjects avd = new();
            // The shared fields say Star, while avd.type below takes the caller's type.
            chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.Star;
            // nbr, size, mag and constCode come straight from the caller; fullDescription,
            // commonName, NGCorIC and the position fields are not touched and keep the previous
            // object's values.
            nbr = pCode;
            chartObjectType = "STAR";
            size = pSize;
            mag = pMag;
            constCode = pConstCode;
            // The shared raStr and decStr are formatted from pRa and pDec, but the record below
            // takes the caller's pRAstr and pDecStr instead.
            xmlh.setRADecStrValues(pRa, pDec, ref raStr, ref decStr);
            raDouble = pRa;
            decDouble = pDec;
            (oneLineDescription, magAndSize) = constructOneLineDescription("Sun",
                                                                           nbr,
                                                                           chartObjectType,
                                                                           "Sun",
                                                                            pMag,
                                                                            pSize,
                                                                            pConstCode);

            // Now persist the data object

            avd.Initialize();
            // The record's type is the caller's value, not the Star kept in the shared field.
            avd.type = pStarChartCatalogueObjectType;
            avd.Xpos = pXpos;
            avd.YPos = pYpos;
            avd.code = pCode;
            avd.RAstr = pRAstr;
            avd.Decstr = pDecStr;
            avd.fullDescription = pDescription;
            // Only the one-line summary is stored; the magAndSize from the same call stays in the
            // shared field, and commonName and ConstFullName keep what Initialize gave them.
            avd.oneLineDescription = oneLineDescription;

            // Additional persists values
            avd.mag = pMag;
            avd.size = pSize;
            avd.chartObjectType = "STAR";
            avd.RA = pRa;
            avd.Dec = pDec;

            return avd;
        }
        catch (Exception ex)
        {
            // Any exception in the steps above is reported with this method's name.
            AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
        }
        // Returned only after a reported exception: a new record that was not passed through
        // Initialize.
        return new RalroMex.ChartObjectsDataSets.AllChartObjects();
    }

    /// <summary>
    /// Builds a Moon record from caller-supplied values in the same way as setSunValues, but the
    /// shared fields take the Moon catalogue type and MOON, and the caller's description also ends
    /// the summary.
    /// </summary>
    public static RalroMex.ChartObjectsDataSets.AllChartObjects setMoonValues(RalroMex.ChartObjectsDataSets.CatalogueType pStarChartCatalogueObjectType,
                                                                               int pXpos,
                                                                               int pYpos,
                                                                               string pCode,
                                                                               string pRAstr,
                                                                               string pDecStr,
                                                                               string pDescription,
                                                                               string pMag,
                                                                               string pSize,
                                                                               string pConstCode,
                                                                               double pRa,
                                                                               double pDec)
    {
        try
        {

            // Create a new value
            RalroMex.ChartObjectsDataSets.AllChartObjects avd = new();
            // Unlike setSunValues, the shared catalogue field gets the Moon type here.
            chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.Moon;
            nbr = pCode;
            chartObjectType = "MOON";
            size = pSize;
            mag = pMag;
            constCode = pConstCode;
            xmlh.setRADecStrValues(pRa, pDec, ref raStr, ref decStr);
            raDouble = pRa;
            // The summary below gets an empty id and common name, so it starts Moon: with no id
            // sentence; the size is written with a single quote since only PLT uses the double
            // quote, and pDescription closes the line as its optional extra.
            decDouble = pDec;
            (oneLineDescription, magAndSize) = constructOneLineDescription("Moon",
                                                                             "",
                                                                             chartObjectType,
                                                                             "",
                                                                             pMag,
                                                                             pSize,
                                                                             pConstCode,
                                                                             pDescription);
            // Now persist the data object
            avd.Initialize();
            avd.type = pStarChartCatalogueObjectType;
            avd.Xpos = pXpos;
            avd.YPos = pYpos;
            avd.code = pCode;
            avd.RAstr = pRAstr;
            avd.Decstr = pDecStr;
            // The caller's description is stored here as fullDescription and, through the summary,
            // also at the end of oneLineDescription.
            avd.fullDescription = pDescription;
            avd.oneLineDescription = oneLineDescription;

            // Additional persists values
            avd.mag = pMag;
            avd.size = pSize;
            avd.chartObjectType = "MOON";
            avd.RA = pRa;
            avd.Dec = pDec;
            return avd;
        }
        catch (Exception ex)
        {
            // Any exception in the steps above is reported with this method's name.
            AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
        }
        // Returned only after a reported exception: a new record that was not passed through
        // Initialize.
        return new RalroMex.ChartObjectsDataSets.AllChartObjects();

    }

    /// <summary>
    /// Builds a comet record from caller-supplied values; unlike the Sun and Moon builders it has
    /// no try block, so an exception from setRADecStrValues or Initialize reaches the caller.
    /// </summary>
    public static RalroMex.ChartObjectsDataSets.AllChartObjects setCometValues(RalroMex.ChartObjectsDataSets.CatalogueType pStarChartCatalogueObjectType,
                                                                                int pXpos,
                                                                                int pYpos,
                                                                                string pCode,
                                                                                string pRAstr,
                                                                                string pDecStr,
                                                                                string pCometName,
                                                                                string pMag,
                                                                                string pSize,
                                                                                string pConstCode,
                                                                                double pRa,
                                                                                double pDec)
    {

        // Create a new value
        RalroMex.ChartObjectsDataSets.AllChartObjects avd = new();

        // The shared fields take the comet catalogue type and CMT, which gives a summary starting
        // Comet: followed by pCode.
        chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.comet;
        nbr = pCode;
        chartObjectType = "CMT";
        size = pSize;
        mag = pMag;
        constCode = pConstCode;
        xmlh.setRADecStrValues(pRa, pDec, ref raStr, ref decStr);
        raDouble = pRa;
        decDouble = pDec;
        (oneLineDescription, magAndSize) = constructOneLineDescription("Comet",
                                                                         pCode,
                                                                         chartObjectType,
                                                                         "",
                                                                         pMag,
                                                                         pSize,
                                                                         pConstCode);

        // Now persist the data object
        avd.Initialize();
        avd.type = pStarChartCatalogueObjectType;
        avd.Xpos = pXpos;
        avd.YPos = pYpos;
        avd.code = pCode;
        avd.RAstr = pRAstr;
        avd.Decstr = pDecStr;
        // pCometName becomes fullDescription, while pCode serves as the record's code and the
        // summary's id.
        avd.fullDescription = pCometName;
        avd.oneLineDescription = oneLineDescription;

        // Additional persists values
        avd.mag = pMag;
        avd.size = pSize;
        avd.chartObjectType = "CMT";
        avd.RA = pRa;
        avd.Dec = pDec;
        return avd;
    }

    /// <summary>
    /// Returns the one-line summary and, separately, the Mag and Size sentences joined. The heading
    /// comes from pchartObjectType, then id, common name, constellation, magnitude, size and
    /// optional extra each add a sentence only when non-empty after trimming. pObjectType is
    /// printed only in the GAL, GC, IC, BN, DN, NGC, OC, PN and UKN headings.
    /// </summary>
    private static (string result1, string result2) constructOneLineDescription(string pObjectType,
                                                    string pID,
                                                    string pchartObjectType,
                                                    string pCommonName,
                                                    string pMag,
                                                    string pSize,
                                                    string pConstCode,
                                                    string pOptionalExtra = "")
    {
        try
        {
            // Build up a one line description of the Object
            string oneLine = "";
            // Kept apart from oneLine so that the second result can hold just the magnitude and
            // size sentences.
            string sizeExtra = "";
            string magExtra = "";

            string MagSIzeExtra = "";

            // An empty type skips everything, so both results are empty strings; a null type
            // throws here and ends in the catch.
            if (pchartObjectType.Length > 0)
            {
                switch (pchartObjectType ?? "")
                {
                    // BS, STAR and GUIDE all share the Star heading.
                    case "BS":
                    case "STAR":
                    case "GUIDE":
                        oneLine = "Star: " + pID.Trim();
                        break;
                    case "CMT":
                        oneLine = "Comet: " + pID.Trim();
                        break;
                    case "MOON":
                        // The Moon heading has no id; setMoonValues passes an empty id for it.
                        oneLine = "Moon: ";
                        break;
                    case "DS":
                        oneLine = "Double star: " + pID.Trim();
                        break;
                    case "G2V":
                        oneLine = "G2V star: " + pID.Trim();
                        break;
                    case "GAL":
                        // These headings print the catalogue prefix before the id, so prefix NGC
                        // with its trailing space and id 224 give Galaxy: NGC 224.
                        oneLine = "Galaxy: " + pObjectType + pID.Trim();
                        break;
                    case "GC":
                        oneLine = "Globular cluster: " + pObjectType + pID.Trim();
                        break;
                    case "IC":
                        oneLine = "IC object: " + pObjectType + pID.Trim();
                        break;
                    case "MTS":
                        oneLine = "Meteor shower: " + pID.Trim();
                        break;
                    case "BN":
                    case "DN":
                        oneLine = "Nebula: " + pObjectType + pID.Trim();
                        break;
                    case "NGC":
                        oneLine = "NGC object: " + pObjectType + pID.Trim();
                        break;
                    case "OC":
                        oneLine = "Open cluster: " + pObjectType + pID.Trim();
                        break;
                    case "PLT":
                        oneLine = "Planet: " + pID.Trim();
                        break;
                    case "PN":
                        oneLine = "Planetary nebula: " + pObjectType + pID.Trim();
                        break;
                    case "QSR":
                        oneLine = "Quasar: " + pID.Trim();
                        break;
                    case "SN":
                        oneLine = "Supernova remnant: " + pID.Trim();
                        break;
                    case "VS":
                        oneLine = "Variable star: " + pID.Trim();
                        break;
                    case "UKN":
                        oneLine = "Object: " + pObjectType + pID.Trim();
                        break;
                    default:
                        // An unknown code is reported but does not stop the build: oneLine stays
                        // empty and the later sentences are still appended to it.
                        AwbMsg.MsgFatal("Invalid pchartObjectType of '" + pchartObjectType + "' passed to constructOneLineDescription()", "constructOneLineDescription");
                        break;
                }

                // The full stop after the heading is added only when there is an id, so an empty
                // id leaves Star: directly followed by the next sentence.
                if (pID.Trim().Length > 0)
                {
                    oneLine += ". ";
                }
                if (pCommonName.Trim().Length > 0)
                {
                    oneLine += (pCommonName.Trim()) + ". ";
                }
                if (pConstCode.Trim().Length > 0)
                {
                    string constellationName = "";
                    // The full constellation name comes back through the ref parameter; the code
                    // is passed trimmed but, unlike the lookup in setValues, not upper-cased.
                    validateCodes.validateConstCode(pConstCode.Trim(), ref constellationName);
                    oneLine += "In " + constellationName + ". ";
                }
                // The & evaluates both sides, which changes nothing here because neither side has
                // side effects.
                if ((pMag.Trim().Length > 0) & ((pchartObjectType ?? "") != "MTS")) // Mags for METEOR_SHOWERS is irrelevant
                {
                    magExtra = "Mag " + pMag.Trim() + ". ";
                    oneLine += magExtra;
                }
                else
                {
                    magExtra = "";
                }

                if (pSize.Trim().Length > 0)
                {
                    // Planet sizes get a double quote and no closing full stop, so 12.3 gives Size
                    // 12.3"; every other size uses a single quote per dimension.
                    if (pchartObjectType == "PLT")
                    {
                        sizeExtra = "Size " + pSize.Trim() + "\"";
                        oneLine += sizeExtra;
                    }
                    else
                    {
                        // Two dimensions are split at the x: 12.3x4.6 gives Size 12.3' x 4.6'. ,
                        // matching the form the NGC2021 case builds.
                        if (pSize.Contains("x"))
                        {
                            sizeExtra = "Size " + pSize.Trim().Substring(0, pSize.IndexOf('x')) + "' x " + pSize.Trim().Substring(pSize.IndexOf('x') + 1) + "'. ";
                            oneLine += sizeExtra;
                        }
                        else
                        {
                            // A single value such as 5 gives Size 5'. with a closing full stop.
                            sizeExtra = "Size " + pSize.Trim() + "'. ";
                            oneLine += sizeExtra;
                        }
                    }
                }
                else
                {
                    sizeExtra = "";
                }

                // The optional extra, such as a cross-reference, a variable type or the Moon
                // description, is the last sentence.
                if (pOptionalExtra.Trim().Length > 0)
                {
                    oneLine += pOptionalExtra.Trim() + ". ";
                }

            }

            // With mag 8.4 and size 12.3x4.6 the second result is Mag 8.4. Size 12.3' x 4.6'. ;
            // with no magnitude and no size it is empty.
            MagSIzeExtra = magExtra + sizeExtra;

           return( oneLine, MagSIzeExtra);
        }
        catch (Exception ex)
        {
            // Any exception, such as a null argument reaching Trim, is reported here.
            AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
        }
        // new() on the tuple gives its default value, so both strings are null rather than empty,
        // and callers store those nulls in oneLineDescription and magAndSize.
        return new();
    }
    #endregion
}
