' Holds the chart's catalogue records, constellation and Milky Way geometry, planet and Moon
' values and a spectral-type colour table, all in Shared fields, so every caller works on one copy
' of each data set. Record structures are plain field groups. The container structures bundle a
' record array with a loaded flag and a count, and their Initialize methods reset only some of
' these. The colour table must be filled by LoadSpectralColours before GetSpectralColour is
' called, because its arrays are Nothing until then.
Imports System.Drawing

Namespace EvroRio

''' <summary>
''' Acts as a shared-state holder: the constructor does nothing, and every field and method outside
''' the nested types is Shared or Const.
''' </summary>
Public NotInheritable Class ChartObjectsDataSets

    Public Sub New()
    End Sub
    ' basic classes for data sets
    Public Structure AllStarPositions
        ''' <summary>
        ''' Element type of the pos arrays in stars, variableStars and brightStars, so one layout
        ''' serves all three collections.
        ''' </summary>
        Dim ID As String
        Dim Ra As Double
        Dim Dec As Double
        Dim DecSign As String
        Dim MagVisual As Double
        Dim MagVisualMax As Double
        Dim magvisualMin As String
        Dim SpectralType As String
        Dim Name As String ' common name or constellation code eg HP1 or cep-A
        Dim lx200AlignNbr As Integer
        Dim Notes As String
        Dim skyscan_align_yn As String
        Dim const_code As String
        Dim period As String
        Dim type As String

    End Structure
    ''' <summary>
    ''' Reduced star record with only identity, position and visual magnitude; element type of
    ''' starsUCAC4.pos.
    ''' </summary>
    Public Structure AllUCAC4StarPositions
        Dim ID As String
        Dim Ra As Double
        Dim Dec As Double
        Dim DecSign As String
        Dim MagVisual As Double

    End Structure
    ''' <summary>
    ''' Element type of NGC2021.pos; both B and V magnitudes are kept, and BminusV is stored as its
    ''' own field rather than worked out from them.
    ''' </summary>
    Public Structure AllNGC2021Positions
        Dim NGCorIC As String
        Dim no As String
        Dim Extension As String
        Dim Components As String
        Dim Status As Integer
        Dim ConstCode As String
        Dim Ra As Double
        Dim Dec As Double
        Dim BMAG As Double
        Dim VMAG As Double
        Dim BminusV As Double
        Dim SurfaceBrightness As Double
        Dim Xsize As Double
        Dim Ysize As Double
        Dim maxSizeArcMins As Double
        Dim PA As Integer
        Dim Type As String
        Dim chartObjectType As String
        Dim redShift As Double
        Dim DistMPC As Double
        Dim MD As Double
        Dim ID As String
        Dim desc As String
    End Structure
    ''' <summary>
    ''' Element type of NGCFinest.pos; unlike AllNGC2021Positions, maxSizeArcMins is an Integer here
    ''' and size is free text.
    ''' </summary>
    Public Structure AllNGCFinestPositions
        Dim id As String
        Dim ConstCode As String
        Dim name As String
        Dim chartObjectType As String
        Dim MsrNbr As String
        Dim CaldwellNbr As String
        Dim Ra As Double
        Dim Dec As Double
        Dim Magnitude As Double
        Dim size As String
        Dim maxSizeArcMins As Integer
        Dim bestSeen As String
        Dim remarks As String

    End Structure
    ''' <summary>
    ''' Common record for one plotted object from any catalogue: Xpos and YPos are integer plot
    ''' positions, RA and Dec hold text while RADouble and DecDouble hold the numbers, and type
    ''' records which catalogue the object came from.
    ''' </summary>
    Public Structure AllChartObjects
        Dim code As String
        Dim Xpos As Integer
        Dim YPos As Integer
        Dim fullDescription As String
        Dim oneLineDescription As String
        Dim RA As String ' coordinates in human readable format
        Dim Dec As String
        Dim RADouble As Double
        Dim DecDouble As Double
        Dim type As catalogueType
        Dim chartObjectType As String
        Dim commonName As String
        Dim mag As String
        Dim size As String
        Dim maxSizeArcMins As Integer
        Dim constCode As String
        Dim ConstFullName As String
        Dim ngcType As String
        Dim NGCorIC As String
        Dim ngcCodedDesc As String
        ''' <summary>
        ''' Resets every field of the record: strings to empty, numbers to zero, type to noObject
        ''' and maxSizeArcMins to the DSOSizeUnknown sentinel (-99), so an unset size can be told
        ''' apart from a genuine zero.
        ''' </summary>
        Public Sub Initialize()
            Xpos = 0
            YPos = 0
            fullDescription = ""
            oneLineDescription = ""
            RA = ""
            Dec = ""
            RADouble = 0
            DecDouble = 0
            type = catalogueType.noObject
            chartObjectType = ""
            commonName = ""
            mag = ""
            size = ""
            maxSizeArcMins = DSOSizeUnknown
            code = ""
            constCode = ""
            ConstFullName = ""
            ngcType = ""
            NGCorIC = ""
            ngcCodedDesc = ""
        End Sub
    End Structure
    ''' <summary>
    ''' Parallel arrays: entry i of every array describes the same body, the one named in pname(i).
    ''' </summary>
    Public Structure PlanetsType
        Dim pname() As String
        Dim Ra() As Double
        Dim Dec() As Double
        Dim Mag() As Double
        Dim Size() As Double
        Dim Phase() As Double
        Dim DistAU() As Double
        Dim Elong() As Double
        Dim RiseLocalTime() As Double
        Dim SetLocalTime() As Double
        ''' <summary>
        ''' Allocates all ten arrays with indices 0 to 9, ten slots each; before this runs the
        ''' arrays are Nothing and any indexing throws. ReDim without Preserve discards earlier
        ''' values, so calling it again clears the data.
        ''' </summary>
        Public Sub Initialize()
            ReDim pname(0 To 9)
            ReDim Ra(0 To 9)
            ReDim Dec(0 To 9)
            ReDim Mag(0 To 9)
            ReDim Size(0 To 9)
            ReDim Phase(0 To 9)
            ReDim DistAU(0 To 9)
            ReDim Elong(0 To 9)
            ReDim RiseLocalTime(0 To 9)
            ReDim SetLocalTime(0 To 9)

        End Sub

    End Structure

    ''' <summary>
    ''' Lookup table kept as four parallel arrays indexed by the same position; rgbcolour holds the
    ''' components as a space-separated string, and colour holds the same values as a Color.
    ''' </summary>
    Public Structure GSpectralTypeColour
        Dim SpectralType() As String
        Dim example() As String
        Dim rgbcolour() As String
        Dim colour() As Color
        ''' <summary>
        ''' Sizes each array 0 to gSpectralTypeTotal, which gives 22 slots; LoadSpectralColours
        ''' fills slots 1 to 21 and leaves slot 0 unset.
        ''' </summary>
        Public Sub Initialize()
            ReDim SpectralType(0 To gSpectralTypeTotal)
            ReDim example(0 To gSpectralTypeTotal)
            ReDim rgbcolour(0 To gSpectralTypeTotal)
            ReDim colour(0 To gSpectralTypeTotal)
        End Sub
    End Structure

    ''' <summary>
    ''' Element type of doubleStars; the magnitudes of both components are kept, along with their
    ''' Separation.
    ''' </summary>
    Public Structure AllDoubleStars
        Dim ObjectName As String
        Dim ConstCode As String
        Dim SAONbr As Integer
        Dim Name As String
        Dim Ra As Double
        Dim Dec As Double
        Dim DecSign As String
        Dim Separation As Double
        Dim MagComponent1 As Double
        Dim MagComponent2 As Double
        Dim Notes As String

    End Structure
    ''' <summary>
    ''' Element type of G2VStars, whose count is held in the shared G2VStarsTotal rather than in a
    ''' container structure.
    ''' </summary>
    Public Structure AllG2Vstars
        Dim hip As String
        Dim Ra As Double
        Dim Dec As Double
        Dim DecSign As String
        Dim Mag As Double
        Dim SpectralType As String
    End Structure
    Public Structure ConstBoundaryPointsType
        Dim const_code As String
        Dim Ra As Double
        Dim Dec As Double
        Dim span_0hr_yn As String
        Dim seq As Integer
    End Structure
    Public Structure ConstFigureType
        Dim ConstCode As String
        Dim seq As Integer
        Dim Ra As Double
        Dim Dec As Double
    End Structure
    ''' <summary>
    ''' Element type of constellations; the plot_ bounds are whole numbers, while MidRA and MidDec
    ''' are Double.
    ''' </summary>
    Public Structure ConstellationType
        Dim code As String
        Dim Name As String
        Dim MidRA As Double
        Dim MidDec As Double
        Dim Span0Hr As String
        Dim plot_ra_min As Integer
        Dim plot_ra_max As Integer
        Dim plot_dec_min As Integer
        Dim plot_dec_max As Integer

    End Structure
    Public Structure DeepSkyObjectType
        Dim code As String ' M2 etc
        Dim messierType As String
        Dim caldwellType As String
        Dim ObsListType As String
        Dim Description As String   'e.g. "!EC", 'Gpairofgalaxiescalledtheistarsinthemouth"
    End Structure
    ''' <summary>
    ''' Single-object counterpart of PlanetsType, used for moonData; here rise and set are UT
    ''' fields, whereas PlanetsType has local-time arrays.
    ''' </summary>
    Public Structure MoonType
        Dim Ra As Double
        Dim Dec As Double
        Dim Mag As Double
        Dim Size As Double
        Dim Phase As Double
        Dim DistAU As Double
        Dim Elong As Double
        Dim RiseUT As Double
        Dim Set_UT As Double
    End Structure
    Public Structure NGC2021Type
        Dim code As String
        Dim Description As String
    End Structure

    ''' <summary>
    ''' Element type of bestObjects; magnitudes and separation are held as text, and only the
    ''' position is numeric.
    ''' </summary>
    Public Structure TypeBestObject
        Dim Name As String
        Dim ConstCode As String
        Dim lx200_keypad As String
        Dim MagPrimary As String
        Dim MagSecondary As String
        Dim Separation As String
        Dim chartObjectType As String
        Dim Ra As Double
        Dim Dec As Double
        Dim size As String
        Dim maxSizeArcMins As Integer
        Dim desc As String

    End Structure
    ''' <summary>
    ''' Element type of brightQuasars; only RA and Dec are numeric, and the other measurements stay
    ''' as text.
    ''' </summary>
    Public Structure TypeBrightQuasars
        Dim ObjectName As String
        Dim constCode As String
        Dim Q As String
        Dim RA As Double
        Dim Dec As Double
        Dim z As String
        Dim mag As String
        Dim M As String
        Dim dist As String
        Dim Notes As String

    End Structure
    ''' <summary>
    ''' used in read of herschel 400 csv file
    ''' 
    ''' </summary>
    Public Structure TypeHerschel400
        Dim nbr As String ' messier, caldwell or other no; main ID
        Dim ngcNbr As Integer
        Dim constCode As String
        ''' <summary>
        ''' Unlike most records here, Ra and Dec are strings, so they need converting before any
        ''' numeric use.
        ''' </summary>
        Dim Ra As String
        Dim Dec As String
        Dim desc As String
        Dim chartObjectType As String
        Dim Mag As Double
        Dim size As String
        Dim maxSizeArcMins As Integer

    End Structure
    ''' <summary>
    ''' Element type of LX200Stars; align is a Boolean here, while AllStarPositions carries an
    ''' integer lx200AlignNbr and a text skyscan_align_yn instead.
    ''' </summary>
    Public Structure TypeLX200Stars
        Dim Ra As Double
        Dim Dec As Double
        Dim Mag As Double
        Dim Name As String
        Dim nbr As Integer
        Dim align As Boolean
        Dim const_code As String
    End Structure
    ''' <summary>
    ''' Shared by both the messier and caldwell arrays; ngcNbr together with ngcOrIC links an entry
    ''' to its NGC or IC number.
    ''' </summary>
    Public Structure TypeMessierCaldwell
        Dim no As Integer
        Dim constCode As String
        Dim name As String
        Dim Ra As Double
        Dim Dec As Double
        Dim description As String
        Dim chartObjectType As String
        Dim Mag As Double
        Dim size As String
        Dim distance As Double ' eg 11.08 for m59
        Dim maxSizeArcMins As Integer
        Dim ngcNbr As Integer
        Dim ngcOrIC As String

    End Structure
    ''' <summary>
    ''' Element type of meteorShoweres; the date of maximum and ZHR are text, and the radiant
    ''' position is numeric.
    ''' </summary>
    Public Structure TypeMeteorShowers
        Dim name As String
        Dim dateOfMax As String
        Dim ZHR As String
        Dim radiantConstellation As String
        Dim RA As Double
        Dim Dec As Double
        Dim Notes As String
    End Structure
    ''' <summary>
    ''' Element type of ObsListObjects; designation mixes catalogues, as the example on it shows, so
    ''' it is text rather than a number.
    ''' </summary>
    Public Structure TypeObservationListObjects
        Dim no As Integer
        Dim designation As String ' M2, C47, NGC5204, IC1212
        Dim constellation As String ' code
        Dim chartObjectType As String
        Dim Ra As Double
        Dim Dec As Double
        Dim notes As String
        Dim size As String
        Dim maxSizeArcMins As Integer
        Dim distance As String
        Dim Mag As Double
    End Structure
    ''' <summary>
    ''' Values are positional from Moon = 0, so noObject is 15, and comet and meteorShower follow it
    ''' as 16 and 17; inserting a member shifts every later value wherever these values are stored
    ''' or compared as numbers.
    ''' </summary>
    Public Enum catalogueType
        Moon = 0
        Star
        UCAC4Star
        G2Vstar
        brightStar
        DoubleStar
        VarStar
        Quasar
        Planet
        Messier
        Caldwell
        NGC2021
        NGCFinest
        herschel
        observationListObject
        noObject
        comet
        meteorShower
    End Enum
    ''' <summary>
    ''' Values run in declaration order, from 0 (Messier) to 6 (Star).
    ''' </summary>
    Public Enum EnumAgendaType
        Messier
        caldwell
        NGC
        ic
        Planet
        Personal
        Star
    End Enum
    ''' <summary>
    ''' Holds only constants, which serve as fixed type codes; comparisons against the
    ''' chartObjectType text fields of the records depend on these exact spellings.
    ''' </summary>
    Public Structure chartObjectTypes ' used in selection of all DSO objects
        Public Const galaxy = "GAL"
        Public Const openCluster = "OC"
        Public Const globCluster = "GC"
        Public Const planetaryNeb = "PN"
        Public Const nebulaGeneral = "DN" ' general nebula
        Public Const nebulaBright = "BN"
        Public Const superNovaRemnant = "SN"
        Public Const NGCpart = "NGC" ' for missing other than G or C; see also NGC 884 taken out openCluster = "OC,NGC"
        Public Const ICpart = "IC" ' for missing other than G or C; see also NGC 884 taken out openCluster = "OC
        Public Const star = "STAR"
        Public Const doubleStar = "DS"
        Public Const G2Vstar = "G2V"
        Public Const brightStar = "BS"
        Public Const variableStar = "VS"
        Public Const guideStar = "GUIDE"
        Public Const quasar = "QSR"
        Public Const meteorShower = "MTS"
        Public Const planet = "PLT"
        Public Const comet = "CMT"
        Public Const moon = "MOON"
        Public Const unknown = "UKN"
    End Structure
    Public Structure cityType
        Dim country As String
        Dim city As String
        Dim latitude As String
        Dim longitude As String

    End Structure
    ''' <summary>
    ''' Carries equatorial RA and Dec, whole-number Alt and Az, and the plotted PointXY for a single
    ''' point.
    ''' </summary>
    Public Structure milkyWayPointsType
        Dim seq As Integer
        Dim RA As Double
        Dim Dec As Double
        Dim Alt As Integer
        Dim Az As Integer
        Dim PointXY As Point
    End Structure
    ' arrays declared to hold starts stored in a file
    Public Structure AllStars
        ''' <summary>
        ''' TotalStars counts the filled entries of pos, and MagLimitLoaded records a magnitude
        ''' limit as an Integer.
        ''' </summary>
        Public pos() As AllStarPositions
        Public StarsLoaded As Boolean
        Public TotalStars As Integer
        Public MagLimitLoaded As Integer
        ''' <summary>
        ''' Resets only the loaded flag and the count; pos keeps whatever array it held, so loops
        ''' over it should be bounded by TotalStars.
        ''' </summary>
        Public Sub Initialize()
            StarsLoaded = False
            TotalStars = 0
        End Sub
    End Structure
    ''' <summary>
    ''' Same pattern as AllStars but without a magnitude limit.
    ''' </summary>
    Public Structure AllUCAC4Stars
        Public pos() As AllUCAC4StarPositions
        Public StarsLoaded As Boolean
        Public TotalStars As Integer
        Public Sub Initialize()
            StarsLoaded = False
            TotalStars = 0
        End Sub
    End Structure
    ''' <summary>
    ''' Same layout as AllStars, kept as a separate type for the variable-star collection.
    ''' </summary>
    Public Structure AllVariableStars
        Public pos() As AllStarPositions
        Public StarsLoaded As Boolean
        Public TotalStars As Integer
        Public MagLimitLoaded As Integer
        Public Sub Initialize()
            StarsLoaded = False
            TotalStars = 0
        End Sub
    End Structure
    ''' <summary>
    ''' Same pattern as AllStars, with its own field names for the bright-star flag and count.
    ''' </summary>
    Public Structure BrightStar
        Public pos() As AllStarPositions
        Public brightStarsLoaded As Boolean
        Public TotalBrightStars As Integer
        Public MagLimitLoaded As Integer
        Public Sub Initialize()
            brightStarsLoaded = False
            TotalBrightStars = 0
        End Sub
    End Structure
    ''' <summary>
    ''' Total plus separate NGC and IC subtotals; Initialize resets NGC2021Loaded and Total, and
    ''' leaves totalNGC2021NGC and totalNGC2021IC untouched.
    ''' </summary>
    Public Structure AllNGC2021
        Public pos() As AllNGC2021Positions
        Public NGC2021Loaded As Boolean
        Public Total As Integer
        Public totalNGC2021NGC As Integer
        Public totalNGC2021IC As Integer
        Public Sub Initialize()
            NGC2021Loaded = False
            Total = 0
        End Sub
    End Structure
    ''' <summary>
    ''' Same flag-and-count pattern as AllNGC2021, without subtotals.
    ''' </summary>
    Public Structure AllNGCFinest
        Public pos() As AllNGCFinestPositions
        Public NGCFinestLoaded As Boolean
        Public Total As Integer
        Public Sub Initialize()
            NGCFinestLoaded = False
            Total = 0
        End Sub
    End Structure
    ''' <summary>
    ''' Sentinel for an unknown object size, assigned by AllChartObjects.Initialize; compare
    ''' maxSizeArcMins against it before treating the size as a real value.
    ''' </summary>
    Public Const DSOSizeUnknown = -99
    Public Shared ConstBoundaryPoints() As ConstBoundaryPointsType
    Public Shared constFigure() As ConstFigureType
    Public Shared stars As AllStars
    Public Shared starsUCAC4 As AllUCAC4Stars
    Public Shared variableStars As AllVariableStars
    Public Shared brightStars As BrightStar
    Public Shared brightQuasars() As TypeBrightQuasars
    Public Shared meteorShoweres() As TypeMeteorShowers
    Public Shared ObsListObjects() As TypeObservationListObjects
    ''' <summary>
    ''' A constant rather than a counter set at load time, unlike the other NbrLoaded fields.
    ''' </summary>
    Public Const herschel400NbrLoaded = 400

    Public Shared NGC2021Types() As NGC2021Type
    Public Shared NGC2021 As AllNGC2021

    Public Shared NGCFinest As AllNGCFinest
    ' Bet of the DSO
    Public Shared bestObjects() As TypeBestObject

    Public Shared doubleStars() As AllDoubleStars

    Public Shared G2VStars() As AllG2Vstars
    Public Shared G2VStarsTotal As Integer

    ''' <summary>
    ''' Each Milky Way region edge has its own PointF array, paired with its own total field below.
    ''' </summary>
    Public Shared milyWayInnerRegionTopRADec() As PointF
    Public Shared milyWayInnerRegionBottomRADec() As PointF
    Public Shared totalMilkyWayInnerTopLoaded As Integer
    Public Shared totalMilkyWayInnerBottomLoaded As Integer
    Public Shared milyWayOuterRegionTopRADec() As PointF
    Public Shared milyWayOuterRegionBottomRADec() As PointF
    Public Shared totalMilkyWayOuterTopLoaded As Integer
    Public Shared totalMilkyWayOuterBottomLoaded As Integer
    Public Shared milkyWayPoints As milkyWayPointsType
    Public Shared planetData As PlanetsType
    Public Shared moonData As MoonType
    Public Shared LX200Stars() As TypeLX200Stars
    Public Shared deepSkyObjectTypes() As DeepSkyObjectType
    Public Shared cities() As cityType

    ' Constellations
    Public Shared constellations(89) As ConstellationType
    ''' <summary>
    ''' constellations above is declared with upper bound 89, giving 90 fixed slots; totalConst
    ''' starts at 0.
    ''' </summary>
    Public Shared totalConst As Integer = 0
    Public Shared constLoaded As Boolean = False
    Public Shared TotalBoundaryPts As Integer = 0
    Public Shared ConstBoundaryPointsLoaded As Boolean = False
    Public Shared totalConstFigPts As Integer = 0
    Public Shared constFigPtsLoaded As Boolean = False
    Public Shared imagesLoaded As Boolean = False
    ' Messier
    Public Shared messier(110) As TypeMessierCaldwell
    ''' <summary>
    ''' messier has indices 0 to 110, so 111 slots; caldwell below is declared with the same bounds.
    ''' </summary>
    Public Shared messierLoaded As Boolean = False
    ' Caldwell
    Public Shared caldwell(110) As TypeMessierCaldwell
    Public Shared caldwellLoaded As Boolean = False
    Public Shared CaldwellNbrLoaded As Integer = 0
    Public Shared brightQuasarsLoaded As Boolean = False
    Public Shared brightQuasarsNbrLoaded As Integer = 0
    Public Shared meteorShowersLoaded As Boolean = False
    Public Shared meteorShowersNbrLoaded As Integer = 0
    Public Shared ObsListLoaded As Boolean = False
    Public Shared ObsListNbrLoaded As Integer = 0
    ' observation lists

    ' herschel 400 190712 moved here
    Public Shared herschel400(401) As TypeHerschel400
    ''' <summary>
    ''' herschel400 above has indices 0 to 401, room for 402 records.
    ''' </summary>
    Public Shared herschel400Loaded As Boolean = False

    Public Shared NGC2021TypeLoaded As Boolean = False
    Public Shared totalNGC2021Type As Integer = 0

    Public Shared bestObjectsLoaded As Boolean = False
    Public Shared bestObjectsTotal As Integer = 0

    Public Shared doubleStarsLoaded As Boolean = False
    Public Shared doubleStarsTotal As Integer = 0

    Public Shared G2VStarsLoaded As Boolean = False

    Public Shared MilkyWayLoaded As Boolean = False

    Public Shared totalLX200Stars As Integer = 0
    Public Shared LX200StarsLoaded As Boolean = False

    Public Shared deepSkyObjectTypeNbr As Integer = 0
    Public Shared deepSkyObjectTypeLoaded As Boolean = False
    Public Shared citiesNbr As Integer = 0
    Public Shared citiesLoaded As Boolean = False
    ''' <summary>
    ''' Highest table index in use; the arrays get one extra slot at 0, which lookups skip by
    ''' starting at 1.
    ''' </summary>
    Public Const gSpectralTypeTotal As Integer = 21
    Public Shared gSpectralColour As GSpectralTypeColour
    ''' <summary>
    ''' Writes slots 1 to 21 in spectral order from O5 to M6. GetSpectralColour's first-letter
    ''' fallback returns the first entry of a class, so this order decides it, e.g. B1 for any
    ''' unlisted B type. Each rgbcolour string repeats the three components passed to
    ''' Color.FromArgb, so the two must be edited together.
    ''' </summary>
    Public Shared Sub LoadSpectralColours()
        ' Assigning a new structure discards any earlier table before Initialize reallocates its
        ' arrays.
        gSpectralColour = New GSpectralTypeColour
        gSpectralColour.Initialize()


        gSpectralColour.SpectralType(1) = "O5"
        gSpectralColour.rgbcolour(1) = "157 180 255"
        gSpectralColour.colour(1) = Color.FromArgb(157, 180, 255)
        gSpectralColour.example(1) = ""
        gSpectralColour.SpectralType(2) = "B1"
        gSpectralColour.rgbcolour(2) = "162 185 255"
        gSpectralColour.colour(2) = Color.FromArgb(162, 185, 255)
        gSpectralColour.example(2) = ""
        gSpectralColour.SpectralType(3) = "B3"
        gSpectralColour.rgbcolour(3) = "167 188 255"
        gSpectralColour.colour(3) = Color.FromArgb(167, 188, 255)
        gSpectralColour.example(3) = ""
        gSpectralColour.SpectralType(4) = "B5"
        gSpectralColour.rgbcolour(4) = "170 191 255"
        gSpectralColour.colour(4) = Color.FromArgb(170, 191, 255)
        gSpectralColour.example(4) = ""
        gSpectralColour.SpectralType(5) = "B8"
        gSpectralColour.rgbcolour(5) = "175 195 255"
        gSpectralColour.colour(5) = Color.FromArgb(175, 195, 255)
        gSpectralColour.example(5) = ""
        gSpectralColour.SpectralType(6) = "A1"
        gSpectralColour.rgbcolour(6) = "186 204 255"
        gSpectralColour.colour(6) = Color.FromArgb(186, 204, 255)
        gSpectralColour.example(6) = ""
        gSpectralColour.SpectralType(7) = "A3"
        gSpectralColour.rgbcolour(7) = "192 209 255"
        gSpectralColour.colour(7) = Color.FromArgb(192, 209, 255)
        gSpectralColour.example(7) = ""

        gSpectralColour.SpectralType(8) = "A5"
        gSpectralColour.rgbcolour(8) = "202 216 255"
        gSpectralColour.colour(8) = Color.FromArgb(202, 216, 255)
        gSpectralColour.example(8) = ""

        gSpectralColour.SpectralType(9) = "F0"
        gSpectralColour.rgbcolour(9) = "228 232 255"
        gSpectralColour.colour(9) = Color.FromArgb(228, 232, 255)
        gSpectralColour.example(9) = ""
        gSpectralColour.SpectralType(10) = "F2"
        gSpectralColour.rgbcolour(10) = "237 238 255"
        gSpectralColour.colour(10) = Color.FromArgb(237, 238, 255)
        gSpectralColour.example(10) = ""
        gSpectralColour.SpectralType(11) = "F5"
        gSpectralColour.rgbcolour(11) = "251 248 255"
        gSpectralColour.colour(11) = Color.FromArgb(251, 248, 255)
        gSpectralColour.example(11) = ""
        gSpectralColour.SpectralType(12) = "F8"
        gSpectralColour.rgbcolour(12) = "255 249 249"
        gSpectralColour.colour(12) = Color.FromArgb(255, 249, 249)
        gSpectralColour.example(12) = ""

        gSpectralColour.SpectralType(13) = "G2"
        gSpectralColour.rgbcolour(13) = "255 245 236"
        gSpectralColour.colour(13) = Color.FromArgb(255, 245, 236)
        gSpectralColour.example(13) = ""

        gSpectralColour.SpectralType(14) = "G5"
        gSpectralColour.rgbcolour(14) = "255 244 232"
        gSpectralColour.colour(14) = Color.FromArgb(255, 244, 232)
        gSpectralColour.example(14) = ""


        gSpectralColour.SpectralType(15) = "G8"
        gSpectralColour.rgbcolour(15) = "255 241 223"
        gSpectralColour.colour(15) = Color.FromArgb(255, 241, 223)
        gSpectralColour.example(15) = ""
        gSpectralColour.SpectralType(16) = "K0"
        gSpectralColour.rgbcolour(16) = "255 235 209"
        gSpectralColour.colour(16) = Color.FromArgb(255, 235, 209)
        gSpectralColour.example(16) = ""
        gSpectralColour.SpectralType(17) = "K4"
        gSpectralColour.rgbcolour(17) = "255 215 174"
        gSpectralColour.colour(17) = Color.FromArgb(255, 215, 174)
        gSpectralColour.example(17) = ""
        gSpectralColour.SpectralType(18) = "K7"
        gSpectralColour.rgbcolour(18) = "255 198 144"
        gSpectralColour.colour(18) = Color.FromArgb(255, 198, 144)
        gSpectralColour.example(18) = ""
        gSpectralColour.SpectralType(19) = "M2"
        gSpectralColour.rgbcolour(19) = "255 190 127"
        gSpectralColour.colour(19) = Color.FromArgb(255, 190, 127)
        gSpectralColour.example(19) = ""

        gSpectralColour.SpectralType(20) = "M4"
        gSpectralColour.rgbcolour(20) = "255 187 123"
        gSpectralColour.colour(20) = Color.FromArgb(255, 187, 123)
        gSpectralColour.example(20) = ""
        ' The last slot is written through gSpectralTypeTotal, so raising that constant without
        ' adding entries would leave unset slots between 20 and the new last index.
        gSpectralColour.SpectralType(gSpectralTypeTotal) = "M6"
        gSpectralColour.rgbcolour(gSpectralTypeTotal) = "255 187 123"
        gSpectralColour.colour(gSpectralTypeTotal) = Color.FromArgb(255, 187, 123)
        gSpectralColour.example(gSpectralTypeTotal) = ""
    End Sub
    ''' <summary>
    ''' Three-stage lookup: empty input gives White, then an exact match over slots 1 to 21, then a
    ''' match on the first character only, otherwise White. For example, "G2" matches slot 13 and
    ''' returns (255, 245, 236); "K5" has no exact entry, so slot 16 "K0" gives (255, 235, 209);
    ''' "X1" returns White.
    ''' </summary>
    Public Shared Function GetSpectralColour(pSpectralType As String) As Color
        Dim ctr As Integer
        Dim lColor As Color = New Color
        ' The default Color doubles as the not-found marker that is checked after each pass.
        lColor = Nothing
        ' Returning here also keeps the Substring(0, 1) below from running on an empty string,
        ' which would throw.
        If pSpectralType = "" Then
            Return Color.White 'default
        End If
        For ctr = 1 To gSpectralTypeTotal
            If gSpectralColour.SpectralType(ctr) = pSpectralType Then
                lColor = gSpectralColour.colour(ctr)
                Exit For
            End If
        Next ctr
        ' Reached only when no exact entry matched; the earliest table entry with the same class
        ' letter wins.
        If lColor = Nothing Then
            For ctr = 1 To gSpectralTypeTotal
                '   new try with just first letter of pSpectralType
                If gSpectralColour.SpectralType(ctr).Substring(0, 1) = pSpectralType.Substring(0, 1) Then
                    lColor = gSpectralColour.colour(ctr)
                    Exit For
                End If
            Next ctr


        End If
        ' Neither pass matched, for example a class letter that is not in the table.
        If lColor = Nothing Then
            Return Color.White
        Else
            Return lColor
        End If

    End Function


End Class
End Namespace
