/*
 * Holds the chart program's shared in-memory sky data as public static state: a record struct for
 * each catalogue, arrays or single values of those records, and paired loaded flags and totals
 * that start false and zero here. Most arrays stay null until assigned; only constellations,
 * messier, caldwell and herschel400 are allocated when the type initializes. The file also builds
 * a 21-entry table of spectral types and RGB colours. LoadSpectralColours fills that table, and
 * GetSpectralColour searches it, first for an exact type and then for the first entry with the
 * same class letter, falling back to white.
 */
using System;
using System.Drawing;

namespace RalroMex;

public sealed class ChartObjectsDataSets
{
    /// <summary>
    /// Marker for an unknown object size; AllChartObjects.Initialize puts it in maxSizeArcMins, so
    /// a cleared record can be told apart from a real size of 0.
    /// </summary>
    public const int DSOSizeUnknown = -99;
    /// <summary>
    /// Null until assigned; TotalBoundaryPts and ConstBoundaryPointsLoaded, declared further down,
    /// describe its contents.
    /// </summary>
    public static ChartObjectsDataSets.ConstBoundaryPointsType[] ConstBoundaryPoints;
    /// <summary>
    /// Stored in AllChartObjects.type. The first member, Moon, is the enum's default value, so a
    /// record that is never initialized reads as Moon; only Initialize resets it to noObject.
    /// </summary>
    public enum CatalogueType
    {
        Moon,
        Star,
        UCAC4Star,
        G2Vstar,
        brightStar,
        DoubleStar,
        GCVSVarStar,
        VarStarBest,
        Quasar,
        Planet,
        Messier,
        Caldwell,
        NGC2021,
        HyperLedaPGC,
        NGCFinest,
        herschel,
        observationListObject,
        noObject,
        comet,
        meteorShower,
        asteroid,
        diffuseNebula,
        userDefinedDSO,
        artificialSatellite,
        constellation,
    }

    /// <summary>
    /// Null until assigned; totalConstFigPts and constFigPtsLoaded track it.
    /// </summary>
    public static ChartObjectsDataSets.ConstFigureType[] constFigure;

    /// <summary>
    /// Initialize resets only the flag and the count: pos and MagLimitLoaded keep their old values,
    /// so the previous array stays referenced until it is replaced.
    /// </summary>
    public struct AllStars
    {
        public ChartObjectsDataSets.AllStarPositions[] pos;

        public bool StarsLoaded;

        public int TotalStars;

        public int MagLimitLoaded;

        /// <summary>
        /// Because the struct lives in a static field, calling Initialize on that field changes the
        /// field in place; calling it on a local copy would leave the field untouched.
        /// </summary>
        public void Initialize()
        {
            this.StarsLoaded = false;
            this.TotalStars = 0;
        }
    }

    public struct AllUCAC4Stars
    {
        public ChartObjectsDataSets.AllUCAC4StarPositions[] pos;

        public bool StarsLoaded;

        public int TotalStars;

        public void Initialize()
        {
            this.StarsLoaded = false;
            this.TotalStars = 0;
        }
    }

    public struct AllGCVSStars
    {
        public ChartObjectsDataSets.AllStarPositions[] pos;

        public bool StarsLoaded;

        public int TotalStars;

        public int MagLimitLoaded;

        public void Initialize()
        {
            this.StarsLoaded = false;
            this.TotalStars = 0;
        }
    }

    public struct AllBestVarStars
    {
        public ChartObjectsDataSets.AllStarPositions[] pos;

        public bool StarsLoaded;

        public int TotalStars;

        public int MagLimitLoaded;

        public void Initialize()
        {
            this.StarsLoaded = false;
            this.TotalStars = 0;
        }
    }

    /// <summary>
    /// Even without Initialize, the default struct already has StarsLoaded false, TotalStars 0 and
    /// pos null.
    /// </summary>
    public static ChartObjectsDataSets.AllStars starsMag9;

    public static ChartObjectsDataSets.AllUCAC4Stars starsUCAC4;

    public static ChartObjectsDataSets.AllGCVSStars GCVSStars;

    public static ChartObjectsDataSets.AllBestVarStars bestVarStars;

    public struct BrightStar
    {
        public ChartObjectsDataSets.AllStarPositions[] pos;

        public bool brightStarsLoaded;

        public int TotalBrightStars;

        public int MagLimitLoaded;

        public void Initialize()
        {
            this.brightStarsLoaded = false;
            this.TotalBrightStars = 0;
        }
    }

    public static ChartObjectsDataSets.BrightStar brightStars;

    /// <summary>
    /// Only RA and Dec are numeric; every other value, including z and mag, is kept as text and has
    /// to be parsed before any arithmetic.
    /// </summary>
    public struct TypeBrightQuasars
    {
        public string ObjectName;
        public string constCode;
        public string Q;
        public double RA;
        public double Dec;
        public string z;
        public string mag;
        public string M;
        public string dist;
        public string Notes;
    }

    public static ChartObjectsDataSets.TypeBrightQuasars[] brightQuasars;

    /// <summary>
    /// The numeric fields are nullable, so a missing catalogue value stays null instead of turning
    /// into 0.
    /// </summary>
    public struct TypeHyeperLedaPGC
    {
        public int pgc;
        public string objtype;
        public string chartObjectType;
        public double? ra;
        public double? dec;
        public string type;
        public string bar;
        public string ring;
        public string multiple;
        public string compactness;
        public string agnclass;
        public double? logd25;
        public double? logr25;
        public double? pa;
        public double? brief;
        public double? ut;
        public double? bt;
        public double? vt;
        public double? it;
        public double? modbest;
    }

    public static ChartObjectsDataSets.TypeHyeperLedaPGC[] hyperLedaPGC;

    public struct TypeMeteorShowers
    {
        public string name;
        public string dateOfMax;
        public string ZHR;
        public string radiantConstellation;
        public double RA;
        public double Dec;
        public string Notes;
    }

    public static ChartObjectsDataSets.TypeMeteorShowers[] meteorShoweres;

    public enum EnumAgendaType
    {
        Messier,
        caldwell,
        NGC,
        ic,
        Planet,
        Personal,
        Star,
    }

    public struct TypeObservationListObjects
    {
        public int no;
        public string designation;
        public string constellation;
        public string chartObjectType;
        public double RA;
        public double Dec;
        public string notes;
        public string size;
        public int maxSizeArcMins;
        public string distance;
        public double Mag;
    }

    public static ChartObjectsDataSets.TypeObservationListObjects[] ObsListObjects;

    /// <summary>
    /// herschel400 below is allocated with 402 slots, indices 0 to 401, which leaves room for
    /// entries numbered 1 to 400.
    /// </summary>
    public const int herschel400NbrLoaded = 400;

    /// <summary>
    /// Total and the separate NGC and IC counts are kept apart; Initialize clears only
    /// NGC2021Loaded and Total, not totalNGC2021NGC or totalNGC2021IC.
    /// </summary>
    public struct AllNGC2021
    {
        public ChartObjectsDataSets.AllNGC2021Positions[] pos;

        public bool NGC2021Loaded;

        public int Total;

        public int totalNGC2021NGC;

        public int totalNGC2021IC;

        public void Initialize()
        {
            this.NGC2021Loaded = false;
            this.Total = 0;
        }
    }

    public static ChartObjectsDataSets.AllNGC2021 NGC2021;

    public struct NGC2021Type
    {
        public string code;

        public string Description;
    }

    /// <summary>
    /// Null until assigned, with NGC2021TypeLoaded and totalNGC2021Type starting at false and 0.
    /// </summary>
    public static ChartObjectsDataSets.NGC2021Type[] NGC2021Types;
    public static bool NGC2021TypeLoaded = false;
    public static int totalNGC2021Type = 0;

    /// <summary>
    /// Same reset pattern as the other containers: Initialize leaves pos as it was.
    /// </summary>
    public struct AllNGCFinest
    {
        public ChartObjectsDataSets.AllNGCFinestPositions[] pos;

        public bool NGCFinestLoaded;

        public int Total;

        public void Initialize()
        {
            this.NGCFinestLoaded = false;
            this.Total = 0;
        }
    }

    public static ChartObjectsDataSets.AllNGCFinest NGCFinest;

    public struct TypeBestObject
    {
        public string Name;
        public string ConstCode;
        public string lx200_keypad;
        public string MagPrimary;
        public string MagSecondary;
        public string Separation;
        public string chartObjectType;
        public double RA;
        public double Dec;
        public string size;
        public int maxSizeArcMins;
        public string desc;
    }

    public static ChartObjectsDataSets.TypeBestObject[] bestObjects;

    /// <summary>
    /// A catalogue-independent record for one object on the chart, carrying its screen position,
    /// display text, coordinates and catalogue type. default(AllChartObjects) has null strings and
    /// type Moon, so Initialize is what makes it a blank record.
    /// </summary>
    public struct AllChartObjects
    {
        public string code;

        public int Xpos;

        public int YPos;

        public string fullDescription;

        public string oneLineDescription;

        public string magAndSize;

        public string RAstr;

        public string Decstr;

        public double RA;

        public double Dec;

        public ChartObjectsDataSets.CatalogueType type;

        public string chartObjectType;

        public string commonName;

        public string mag;

        public string size;

        public int maxSizeArcMins;

        public string constCode;

        public string ConstFullName;

        public string ngcType;

        public string NGCorIC;

        public string ngcCodedDesc;

        /// <summary>
        /// Sets every field: strings become empty rather than null, numbers become 0, type becomes
        /// noObject and maxSizeArcMins becomes DSOSizeUnknown (-99).
        /// </summary>
        public void Initialize()
        {
            Xpos = 0;
            YPos = 0;
            fullDescription = "";
            oneLineDescription = "";
            magAndSize = "";
            RAstr = "";
            Decstr = "";
            RA = 0.0;
            Dec = 0.0;
            type = ChartObjectsDataSets.CatalogueType.noObject;
            chartObjectType = "";
            commonName =  "";
            mag =  "";
            size =  "";
            maxSizeArcMins = DSOSizeUnknown;
            code =  "";
            constCode =  "";
            ConstFullName =  "";
            ngcType =  "";
            NGCorIC = "";
            ngcCodedDesc = "";
        }
    }

    /// <summary>
    /// Parallel arrays indexed by planet number, so pname[i], RA[i], Mag[i] and the rest all
    /// describe the same planet.
    /// </summary>
    public struct PlanetsType
    {
        public string[] pname;

        public double[] RA;

        public double[] Dec;

        public double[] Mag;

        public double[] Size;

        public double[] Phase;

        public double[] DistAU;

        public double[] Elong;

        public double[] RiseLocalTime;

        public double[] SetLocalTime;

        /// <summary>
        /// Allocates fresh arrays each time it is called, so any values computed earlier are
        /// dropped.
        /// </summary>
        public void Initialize()
        {
            this.pname = new string[10];
            this.RA = new double[10];
            this.Dec = new double[10];
            this.Mag = new double[10];
            this.Size = new double[10];
            this.Phase = new double[10];
            this.DistAU = new double[10];
            this.Elong = new double[10];
            this.RiseLocalTime = new double[10];
            this.SetLocalTime = new double[10];
            // Names fill indices 1 to 8; indices 0 and 9 stay null in pname and 0 in the numeric
            // arrays.
            this.pname[1] = "Mercury";
            this.pname[2] = "Venus";
            this.pname[3] = "Mars";
            this.pname[4] = "Jupiter";
            this.pname[5] = "Saturn";
            this.pname[6] = "Uranus";
            this.pname[7] = "Neptune";
            this.pname[8] = "Pluto";
        }
    }

    /// <summary>
    /// Count and flag for the constellations array below; that array is allocated up front, so the
    /// count, not the array length, says how many entries are real.
    /// </summary>
    public static int totalConst = 0;

    public static bool constLoaded = false;

    public struct ConstellationType
    {
        public string code;

        public string Name;

        public double MidRA;

        public double MidDec;

        public string Span0Hr;

        public int plotRAmin;

        public int plotRAmax;

        public int plotDecMin;

        public int plotDecMax;
    }

    /// <summary>
    /// Allocated with 90 slots, indices 0 to 89, each starting as a default ConstellationType with
    /// null strings.
    /// </summary>
    public static ChartObjectsDataSets.ConstellationType[] constellations = new ChartObjectsDataSets.ConstellationType[90];

    /// <summary>
    /// Short type codes held as const strings. Being const, their values are compiled into any code
    /// that uses them, and they compare as case-sensitive text.
    /// </summary>
    public struct ChartObjectTypes
    {
        public const string galaxy = "GAL";

        public const string openCluster = "OC";

        public const string globCluster = "GC";

        public const string planetaryNeb = "PN";

        public const string nebulaGeneral = "DN";

        public const string nebulaBright = "BN";

        public const string superNovaRemnant = "SN";

        public const string NGCpart = "NGC";

        public const string ICpart = "IC";

        public const string star = "STAR";

        public const string doubleStar = "DS";

        public const string G2Vstar = "G2V";

        public const string brightStar = "BS";

        public const string variableStar = "VS";

        public const string guideStar = "GUIDE";

        public const string quasar = "QSR";

        public const string meteorShower = "MTS";

        public const string planet = "PLT";

        public const string comet = "CMT";

        public const string moon = "MOON";

        public const string unknown = "UKN";
    }

    /// <summary>
    /// Counts and loaded flags for the boundary and figure arrays declared earlier; they start at 0
    /// and false.
    /// </summary>
    public static int TotalBoundaryPts = 0;
    public static bool ConstBoundaryPointsLoaded = false;
    public static int totalConstFigPts = 0;
    public static bool constFigPtsLoaded = false;
    public static bool imagesLoaded = false;
    /// <summary>
    /// 111 slots, indices 0 to 110. The Caldwell array is given the same size.
    /// </summary>
    public static ChartObjectsDataSets.TypeMessierCaldwell[] messier = new ChartObjectsDataSets.TypeMessierCaldwell[111];
    public static bool messierLoaded = false;
    public static ChartObjectsDataSets.TypeMessierCaldwell[] caldwell = new ChartObjectsDataSets.TypeMessierCaldwell[111];
    public static bool caldwellLoaded = false;
    /// <summary>
    /// messier has no matching count field; caldwell does, in CaldwellNbrLoaded.
    /// </summary>
    public static int CaldwellNbrLoaded = 0;
    public static bool brightQuasarsLoaded = false;
    public static int brightQuasarsNbrLoaded = 0;
    public static bool hyperLedaPGCLoaded = false;
    public static int hyperLedaPGCNbrLoaded = 0;
    public static bool meteorShowersLoaded = false;
    public static int meteorShowersNbrLoaded = 0;
    public static bool ObsListLoaded = false;
    public static int ObsListNbrLoaded = 0;
    /// <summary>
    /// 402 slots against the 400 in herschel400NbrLoaded above.
    /// </summary>
    public static ChartObjectsDataSets.TypeHerschel400[] herschel400 = new ChartObjectsDataSets.TypeHerschel400[402];
    public static bool herschel400Loaded = false;
    public static bool bestObjectsLoaded = false;
    public static int bestObjectsTotal = 0;
    /// <summary>
    /// doubleStars and wds both use the AllDoubleStars record, each with its own loaded flag and
    /// total.
    /// </summary>
    public static ChartObjectsDataSets.AllDoubleStars[] doubleStars;
    public struct AllDoubleStars
    {
        public string ObjectName;
        public string ConstCode;
        public int SAONbr;
        public string Name;
        public double RA;
        public double Dec;
        /// <summary>
        /// The two separations and magnitudes are numeric, while position angles and proper motions
        /// are strings.
        /// </summary>
        public double Separation1;
        public double Mag1;
        public double Mag2;
        public string Notes;
        public double Separation2;
        public string PA1;
        public string PA2;
        public string spectralType;
        public string PMRA1;
        public string PMDec1;
        public string PMRA2;
        public string PMdec2;
    }

    public static bool doubleStarsLoaded = false;
    public static int doubleStarsTotal = 0;
    public static ChartObjectsDataSets.AllDoubleStars[] wds;
    public static bool WDSdoubleStarsLoaded = false;
    public static int WDSdoubleStarsTotal = 0;
    public struct AllG2Vstars
    {
        public string hip;
        public double RA;
        public double Dec;
        public double Mag;
        public string SpectralType;
    }

    /// <summary>
    /// G2VStarsTotal has no initializer, so as a static int it starts at 0.
    /// </summary>
    public static ChartObjectsDataSets.AllG2Vstars[] G2VStars;
    public static bool G2VStarsLoaded = false;
    public static int G2VStarsTotal;
    /// <summary>
    /// PointF holds float X and Y, so Milky Way outline points are kept in single precision. The
    /// top and bottom outlines of the inner and outer regions each have their own total.
    /// </summary>
    public static PointF[] milyWayInnerRegionTopRADec;
    public static PointF[] milyWayInnerRegionBottomRADec;
    public static int totalMilkyWayInnerTopLoaded;
    public static int totalMilkyWayInnerBottomLoaded;
    public static PointF[] milyWayOuterRegionTopRADec;
    public static PointF[] milyWayOuterRegionBottomRADec;
    public static int totalMilkyWayOuterTopLoaded;
    public static int totalMilkyWayOuterBottomLoaded;
    public struct MilkyWayPointsType
    {
        public int seq;

        public double RA;

        public double Dec;

        public int Alt;

        public int Az;

        public Point PointXY;
    }

    /// <summary>
    /// A single struct value, not an array.
    /// </summary>
    public static ChartObjectsDataSets.MilkyWayPointsType milkyWayPoints;
    public static bool MilkyWayLoaded = false;
    /// <summary>
    /// Unlike most record types here, maxSizeArcMins is a double in this struct, and there are
    /// separate B and V magnitudes.
    /// </summary>
    public struct AllNGC2021Positions
    {
        public string NGCorIC;

        public string no;

        public string Extension;

        public string Components;

        public int Status;

        public string chartObjectType;

        public string Type;

        public string ConstCode;

        public double RA;

        public double Dec;

        public double BMAG;

        public double VMAG;

        public double BminusV;

        public double SurfaceBrightness;

        public double Xsize;

        public double Ysize;

        public double maxSizeArcMins;

        public int PA;

        public double redShift;

        public double DistMPC;

        public double MD;

        public string ID;

        public string desc;
    }

    /// <summary>
    /// Size is kept both as display text (size) and as an integer in maxSizeArcMins.
    /// </summary>
    public struct AllNGCFinestPositions
    {
        public string ngcoric;

        public string id;

        public string ConstCode;

        public string name;

        public string chartObjectType;

        public string MsrNbr;

        public string CaldwellNbr;

        public double RA;

        public double Dec;

        public double Magnitude;

        public string size;

        public int maxSizeArcMins;

        public string remarks;
    }

    /// <summary>
    /// Shared record for starsMag9, GCVSStars, bestVarStars and brightStars, so the variable-star
    /// fields are present on every star.
    /// </summary>
    public struct AllStarPositions
    {
        public string ID;

        public string constCode;

        public string Name;

        public double RA;

        public double Dec;

        public double MagVisual;

        public string SpectralType;

        public string AbsMag;

        public int lx200AlignNbr;

        public string Notes;

        public string skyscanAlignYN;

        public string varMinMag;

        public double varMaxMag;

        public string varType;

        public string varPeriod;
    }

    /// <summary>
    /// A minimal record with only ID, position and visual magnitude.
    /// </summary>
    public struct AllUCAC4StarPositions
    {
        public string ID;

        public double RA;

        public double Dec;

        public double MagVisual;
    }

    /// <summary>
    /// Its arrays stay null until Initialize is called on this field.
    /// </summary>
    public static ChartObjectsDataSets.PlanetsType planetData;

    public struct MoonType
    {
        public double Ra;

        public double Dec;

        public double Mag;

        public double Size;

        public double Phase;

        public double DistAU;

        public double Elong;

        public double RiseUT;

        public double SetUT;
    }

    public static ChartObjectsDataSets.MoonType moonData;

    /// <summary>
    /// Layout for each entry of LX200Stars, whose count and flag are totalLX200Stars and
    /// LX200StarsLoaded.
    /// </summary>
    public struct TypeLX200Stars
    {
        public double Ra;

        public double Dec;

        public double Mag;

        public string Name;

        public int nbr;

        public bool align;

        public string constCode;
    }

    public static ChartObjectsDataSets.TypeLX200Stars[] LX200Stars;
    public static int totalLX200Stars = 0;
    public static bool LX200StarsLoaded = false;
    /// <summary>
    /// Holds one type code with per-catalogue type strings and a description; deepSkyObjectTypeNbr
    /// and deepSkyObjectTypeLoaded go with the array.
    /// </summary>
    public struct DeepSkyObjectType
    {
        public string code;

        public string messierType;

        public string caldwellType;

        public string ngcType;

        public string ObsListType;

        public string Description;
    }

    public static ChartObjectsDataSets.DeepSkyObjectType[] deepSkyObjectTypes;
    public static int deepSkyObjectTypeNbr = 0;
    public static bool deepSkyObjectTypeLoaded = false;
    /// <summary>
    /// Shared record for the messier and caldwell arrays. ngcNbr together with ngcOrIC names the
    /// cross-reference.
    /// </summary>
    public struct TypeMessierCaldwell
    {
        public int no;

        public string constCode;

        public string name;

        public double RA;

        public double Dec;

        public string description;

        public string chartObjectType;

        public double Mag;

        public string size;

        public double distance;

        public int maxSizeArcMins;

        public int ngcNbr;

        public string ngcOrIC;
    }

    /// <summary>
    /// Latitude and longitude are kept as strings and must be parsed before use.
    /// </summary>
    public struct CityType
    {
        public string country;
        public string city;
        public string latitude;
        public string longitude;
    }

    public static ChartObjectsDataSets.CityType[] cities;
    public static int citiesNbr = 0;
    public static bool citiesLoaded = false;
    /// <summary>
    /// Unlike most records here, RA and Dec are strings, so they need converting before they can be
    /// plotted.
    /// </summary>
    public struct TypeHerschel400
    {
        public string nbr;

        public int ngcNbr;

        public string constCode;

        public string RA;

        public string Dec;

        public string desc;

        public string chartObjectType;

        public double Mag;

        public string size;

        public int maxSizeArcMins;
    }

    /// <summary>
    /// Number of rows in the spectral colour table. Arrays are sized one larger so rows can use
    /// 1-based indices 1 to 21, leaving index 0 unused.
    /// </summary>
    public const int gSpectralTypeTotal = 21;
    /// <summary>
    /// Four parallel arrays: row i holds a spectral type, a sample text, its RGB as text and the
    /// matching Color.
    /// </summary>
    public struct GSpectralTypeColour
    {
        public string[] SpectralType;

        public string[] example;

        public string[] rgbcolour;

        public Color[] colour;

        public void Initialize()
        {
            // The +1 makes index gSpectralTypeTotal (21) valid; index 0 is never filled and stays
            // null or default.
            this.SpectralType = new string[gSpectralTypeTotal + 1];
            this.example = new string[gSpectralTypeTotal + 1];
            this.rgbcolour = new string[gSpectralTypeTotal + 1];
            this.colour = new Color[gSpectralTypeTotal + 1];
        }
    }

    /// <summary>
    /// Stays a default struct with null arrays until LoadSpectralColours runs.
    /// </summary>
    public static ChartObjectsDataSets.GSpectralTypeColour gSpectralColour;
    /// <summary>
    /// const_code and seq identify each boundary point and its order within a constellation.
    /// </summary>
    public struct ConstBoundaryPointsType
    {
        public string const_code;

        public double Ra;

        public double Dec;

        public string span0hrYN;

        public int seq;
    }

    /// <summary>
    /// One vertex of a constellation figure, ordered by seq within ConstCode.
    /// </summary>
    public struct ConstFigureType
    {
        public string ConstCode;

        public int seq;

        public double Ra;

        public double Dec;
    }

    /// <summary>
    /// Replaces gSpectralColour with a new table and fills rows 1 to 21 from hot to cool (O5, B…,
    /// A…, F…, G…, K…, M6). rgbcolour repeats each Color's components as text, and example is left
    /// empty. Row order matters: GetSpectralColour's letter fallback takes the first row with a
    /// matching letter, so, for example, "K2" gets row 16, K0 (255 235 209).
    /// </summary>
    public static void LoadSpectralColours()
    {
        gSpectralColour = new GSpectralTypeColour();
        gSpectralColour.Initialize();
        // Row 0 is skipped, matching the 1-based loops in GetSpectralColour, which never read
        // SpectralType[0].
        gSpectralColour.SpectralType[1] = "O5";
        gSpectralColour.rgbcolour[1] = "157 180 255";
        gSpectralColour.colour[1] = Color.FromArgb(157, 180, 255);
        gSpectralColour.example[1] = "";
        gSpectralColour.SpectralType[2] = "B1";
        gSpectralColour.rgbcolour[2] = "162 185 255";
        gSpectralColour.colour[2] = Color.FromArgb(162, 185, 255);
        gSpectralColour.example[2] = "";
        gSpectralColour.SpectralType[3] = "B3";
        gSpectralColour.rgbcolour[3] = "167 188 255";
        gSpectralColour.colour[3] = Color.FromArgb(167, 188, 255);
        gSpectralColour.example[3] = "";
        gSpectralColour.SpectralType[4] = "B5";
        gSpectralColour.rgbcolour[4] = "170 191 255";
        gSpectralColour.colour[4] = Color.FromArgb(170, 191, 255);
        gSpectralColour.example[4] = "";
        gSpectralColour.SpectralType[5] = "B8";
        gSpectralColour.rgbcolour[5] = "175 195 255";
        gSpectralColour.colour[5] = Color.FromArgb(175, 195, 255);
        gSpectralColour.example[5] = "";
        gSpectralColour.SpectralType[6] = "A1";
        gSpectralColour.rgbcolour[6] = "186 204 255";
        gSpectralColour.colour[6] = Color.FromArgb(186, 204, 255);
        gSpectralColour.example[6] = "";
        gSpectralColour.SpectralType[7] = "A3";
        gSpectralColour.rgbcolour[7] = "192 209 255";
        gSpectralColour.colour[7] = Color.FromArgb(192, 209, 255);
        gSpectralColour.example[7] = "";
        gSpectralColour.SpectralType[8] = "A5";
        gSpectralColour.rgbcolour[8] = "202 216 255";
        gSpectralColour.colour[8] = Color.FromArgb(202, 216, 255);
        gSpectralColour.example[8] = "";
        gSpectralColour.SpectralType[9] = "F0";
        gSpectralColour.rgbcolour[9] = "228 232 255";
        gSpectralColour.colour[9] = Color.FromArgb(228, 232, 255);
        gSpectralColour.example[9] = "";
        gSpectralColour.SpectralType[10] = "F2";
        gSpectralColour.rgbcolour[10] = "237 238 255";
        gSpectralColour.colour[10] = Color.FromArgb(237, 238, 255);
        gSpectralColour.example[10] = "";
        gSpectralColour.SpectralType[11] = "F5";
        gSpectralColour.rgbcolour[11] = "251 248 255";
        gSpectralColour.colour[11] = Color.FromArgb(251, 248, 255);
        gSpectralColour.example[11] = "";
        gSpectralColour.SpectralType[12] = "F8";
        gSpectralColour.rgbcolour[12] = "255 249 249";
        gSpectralColour.colour[12] = Color.FromArgb(255, 249, 249);
        gSpectralColour.example[12] = "";
        gSpectralColour.SpectralType[13] = "G2";
        gSpectralColour.rgbcolour[13] = "255 245 236";
        gSpectralColour.colour[13] = Color.FromArgb(255, 245, 236);
        gSpectralColour.example[13] = "";
        gSpectralColour.SpectralType[14] = "G5";
        gSpectralColour.rgbcolour[14] = "255 244 232";
        gSpectralColour.colour[14] = Color.FromArgb(255, 244, 232);
        gSpectralColour.example[14] = "";
        gSpectralColour.SpectralType[15] = "G8";
        gSpectralColour.rgbcolour[15] = "255 241 223";
        gSpectralColour.colour[15] = Color.FromArgb(255, 241, 223);
        gSpectralColour.example[15] = "";
        gSpectralColour.SpectralType[16] = "K0";
        gSpectralColour.rgbcolour[16] = "255 235 209";
        gSpectralColour.colour[16] = Color.FromArgb(255, 235, 209);
        gSpectralColour.example[16] = "";
        gSpectralColour.SpectralType[17] = "K4";
        gSpectralColour.rgbcolour[17] = "255 215 174";
        gSpectralColour.colour[17] = Color.FromArgb(255, 215, 174);
        gSpectralColour.example[17] = "";
        gSpectralColour.SpectralType[18] = "K7";
        gSpectralColour.rgbcolour[18] = "255 198 144";
        gSpectralColour.colour[18] = Color.FromArgb(255, 198, 144);
        gSpectralColour.example[18] = "";
        gSpectralColour.SpectralType[19] = "M2";
        gSpectralColour.rgbcolour[19] = "255 190 127";
        gSpectralColour.colour[19] = Color.FromArgb(255, 190, 127);
        gSpectralColour.example[19] = "";
        // Rows 20 (M4) and 21 (M6) have the same RGB values.
        gSpectralColour.SpectralType[20] = "M4";
        gSpectralColour.rgbcolour[20] = "255 187 123";
        gSpectralColour.colour[20] = Color.FromArgb(255, 187, 123);
        gSpectralColour.example[20] = "";
        // The last row is written through gSpectralTypeTotal, so it always lands in the final slot
        // of arrays sized from that constant.
        gSpectralColour.SpectralType[gSpectralTypeTotal] = "M6";
        gSpectralColour.rgbcolour[gSpectralTypeTotal] = "255 187 123";
        gSpectralColour.colour[gSpectralTypeTotal] = Color.FromArgb(255, 187, 123);
        gSpectralColour.example[gSpectralTypeTotal] = "";
    }

    /// <summary>
    /// Looks up the colour for a spectral type in two passes. Example: "G2" matches row 13 exactly
    /// and gives (255,245,236); "G0" has no exact row, so the second pass takes the first G row,
    /// row 13, with the same colour; "W5" matches nothing and returns White. LoadSpectralColours
    /// must have run first; otherwise the SpectralType array is null and indexing it throws.
    /// </summary>
    public static Color GetSpectralColour(string pSpectralType)
    {
        // returns the color from the spectral type
        Color returnColour = default;
        // Declared outside the loops because both passes share the same index variable.
        int i;

        // Null or empty input returns White before the table is touched, so this case works even
        // when the table has not been loaded.
        if (string.IsNullOrEmpty(pSpectralType))
        {
            return Color.White;
        }

        // try and find an exact match
        for (i = 1; i <= gSpectralTypeTotal; i ++)
        {
            // String == compares ordinally and is case-sensitive, so "g2" finds no row in either
            // pass and ends up White.
            if ((ChartObjectsDataSets.gSpectralColour.SpectralType[i] ?? "") == (pSpectralType ?? ""))
            {
                returnColour = ChartObjectsDataSets.gSpectralColour.colour[i];
                break;
            }
        }

        // cannot find exact match, try the main letter only
        if (returnColour == default)
        {
            for (i = 1; i <= gSpectralTypeTotal; i++)
            {
                // Substring(0, 1) needs at least one character: the input has passed the empty
                // check, and every table row set by LoadSpectralColours has two characters. Rows
                // are scanned in order, so the earliest row with the same letter wins.
                if ((ChartObjectsDataSets.gSpectralColour.SpectralType[i].Substring(0, 1) ?? "") == (pSpectralType.Substring(0, 1) ?? ""))
                {
                    returnColour = ChartObjectsDataSets.gSpectralColour.colour[i];
                    break;
                }
            }
        }

        // cannot find so return white
        if (returnColour == default)
        {
            returnColour = Color.White;
        }

        return returnColour;
    }

}
