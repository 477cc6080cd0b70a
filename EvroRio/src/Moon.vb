Imports System.Globalization
Imports System.Math

Namespace EvroRio
''' <summary>
''' No method writes instance state; every result goes back through ByRef parameters or a function
''' result, so one instance can serve any number of calls.
''' </summary>
Public Class Moon


    ' ********************************************************************************************************************************************************
    '
    '   Moon
    '
    '   PUBLIC subs
    '   -----------
    '   MoonNewFullDates
    '   MoonInfo
    '   CalcMoonData
    '   MoonRiseSet
    '
    '   PRIVATE subs
    '   ------------
    '   CalcMoonParams
    '   Anomaly
    '   SunCalc
    '   Nutat
    '   Normalise0to1
    '   Interp
    '
    ' ********************************************************************************************************************************************************

    Public Structure moonRiseSetResult
        Public nbrOfEvents As Integer           ' Reported number of events (Set or Rise)
        ''' <summary>
        ''' Each index k holds one event: when eventType(k) is MOONRISE only the rise arrays are
        ''' filled at k, when MOONSET only the set arrays, and the other side keeps "" or 0.
        ''' </summary>
        Public eventType() As String            ' Reported Set or Rise - eventType(0) to eventType(nbrOfEvents-1)
        Public pRiseTimeUT() As String          ' Reported Rise time to the nearest minute UT - pRiseTimeUT(0) to pRiseTimeUT(nbrOfEvents-1)
        Public pSetTimeUT() As String           ' Reported Set time to the nearest minute UT - pSetTimeUT(0) to pSetTimeUT(nbrOfEvents-1)
        Public pRiseTimeLocal() As String       ' Reported Rise time to the nearest minute Local - pRiseTimeLocal(0) to pRiseTimeLocal(nbrOfEvents-1)
        Public pSetTimeLocal() As String        ' Reported Set time to the nearest minute Local - pSetTimeLocal(0) to pSetTimeLocal(nbrOfEvents-1)
        Public pRiseTimeLocalDbl() As Double    ' Reported rise time in decimal hours - pRiseTimeLocalDbl(0) to pRiseTimeLocalDbl(nbrOfEvents-1)
        Public pSetTimeLocalDbl() As Double     ' Reported set time in decimal hours - pSetTimeLocalDbl(0) to pSetTimeLocalDbl(nbrOfEvents-1)
        Public pRiseAz() As Double              ' Azimuth (in degrees) at the reported Rise time, pRiseAz(0) to pRiseAz(nbrOfEvents-1)
        Public pSetAz() As Double               ' Azimuth (in degrees) at the reported Set time, pSetAz(0) to pSetAz(nbrOfEvents-1)
        ''' <summary>
        ''' Set only by MoonRiseSet; for 3 and 4 nbrOfEvents is 0.
        ''' </summary>
        Public pMoonCalcResult As Integer       ' 0 = Rise and Set, 1 = Set only, 2 = Rise only, 3 = Down all day, 4 = Up all day
        ''' <summary>
        ''' Assigned only when at least one event was found; otherwise it keeps its default of
        ''' False.
        ''' </summary>
        Public pMoonRiseFirst As Boolean
        ''' <summary>
        ''' Both messages use local times and azimuths, and with a rise and a set they show only
        ''' entries 0 and 1.
        ''' </summary>
        Public pMoonRiseSetMsg As String
        Public pMoonRiseSetAzMsg As String
    End Structure

    Private ReadOnly calc As Calculatiions = New Calculatiions
    Private ReadOnly cal As Calendar = New Calendar

    ''' <summary>
    ''' These exact strings are stored in eventType and compared when deciding pMoonRiseFirst.
    ''' </summary>
    Public Const MOONRISE As String = "RISE"
    Public Const MOONSET As String = "SET"

    ' *******************************************************************************
    ' *******************************************************************************
    '
    '   PUBLIC SUBROUTINES
    '
    ' *******************************************************************************
    ' *******************************************************************************

    Public Sub MoonNewFullDates(ByVal Pyr As Integer, ByRef pNewFull() As Date, ByRef pNewFullType() As Integer, ByRef pTotal As Integer)

        ' ********************************************************************************************************************************************************
        '
        '   MoonNewFullDates
        '
        '   This calculates the Gregorian calendar dates of the moon's New and Full phases.
        '   note: This is an Approximation.
        '
        '   *****************************************************************************************************************************
        '
        '   Notes:
        '   It Deals only with New and Full phases.
        '
        '   Not intended for navigation or similar purposes!!
        '
        '   For extremely high precision results go To the USNO web site API
        '   https://aa.usno.navy.mil/data/api.
        '
        '   *****************************************************************************************************************************
        '   INPUTS
        '   ------
        '   Pyr = Year
        '
        '   *****************************************************************************************************************************
        '   OUTPUT
        '   ------
        '   pNewFull() = Array of type date - Dates of the New and Full moons of the year (in date order)
        '                ([0] to [pTotal - 1]) - the array must be sized by the caller
        '   pNewFullType() = Array of Integer - Type of New/Full (0 = New, 1 = Full)
        '                    ([0] to [pTotal - 1]) - the array must be sized by the caller
        '   pTotal = Integer - Total Nbr of New/Full Moons in the year
        '   *****************************************************************************************************************************
        '
        '   ADAPTED FROM: Jean MEEUS "ASTRONOMICAL ALGORITHMS" SECOND EDITION PUB. Willmann-Bell, Inc. 1998
        '
        '   REQUIRES
        '       Calendar.JulianToCalendarDate
        '   ********************************************************************************************************************************************************

        Dim jdx As Integer
        Dim jdFrac As Double
        Dim tDy As Integer, tAMonth As Integer, tAYr As Integer, i As Integer
        ' Degrees to radians: 180 times kF is Pi.
        Dim kF As Double = Math.PI / 180
        Dim newSeries As Integer
        Dim k1 As Double, t_Min20 As Double, t_Min50 As Double, t_Min70 As Double
        Dim jdeBase As Double, jdeFrac As Double
        Dim M As Double, M_PRIME As Double, F As Double
        Dim MN As Double, mRad As Double, mPrimeRad As Double, fRad As Double

        ' This local Calendar hides the class field of the same name inside this method.
        Dim cal As Calendar = New Calendar

        ' pTotal counts only dates inside Pyr. The loop makes 29 candidates, so the caller's
        ' arrays never need more than 29 slots. A smaller array raises IndexOutOfRangeException
        ' once pTotal passes its bound.
        pTotal = 0
        newSeries = 0

        Dim tYr As Integer = Pyr

        ' Approx k for New moons (i.e. lunar months since 1900)
        k1 = Int((tYr - 1900) * 12.3685)

        ' Time in Julian centuries since 1900
        t_Min20 = (tYr - 1899.5) / 100
        t_Min50 = t_Min20 * t_Min20
        t_Min70 = t_Min20 * t_Min20 * t_Min20

        ' Julian Day of the first New Moon: whole days and fraction kept apart for accuracy
        jdeBase = 2415020 + 29 * k1
        ' Example: Pyr = 2000 gives k1 = Int(100 * 12.3685) = 1236, so jdeBase = 2415020 + 35844 =
        ' 2450864 and jdeFrac is about 656.57 days. The two parts are joined only after the
        ' corrections inside the loop.
        jdeFrac = 0.0001178 * t_Min50 - 1.55E-07 * t_Min70
        jdeFrac = jdeFrac + 0.75933 + 0.53058868 * k1
        jdeFrac = jdeFrac - 0.000837 * t_Min20 - 0.000335 * t_Min50

        ' Mean Anomaly of the Sun (degrees)
        M = k1 * 0.08084821133
        ' M - Int(M) keeps only the fraction of a turn before scaling to degrees, so a large k1
        ' carries no whole revolutions into the sines. The same holds for M_PRIME and F below.
        M = 360 * (M - Int(M)) + 359.2242
        M = M - 3.33E-05 * t_Min50
        M = M - 3.47E-06 * t_Min70

        ' Mean Anomaly of the Moon (degrees)
        M_PRIME = k1 * 0.07171366128
        M_PRIME = 360 * (M_PRIME - Int(M_PRIME)) + 306.0253
        M_PRIME = M_PRIME + 0.0107306 * t_Min50
        M_PRIME = M_PRIME + 1.236E-05 * t_Min70

        ' Moon's argument of latitude (degrees)
        F = k1 * 0.08519585128
        F = 360 * (F - Int(F)) + 21.2964
        F = F - 0.0016528 * t_Min50
        F = F - 2.39E-06 * t_Min70

        Dim WS1 As String
        Dim tDyDbl As Double

        ' Each step is half a lunar month: even steps are New moons, odd steps are Full moons
        For i = 0 To 28

            ' Each step adds 14 whole days plus 0.765294 day, that is 14.765294 days, half of a
            ' 29.530588-day lunation. The whole and fractional parts grow separately.
            jdx = CInt(jdeBase + 14 * i)
            jdFrac = jdeFrac + 0.765294 * i

            ' MN counts lunations from k1 as a Double (i = 3 gives 1.5). The constants below are
            ' the degrees each argument advances per lunation.
            MN = i / 2
            mRad = (M + MN * 29.10535608) * kF
            mPrimeRad = (M_PRIME + MN * 385.81691806) * kF
            fRad = (F + MN * 390.67050646) * kF

            ' Corrections
            jdFrac = jdFrac - 0.4068 * Math.Sin(mPrimeRad)
            ' Together these periodic terms move the instant by at most about 0.62 day, the sum of
            ' their coefficients.
            jdFrac = jdFrac + (0.1734 - 0.000393 * t_Min20) * Math.Sin(mRad)
            jdFrac = jdFrac + 0.0161 * Math.Sin(2 * mPrimeRad)
            jdFrac = jdFrac + 0.0104 * Math.Sin(2 * fRad)
            jdFrac = jdFrac - 0.0074 * Math.Sin(mRad - mPrimeRad)
            jdFrac = jdFrac - 0.0051 * Math.Sin(mRad + mPrimeRad)
            jdFrac = jdFrac + 0.0021 * Math.Sin(2 * mRad)
            jdFrac = jdFrac + 0.001 * Math.Sin(2 * fRad - mPrimeRad)

            ' Moves whole days out of jdFrac into jdx so that jdFrac ends in [0, 1). Int rounds
            ' down, so 656.57 adds 656 to jdx and leaves 0.57.
            jdx = CInt(jdx + Int(jdFrac))
            jdFrac = jdFrac - Int(jdFrac)

            ' newSeries runs 0, 1, 0, 1 with i, so even steps are recorded as New (type 0) and odd
            ' steps as Full (type 1). The output is therefore in date order.
            If newSeries = 0 Then
                ' The day count passed is relative to 2415020, the same base used to build
                ' jdeBase.
                cal.JulianToCalendarDate(jdx + jdFrac - 2415020, tAYr, tAMonth, tDyDbl)
                ' Fix drops the time of day, so the date is the calendar day on which the phase
                ' instant falls.
                tDy = CInt(Fix(tDyDbl))
                ' Only include moons from the year sought
                If tAYr = Pyr Then
                    ' The parsed Date has no time of day. Building and parsing with the invariant
                    ' culture keeps the dd/MM/yyyy order independent of machine settings.
                    WS1 = tDy.ToString("00", CultureInfo.InvariantCulture) & "/" & tAMonth.ToString("00", CultureInfo.InvariantCulture) & "/" & tAYr.ToString("0000", CultureInfo.InvariantCulture)
                    pNewFull(pTotal) = Date.ParseExact(WS1, "dd/MM/yyyy", CultureInfo.InvariantCulture)
                    pNewFullType(pTotal) = 0
                    pTotal = pTotal + 1
                End If
            End If

            If newSeries = 1 Then
                cal.JulianToCalendarDate(jdx + jdFrac - 2415020, tAYr, tAMonth, tDyDbl)
                tDy = CInt(Fix(tDyDbl))
                If tAYr = Pyr Then
                    WS1 = tDy.ToString("00", CultureInfo.InvariantCulture) & "/" & tAMonth.ToString("00", CultureInfo.InvariantCulture) & "/" & tAYr.ToString("0000", CultureInfo.InvariantCulture)
                    pNewFull(pTotal) = Date.ParseExact(WS1, "dd/MM/yyyy", CultureInfo.InvariantCulture)
                    pNewFullType(pTotal) = 1
                    pTotal = pTotal + 1
                End If
            End If

            newSeries = newSeries + 1

            If newSeries = 2 Then
                newSeries = 0
            End If

        Next i

    End Sub

    Public Sub MoonInfo(ByVal pDy As Integer, ByVal pMn As Integer, ByVal Pyr As Integer, ByRef pAge As Double, ByRef pDistance As Double, ByRef pEclipLat As Double, ByRef pEclipLong As Double)

        ' ****************************************************************************************************************************************************
        '
        '       MoonInfo
        '
        '       Moon Related Information approximations for any given date.
        '
        '       NOTE: See ALSO following procedure: CalcMoonData
        '
        '       ******************************************************************************************************************************
        '
        '       INPUTS
        '       ------
        '       pDy = Integer       - Day
        '       pMn = Integer       - Month
        '       Pyr = Integer       - Year
        '
        '       ******************************************************************************************************************************
        '
        '       OUTPUT
        '       ------
        '       pAge = Double - Days since "New Moon"
        '       pDistance = Double - Distance in Earth Radii from the earth's centre
        '       pEclipLat = Double - Ecliptic Latitude
        '       pEclipLong = Double - Ecliptic Longitude
        '
        '       REQUIRES
        '           Normalise0to1
        '       ****************************************************************************************************************************************************

        Const pCycle As Double = 2 * Math.PI

        ' *** SECTION 1 ***
        ' Julian day number for the given date
        Dim sYr As Double = Pyr - Fix((12 - pMn) / 10)
        ' Together with sYr, the year starts in March. January and February give (12 - pMn) / 10
        ' of 1.1 and 1.0, so they count in the previous year. sMy runs from 0 for March to 11 for
        ' February, which puts any leap day at the end of the year.
        Dim sMy As Double = pMn + 9
        If sMy >= 12 Then
            sMy = sMy - 12
        End If
        ' Whole days from year -4712 to the start of the March-based year. Fix discards the
        ' quarter days, so a leap year adds its extra day.
        Dim sHy As Double = Fix(365.25 * (sYr + 4712))
        ' Days from March 1 to the start of the month: sMy = 1 gives Fix(31.1) = 31, and sMy = 2
        ' gives Fix(61.7) = 61.
        Dim sHm As Double = Fix(30.6 * sMy + 0.5)
        ' Leap days the Gregorian calendar drops by century. They are subtracted only when the day
        ' number passes 2299160, so earlier dates are counted as Julian calendar dates.
        Dim sGreg As Double = Fix(Int(sYr / 100 + 49) * 0.75) - 38
        ' Example: pMn = 1 gives sYr = Pyr - 1, sMy = 10 and sHm = Fix(306.5) = 306, the days from
        ' March 1 to January 1.
        Dim jDay As Double = sHy + sHm + pDy + 59

        ' Gregorian correction
        If jDay > 2299160 Then
            jDay = jDay - sGreg
        End If

        ' *** SECTION 2 ***
        ' Calculates the values sought
        ' Age - synodic month = 29.530588853 Days
        Dim p_IP As Double = (jDay - 2451550.1) / 29.530588853

        ' Only the fraction of the cycle is kept, so a date before the reference also gets a phase
        ' in [0, 1). For example, -2.3 cycles becomes 0.7.
        Call Normalise0to1(p_IP)

        Dim p_DP As Double = p_IP
        ' Age is the cycle fraction times 29.53 days, so pAge lies in [0, 29.53). No time of day
        ' enters, so it is the same for every hour of the date.
        Dim pAgeCalc As Double = p_DP * 29.53
        ' Converted to radians for the trigonometric terms below.
        p_DP = p_DP * pCycle

        ' Distance - anomalistic month = 27.55454988 Days
        p_IP = (jDay - 2451562.2) / 27.55454988

        Call Normalise0to1(p_IP)

        Dim p_ZD As Double = p_IP
        p_ZD = p_ZD * pCycle

        ' In Earth radii. The terms can move it by at most 3.3 + 0.6 + 0.5 = 4.4, so it stays
        ' between 56.0 and 64.8.
        Dim pDist As Double = 60.4 - 3.3 * Math.Cos(p_ZD) - 0.6 * Math.Cos(2 * p_DP - p_ZD) - 0.5 * Math.Cos(2 * p_DP)

        ' Moon's ecliptic latitude - draconic month = 27.212220817 Days
        p_IP = (jDay - 2451565.2) / 27.212220817

        Call Normalise0to1(p_IP)

        Dim p_LT As Double = p_IP
        p_LT = p_LT * pCycle

        ' A single sine term, so pEclipLat stays within plus or minus 5.1 degrees.
        Dim pLat As Double = 5.1 * Math.Sin(p_LT)

        ' Moon's ecliptic longitude - sidereal month = 27.321582241 Days
        p_IP = (jDay - 2451555.8) / 27.321582241

        Call Normalise0to1(p_IP)

        Dim p_LG As Double = p_IP
        ' 360 * p_LG is in [0, 360), but the added terms reach plus or minus 8.3 degrees and
        ' nothing wraps the sum. pEclipLong can therefore fall a little below 0 or above 360.
        Dim pLong As Double = 360 * p_LG + 6.3 * Math.Sin(p_ZD) + 1.3 * Math.Sin(2 * p_DP - p_ZD) + 0.7 * Math.Sin(2 * p_DP)

        pAge = pAgeCalc
        pDistance = pDist
        pEclipLat = pLat
        pEclipLong = pLong

    End Sub

    Public Sub CalcMoonData(ByVal pDy As Integer, ByVal pMn As Integer, ByVal Pyr As Integer, ByVal pTZ As Integer, ByVal pDS As Integer, ByVal pLatitude As Double, ByVal pLongitude As Double, ByVal pUTime As Double, ByRef pPhase As Double, ByRef pAge As Double, ByRef pDistance As Double, ByRef pMoonRiseSetRes As moonRiseSetResult)

        ' **************************************************************************************************
        '
        '       CalcMoonData
        '
        '       Generates moon data:
        '           Moon rise
        '           Moon set
        '           Phase
        '
        '       **********************************************************************************************
        '
        '       INPUTS
        '       ------
        '       pDy = Integer       - Day
        '       pMn = Integer       - Month
        '       Pyr = Integer       - Year
        '       pTZ = Integer       - Time Zone
        '       pDS = Integer       - Daylight Savings
        '       pLatitude = Double  - Latitude of venue
        '       pLongitude = Double - Longitude of venue
        '       pUTime = Double     - Universal time in hours (for which to evaluate)
        '
        '       **********************************************************************************************
        '
        '       OUPUT
        '       -----
        '       pPhase = Double     - Illuminated percentage
        '       pAge = Double       - Moon age
        '       pDistance = Double  - Distance in km
        '       pMoonRiseSetRes     - Rise and set times and azimuths
        '
        '       **********************************************************************************************
        '
        '       REQUIRES
        '           MoonRiseSet
        '           MoonInfo
        '           CalcMoonParams
        '       **********************************************************************************************

        Dim p_moon As Moon = New Moon

        ' Load Moon Rise-Set
        pMoonRiseSetRes = MoonRiseSet(pDy, pMn, Pyr, pTZ, pDS, pLatitude, pLongitude)

        ' pAge comes from the date alone, while pPhase and the final pDistance also depend on
        ' pUTime. Rise and set always cover the whole UT day, whatever pUTime is.
        Dim pEclipLat As Double, pEclipLong As Double

        ' Load Age
        p_moon.MoonInfo(pDy, pMn, Pyr, pAge, pDistance, pEclipLat, pEclipLong)

        ' pDistance now holds MoonInfo's value in Earth radii. CalcMoonParams overwrites it in
        ' kilometres, so this call must stay after MoonInfo for the km output; the position values
        ' it returns are not passed on.
        Dim p_MS As Double, p_MD As Double, p_MM As Double, p_BM As Double, p_MMM As Double

        ' Load Phase and distance
        CalcMoonParams(pDy, pMn, Pyr, pUTime, p_MS, p_MD, p_MM, p_BM, p_MMM, pDistance, pPhase)

    End Sub

    ' *******************************************************************************
    ' *******************************************************************************
    '
    '   PRIVATE SUBROUTINES
    '
    ' *******************************************************************************
    ' *******************************************************************************


    Private Sub CalcMoonParams(ByVal pDy As Integer, ByVal pMn As Integer, ByVal Pyr As Integer, ByVal pUTime As Double,
                               ByRef pMS As Double, ByRef pMD As Double, ByRef pMM As Double, ByRef pBM As Double,
                               ByRef pMMM As Double, ByRef pDistance As Double, ByRef pPhase As Double)
        ' -----------------------------------------------------------------------------
        ' Referrence: "Astronomical Formulae for Calculators", Jean Meeus (4th edition, 1988)
        ' -----------------------------------------------------------------------------
        ' ****************************************************************************************************************************************************
        '
        '       CalcMoonParams
        '
        '   This returns the moon's position values, distance and phase.
        '
        '   -----------------------------------------------------------------------------------------------------------------------------
        '
        '   pUTime = Universal time in hours
        '
        '   *****************************************************************************************************************************
        '
        '   OUTPUT
        '   ------
        '   pMS = Sun's Mean Anomaly (in radians)
        '   pMD = Moon's Mean Anomaly (in radians)
        '   pMM = Moon's horizontal parallax (in radians)
        '   pBM = Moon's latitude (in radians)
        '   pMMM = Moon's true longitude (in radians)
        '   pDistance = Distance from Earth to Moon in km
        '   pPhase = Illuminated percentage of the moon's disc
        '   *****************************************************************************************************************************
        '
        '   REQUIRES
        '       Nutat
        '       SunCalc
        '   ********************************************************************************************************************************************************

        Const cPiT2 As Double = 2 * Math.PI

        ' Angles are worked in degrees until the radian conversion that follows the additive
        ' terms. pMS, pMD, pMMM, pBM and pMM are returned in radians.
        Dim pT As Double, pT2 As Double
        Dim pN0 As Double, pN1 As Double, pN2 As Double, pN3 As Double, pN4 As Double, pN5 As Double
        Dim pLm As Double, pDm As Double, pFm As Double, pOm As Double
        Dim pAm As Double, pAdd As Double, pE As Double
        Dim pSumL As Double, pSumB As Double, pW1 As Double
        Dim pNutaObliq As Double, pNutaElong As Double
        Dim pDistKm As Double, pDistRatio As Double
        Dim pSunLong As Double, pSunRad As Double, pSunAnom As Double, pSunT As Double
        Dim pCosPsi As Double, pPsi As Double, pSinPsi As Double, pPhaseAngle As Double, pIllum As Double
        Dim pSn As Double, psl As Double, pOm2 As Double, psb As Double, pE2 As Double, pW2 As Double

        Dim pHr As Double = 0
        Dim pBeta As Double = 0

        Dim pJD As Double = cal.JulianIAUDate(pDy, pMn, Pyr)

        ' Time in Julian centuries
        pT = pJD / 36525 + pUTime / 876600

        ' Time in Julian centuries squared
        pT2 = pT * pT

        ' Periods in days
        pN0 = 27.32158213
        pN1 = 365.2596407
        pN2 = 27.55455094
        pN3 = 29.53058868
        pN4 = 27.21222039
        pN5 = 6798.363307

        ' pHr is 0, so pDays equals pJD and the revolution counts use the date alone. pUTime
        ' enters only through pT above, where 876600 = 24 * 36525 hours per century; 12 h adds
        ' about 0.0000137.
        Dim pDays As Double = pJD + pHr / 24

        ' Number of revolutions
        pN0 = pDays / pN0
        ' Each period is replaced by the number of revolutions it represents. The same variables
        ' are reused, so the periods are gone after this block.
        pN1 = pDays / pN1
        pN2 = pDays / pN2
        pN3 = pDays / pN3
        pN4 = pDays / pN4
        pN5 = pDays / pN5

        ' Fraction of a revolution in degrees
        pN0 = 360 * (pN0 - Int(pN0))
        ' Only the fraction of a revolution is kept before the constants are added: 10000.25
        ' revolutions becomes 90 degrees, and no large value reaches the sines.
        pN1 = 360 * (pN1 - Int(pN1))
        pN2 = 360 * (pN2 - Int(pN2))
        pN3 = 360 * (pN3 - Int(pN3))
        pN4 = 360 * (pN4 - Int(pN4))
        pN5 = 360 * (pN5 - Int(pN5))

        ' ******************************************************************************************
        ' SECTION 1 - Mean anomalies and longitudes (degrees)
        ' ******************************************************************************************

        ' moon's Mean longitude
        pLm = 270.434164 + pN0 - (0.001133 - 0.0000019 * pT) * pT2

        ' sun's Mean anomaly
        pMS = 358.475833 + pN1 - (0.00015 + 0.0000033 * pT) * pT2

        ' moon's Mean anomaly
        pMD = 296.104608 + pN2 + (0.009192 + 0.0000144 * pT) * pT2

        ' moon's Mean elongation
        pDm = 350.737486 + pN3 - (0.001436 - 0.0000019 * pT) * pT2

        ' moon's argument of latitude
        pFm = 11.250889 + pN4 - (0.003211 + 0.0000003 * pT) * pT2

        ' moon's ascending node's mean longitude
        pOm = 259.183275 - pN5 + (0.002078 + 0.0000022 * pT) * pT2

        ' Additive terms
        pSn = Math.Sin(calc.DegreesToRads(51.2 + 20.2 * pT))
        ' pOm was formed by subtracting pN5 because the node moves backwards along the ecliptic.
        ' Its sine feeds several of the additive terms below.
        psl = Math.Sin(calc.DegreesToRads(pOm))
        pAm = 346.56 + (132.87 - 0.0091731 * pT) * pT
        pAdd = 0.003964 * Math.Sin(calc.DegreesToRads(pAm))
        pOm2 = calc.DegreesToRads(pOm + 275.05 - 2.3 * pT)
        psb = Math.Sin(pOm2)

        ' These corrections are in degrees, so they must be applied before the conversion to
        ' radians that follows.
        pLm = pLm + 0.000233 * pSn + pAdd + 0.001964 * psl
        pMS = pMS - 0.001778 * pSn
        pMD = pMD + 0.000817 * pSn + pAdd + 0.002541 * psl
        pFm = pFm + pAdd - 0.024691 * psl - 0.004328 * psb
        pDm = pDm + 0.002011 * pSn + pAdd + 0.001964 * psl

        ' orbit's eccentricity
        pE = 1 - (0.002495 + 0.00000752 * pT) * pT
        ' pE scales every term that contains the sun's mean anomaly once, and pE2 every term that
        ' contains it twice.
        pE2 = pE * pE

        pLm = calc.DegreesToRads(pLm)
        pMS = calc.DegreesToRads(pMS)
        pOm = calc.DegreesToRads(pOm)
        pDm = calc.DegreesToRads(pDm)
        pFm = calc.DegreesToRads(pFm)
        pMD = calc.DegreesToRads(pMD)

        ' ******************************************************************************************
        ' SECTION 2 - Moon's true longitude (terms in degrees)
        ' ******************************************************************************************

        pSumL = 6.28875 * Math.Sin(pMD) + 1.274018 * Math.Sin(2 * pDm - pMD)
        pSumL = pSumL + 0.658309 * Math.Sin(2 * pDm) + 0.213616 * Math.Sin(2 * pMD)
        pSumL = pSumL - pE * 0.185596 * Math.Sin(pMS) - 0.114336 * Math.Sin(2 * pFm)
        pSumL = pSumL + 0.058793 * Math.Sin(2 * (pDm - pMD))
        pSumL = pSumL + 0.057212 * pE * Math.Sin(2 * pDm - pMS - pMD) + 0.05332 * Math.Sin(2 * pDm + pMD)
        pSumL = pSumL + 0.045874 * pE * Math.Sin(2 * pDm - pMS) + 0.041024 * pE * Math.Sin(pMD - pMS)
        pSumL = pSumL - 0.034718 * Math.Sin(pDm) - pE * 0.030465 * Math.Sin(pMS + pMD)
        pSumL = pSumL + 0.015326 * Math.Sin(2 * (pDm - pFm)) - 0.012528 * Math.Sin(2 * pFm + pMD)
        pSumL = pSumL - 0.01098 * Math.Sin(2 * pFm - pMD) + 0.010674 * Math.Sin(4 * pDm - pMD)
        pSumL = pSumL + 0.010034 * Math.Sin(3 * pMD) + 0.008548 * Math.Sin(4 * pDm - 2 * pMD)
        pSumL = pSumL - pE * 0.00791 * Math.Sin(pMS - pMD + 2 * pDm) - pE * 0.006783 * Math.Sin(2 * pDm + pMS)
        pSumL = pSumL + 0.005162 * Math.Sin(pMD - pDm) + pE * 0.005 * Math.Sin(pMS + pDm)
        pSumL = pSumL + 0.003862 * Math.Sin(4 * pDm) + pE * 0.004049 * Math.Sin(pMD - pMS + 2 * pDm)
        pSumL = pSumL + 0.003996 * Math.Sin(2 * (pMD + pDm)) + 0.003665 * Math.Sin(2 * pDm - 3 * pMD)
        pSumL = pSumL + pE * 0.002695 * Math.Sin(2 * pMD - pMS) + 0.002602 * Math.Sin(pMD - 2 * (pFm + pDm))
        pSumL = pSumL + pE * 0.002396 * Math.Sin(2 * (pDm - pMD) - pMS) - 0.002349 * Math.Sin(pMD + pDm)
        pSumL = pSumL + pE2 * 0.002249 * Math.Sin(2 * (pDm - pMS)) - pE * 0.002125 * Math.Sin(2 * pMD + pMS)
        pSumL = pSumL - pE2 * 0.002079 * Math.Sin(2 * pMS) + pE2 * 0.002059 * Math.Sin(2 * (pDm - pMS) - pMD)
        pSumL = pSumL - 0.001773 * Math.Sin(pMD + 2 * (pDm - pFm)) - 0.001595 * Math.Sin(2 * (pFm + pDm))
        pSumL = pSumL + pE * 0.00122 * Math.Sin(4 * pDm - pMS - pMD) - 0.00111 * Math.Sin(2 * (pMD + pFm))
        pSumL = pSumL + 0.000892 * Math.Sin(pMD - 3 * pDm) - pE * 0.000811 * Math.Sin(pMS + pMD + 2 * pDm)
        pSumL = pSumL + pE * 0.000761 * Math.Sin(4 * pDm - pMS - 2 * pMD)
        pSumL = pSumL + pE2 * 0.000704 * Math.Sin(pMD - 2 * (pMS + pDm))
        pSumL = pSumL + pE * 0.000693 * Math.Sin(pMS - 2 * (pMD - pDm))
        pSumL = pSumL + pE * 0.000598 * Math.Sin(2 * (pDm - pFm) - pMS)
        pSumL = pSumL + 0.00055 * Math.Sin(pMD + 4 * pDm) + 0.000538 * Math.Sin(4 * pMD)
        pSumL = pSumL + pE * 0.000521 * Math.Sin(4 * pDm - pMS) + 0.000486 * Math.Sin(2 * pMD - pDm)
        pSumL = pSumL + pE2 * 0.000717 * Math.Sin(pMD - 2 * pMS)

        ' pLm is already in radians while pSumL is in degrees, so only the sum of terms is
        ' converted.
        pMMM = pLm + calc.DegreesToRads(pSumL)

        ' Wraps into 0 to 2 Pi; a value of exactly 2 Pi is left as it is.
        Do While pMMM < 0
            pMMM = pMMM + cPiT2
        Loop

        Do While pMMM > cPiT2
            pMMM = pMMM - cPiT2
        Loop

        ' ******************************************************************************************
        ' SECTION 3 - Moon's latitude (terms in degrees)
        ' ******************************************************************************************

        pSumB = 5.128189 * Math.Sin(pFm) + 0.280606 * Math.Sin(pMD + pFm)
        pSumB = pSumB + 0.277693 * Math.Sin(pMD - pFm) + 0.173238 * Math.Sin(2 * pDm - pFm)
        pSumB = pSumB + 0.055413 * Math.Sin(2 * pDm + pFm - pMD) + 0.046272 * Math.Sin(2 * pDm - pFm - pMD)
        pSumB = pSumB + 0.032573 * Math.Sin(2 * pDm + pFm) + 0.017198 * Math.Sin(2 * pMD + pFm)
        pSumB = pSumB + 0.009267 * Math.Sin(2 * pDm + pMD - pFm) + 0.008823 * Math.Sin(2 * pMD - pFm)
        pSumB = pSumB + pE * 0.008247 * Math.Sin(2 * pDm - pMS - pFm) + 0.004323 * Math.Sin(2 * (pDm - pMD) - pFm)
        pSumB = pSumB + 0.0042 * Math.Sin(2 * pDm + pFm + pMD) + pE * 0.003372 * Math.Sin(pFm - pMS - 2 * pDm)
        pSumB = pSumB + pE * 0.002472 * Math.Sin(2 * pDm + pFm - pMS - pMD)
        pSumB = pSumB + pE * 0.002222 * Math.Sin(2 * pDm + pFm - pMS)
        pSumB = pSumB + pE * 0.002072 * Math.Sin(2 * pDm - pFm - pMS - pMD)
        pSumB = pSumB + pE * 0.001877 * Math.Sin(pFm - pMS + pMD) + 0.001828 * Math.Sin(4 * pDm - pFm - pMD)
        pSumB = pSumB - pE * 0.001803 * Math.Sin(pFm + pMS) - 0.00175 * Math.Sin(3 * pFm)
        pSumB = pSumB + pE * 0.00157 * Math.Sin(pMD - pMS - pFm) - 0.001487 * Math.Sin(pFm + pDm)
        pSumB = pSumB - pE * 0.001481 * Math.Sin(pFm + pMS + pMD) + pE * 0.001417 * Math.Sin(pFm - pMS - pMD)
        pSumB = pSumB + pE * 0.00135 * Math.Sin(pFm - pMS) + 0.00133 * Math.Sin(pFm - pDm)
        pSumB = pSumB + 0.001106 * Math.Sin(pFm + 3 * pMD) + 0.00102 * Math.Sin(4 * pDm - pFm)
        pSumB = pSumB + 0.000833 * Math.Sin(pFm + 4 * pDm - pMD) + 0.000781 * Math.Sin(pMD - 3 * pFm)
        pSumB = pSumB + 0.00067 * Math.Sin(pFm + 4 * pDm - 2 * pMD) + 0.000606 * Math.Sin(2 * pDm - 3 * pFm)
        pSumB = pSumB + 0.000597 * Math.Sin(2 * (pDm + pMD) - pFm)
        pSumB = pSumB + pE * 0.000492 * Math.Sin(2 * pDm + pMD - pMS - pFm) + 0.00045 * Math.Sin(2 * (pMD - pDm) - pFm)
        pSumB = pSumB + 0.000439 * Math.Sin(3 * pMD - pFm) + 0.000423 * Math.Sin(pFm + 2 * (pDm + pMD))
        pSumB = pSumB + 0.000422 * Math.Sin(2 * pDm - pFm - 3 * pMD) - pE * 0.000367 * Math.Sin(pMS + pFm + 2 * pDm - pMD)
        pSumB = pSumB - pE * 0.000353 * Math.Sin(pMS + pFm + 2 * pDm) + 0.000331 * Math.Sin(pFm + 4 * pDm)
        pSumB = pSumB + pE * 0.000317 * Math.Sin(2 * pDm + pFm - pMS + pMD)
        pSumB = pSumB + pE2 * 0.000306 * Math.Sin(2 * (pDm - pMS) - pFm) - 0.000283 * Math.Sin(pMD + 3 * pFm)

        pW1 = 0.0004664 * Math.Cos(pOm)
        pW2 = 0.0000754 * Math.Cos(pOm2)
        ' pSumB is in degrees. The factor (1 - pW1 - pW2) is a small correction depending on pOm
        ' and pOm2, applied after conversion.
        pBM = calc.DegreesToRads(pSumB) * (1 - pW1 - pW2)

        ' ******************************************************************************************
        ' SECTION 4 - Moon's parallax (terms in degrees)
        ' ******************************************************************************************

        pMM = 0.950724 + 0.051818 * Math.Cos(pMD) + 0.009531 * Math.Cos(2 * pDm - pMD)
        pMM = pMM + 0.007843 * Math.Cos(2 * pDm) + 0.002824 * Math.Cos(2 * pMD)
        pMM = pMM + 0.000857 * Math.Cos(2 * pDm + pMD) + pE * 0.000533 * Math.Cos(2 * pDm - pMS)
        pMM = pMM + pE * 0.000401 * Math.Cos(2 * pDm - pMD - pMS)
        pMM = pMM + pE * 0.00032 * Math.Cos(pMD - pMS) - 0.000271 * Math.Cos(pDm)
        pMM = pMM - pE * 0.000264 * Math.Cos(pMS + pMD) - 0.000198 * Math.Cos(2 * pFm - pMD)
        pMM = pMM + 0.000173 * Math.Cos(3 * pMD) + 0.000167 * Math.Cos(4 * pDm - pMD)
        pMM = pMM - pE * 0.000111 * Math.Cos(pMS) + 0.000103 * Math.Cos(4 * pDm - 2 * pMD)
        pMM = pMM - 0.000084 * Math.Cos(2 * pMD - 2 * pDm) - pE * 0.000083 * Math.Cos(2 * pDm + pMS)
        pMM = pMM + 0.000079 * Math.Cos(2 * pDm + 2 * pMD) + 0.000072 * Math.Cos(4 * pDm)
        pMM = pMM + pE * 0.000064 * Math.Cos(2 * pDm - pMS + pMD) - pE * 0.000063 * Math.Cos(2 * pDm + pMS - pMD)
        pMM = pMM + pE * 0.000041 * Math.Cos(pMS + pDm) + pE * 0.000035 * Math.Cos(2 * pMD - pMS)
        pMM = pMM - 0.000033 * Math.Cos(3 * pMD - 2 * pDm) - 0.00003 * Math.Cos(pMD + pDm)
        pMM = pMM - 0.000029 * Math.Cos(2 * (pFm - pDm)) - pE * 0.000029 * Math.Cos(2 * pMD + pMS)
        pMM = pMM + pE2 * 0.000026 * Math.Cos(2 * (pDm - pMS)) - 0.000023 * Math.Cos(2 * (pFm - pDm) + pMD)
        pMM = pMM + pE * 0.000019 * Math.Cos(4 * pDm - pMS - pMD)

        ' Until here the parallax sum is in degrees, about 0.95.
        pMM = calc.DegreesToRads(pMM)

        Nutat(pDy, pMn, Pyr, pNutaObliq, pNutaElong)

        ' ******************************************************************************************
        ' SECTION 5 - Distance and phase
        ' ******************************************************************************************

        ' Distance in km from the parallax
        pDistKm = 6378.14 / Math.Sin(pMM)
        pDistRatio = pDistKm / 384401

        ' Distance is 6378.14 km divided by the sine of the parallax: 0.950724 degrees gives about
        ' 6378.14 / 0.016592, or 384,400 km. Int(x + 0.5) rounds to the nearest whole km.
        pDistance = Int(pDistKm + 0.5)

        ' The sun is evaluated for the same date and pUTime as the moon's pT.
        SunCalc(pDy, pMn, Pyr, pUTime, pSunLong, pSunRad, pSunAnom, pSunT)

        ' Elongation of the moon from the sun
        pCosPsi = Math.Cos(pMMM - pSunLong) * Math.Cos(pBeta)
        ' pBeta stays 0, so cos(psi) is just the cosine of the longitude difference. Pi/2 -
        ' Asin(x) equals Acos(x), which gives psi in [0, Pi].
        pPsi = 1.570796327 - Math.Asin(pCosPsi)
        pSinPsi = Math.Sin(pPsi)

        ' Phase angle
        pPhaseAngle = 0.1468 * pSinPsi * (1 - 0.0549 * Math.Sin(pMD))
        pPhaseAngle = pPhaseAngle / (1 - 0.0167 * Math.Sin(pMS))
        ' The small correction is in degrees and is converted before it is subtracted. An
        ' elongation of 0 gives a phase angle near Pi (new), and an elongation of Pi gives one
        ' near 0 (full).
        pPhaseAngle = Math.PI - pPsi - calc.DegreesToRads(pPhaseAngle)

        ' Illuminated fraction and percentage
        pIllum = Int((1 + Math.Cos(pPhaseAngle)) / 2 * 1000 + 0.5) / 1000
        ' The illuminated fraction (1 + cos i) / 2 is rounded to three decimals, then to a whole
        ' percent: i = 90 degrees gives 0.5, then 50.
        pPhase = Int(pIllum * 100 + 0.5)

    End Sub

    Private Sub Anomaly(ByVal p_am As Double, ByVal p_ec As Double, ByRef p_at As Double, ByRef p_ae As Double)
        ' -----------------------------------------------------------------------------
        ' Referrence: "Astronomical Formulae for Calculators", Jean Meeus (4th edition, 1988)
        ' -----------------------------------------------------------------------------
        ' ****************************************************************************************************************************************************
        '   Anomaly
        '
        '       INPUT
        '       p_am = Mean Anomaly (radians)
        '       p_ec = Eccentricity
        '       ***************************************************************************************************************************************************
        '       OUTPUT
        '       p_at = True Anomaly (radians)
        '       p_ae = Eccentric Anomaly (radians)
        '       ***************************************************************************************************************************************************
        '
        Const cPiT2 As Double = 2 * Math.PI

        ' Solves E - e sin E = M by Newton steps, starting from E = M. M is first reduced to [0, 2
        ' Pi); Int floors, so -1 radian becomes about 5.283. p_ec must be below 1 for the square
        ' root and divisor below.
        Dim p_m As Double = p_am - cPiT2 * Int(p_am / cPiT2)
        p_ae = p_m

        Dim p_de As Double

        ' Loops until a step is under 1e-6 radians. p_at is assigned only on the pass that meets
        ' that tolerance.
        Do
            p_de = p_ae - p_ec * Math.Sin(p_ae) - p_m
            If Math.Abs(p_de) < 0.000001 Then
                ' True anomaly from tan(v/2) = Sqrt((1 + e)/(1 - e)) tan(E/2). 2 * Atan keeps the
                ' result in (-Pi, Pi).
                Dim p_tn As Double = Math.Sqrt((1 + p_ec) / (1 - p_ec)) * Math.Tan(p_ae / 2)
                p_at = 2 * Math.Atan(p_tn)
            Else
                p_de = p_de / (1 - p_ec * Math.Cos(p_ae))
                p_ae = p_ae - p_de
            End If
        Loop Until Math.Abs(p_de) < 0.000001
    End Sub

    Private Sub SunCalc(ByVal p_dy As Integer, ByVal p_mn As Integer, ByVal p_yr As Integer, ByVal p_ut As Double, ByRef p_sr As Double, ByRef p_rr As Double, ByRef p_am As Double, ByRef p_t As Double)
        ' INPUT:  p_dy = Day
        '         p_mn = Month
        '         p_yr = Year
        '         p_ut = Universal Time (Decimal Hours)
        ' OUTPUT: p_sr = Apparent longitude (radians)
        '         p_rr = Radius vector (AU)
        '         p_am = Mean anomaly (radians)
        '         p_t  = Time in Julian centuries
        ' -----------------------------------------------------------------------------
        ' Referrence: "Astronomical Formulae for Calculators", Jean Meeus (4th edition, 1988)
        ' -----------------------------------------------------------------------------
        '
        ' REQUIRES:
        '       Anomaly
        ' -----------------------------------------------------------------------------

        Const cPiT2 As Double = 2 * Math.PI

        Dim p_ex As Double
        Dim p_t2 As Double
        Dim p_zz As Double
        Dim p_zn As Double
        Dim p_sl As Double
        Dim p_ma As Double
        Dim p_c2 As Double
        Dim p_at As Double
        Dim p_ae As Double
        Dim p_si As Double
        Dim p_eo As Double
        Dim p_ec As Double
        Dim pn1 As Double
        Dim pm3 As Double
        Dim pm4 As Double
        Dim pa6 As Double
        Dim p_cc As Double

        p_ex = cal.JulianIAUDate(p_dy, p_mn, p_yr)

        ' Same century count as CalcMoonParams: 876600 is 24 * 36525 hours.
        p_t = p_ex / 36525 + p_ut / 876600
        p_t2 = p_t * p_t

        'sun's mean longitude (degrees)
        p_zz = 100.0021359 * p_t
        ' Only the fraction of the revolution count is kept before adding the constant; every
        ' argument below follows the same pattern.
        p_zn = 360 * (p_zz - Int(p_zz))
        p_sl = 279.69668 + 0.0003025 * p_t2 + p_zn

        'sun's mean anomaly (degrees)
        p_zz = 99.99736042 * p_t
        p_zn = 360 * (p_zz - Int(p_zz))
        p_ma = 358.47583 - (0.00015 + 0.0000033 * p_t) * p_t2 + p_zn

        'eccentricity of earth's orbit
        p_c2 = 0.01675104 - 0.0000418 * p_t - 0.000000126 * p_t2

        p_am = calc.DegreesToRads(p_ma)

        ' p_c2 is the eccentricity passed here. p_ec is reused afterwards for a perturbation
        ' angle, not an eccentricity.
        Anomaly(p_am, p_c2, p_at, p_ae)

        ' Perturbation arguments
        p_zz = 62.55209472 * p_t
        p_zn = 360 * (p_zz - Int(p_zz))
        p_si = calc.DegreesToRads(153.23 + p_zn)

        p_zz = 125.1041894 * p_t
        p_zn = 360 * (p_zz - Int(p_zz))
        p_eo = calc.DegreesToRads(216.57 + p_zn)

        p_zz = 91.56766028 * p_t
        p_zn = 360 * (p_zz - Int(p_zz))
        p_ec = calc.DegreesToRads(312.69 + p_zn)

        p_zz = 1236.853095 * p_t
        p_zn = 360 * (p_zz - Int(p_zz))
        pn1 = calc.DegreesToRads(350.74 - 0.00144 * p_t2 + p_zn)

        pm3 = calc.DegreesToRads(231.19 + 20.2 * p_t)

        p_zz = 183.1353208 * p_t
        p_zn = 360 * (p_zz - Int(p_zz))
        pm4 = calc.DegreesToRads(353.4 + p_zn)

        'corrections to the longitude
        pa6 = 0.00134 * Math.Cos(p_si) + 0.00154 * Math.Cos(p_eo) + 0.002 * Math.Cos(p_ec)
        pa6 = pa6 + 0.00179 * Math.Sin(pn1) + 0.00178 * Math.Sin(pm3)

        'corrections to the radius vector
        p_cc = 0.00000543 * Math.Sin(p_si) + 0.00001575 * Math.Sin(p_eo)
        p_cc = p_cc + 0.00001627 * Math.Sin(p_ec) + 0.00003076 * Math.Cos(pn1)
        p_cc = p_cc + 0.00000927 * Math.Sin(pm4)

        ' Output Values
        p_sr = p_at + calc.DegreesToRads(p_sl - p_ma + pa6)

        ' p_sr is the true anomaly plus (mean longitude - mean anomaly), with the degree
        ' corrections pa6 converted first. p_rr is 1 - e cos E plus small corrections, in AU.
        p_rr = 1.0000002 * (1 - p_c2 * Math.Cos(p_ae)) + p_cc

        ' Normalise
        Do While p_sr < 0
            p_sr = p_sr + cPiT2
        Loop

        Do While p_sr > cPiT2
            p_sr = p_sr - cPiT2
        Loop
    End Sub

    ''' <summary>
    ''' Scans the UT day of the date hour by hour for horizon crossings. Times are UT from 0h and
    ''' are converted to local time only for the Local fields. Longitude counts east-positive, since
    ''' it is added to sidereal time.
    ''' </summary>
    Public Function MoonRiseSet(ByVal pDy As Integer, ByVal pMn As Integer, ByVal Pyr As Integer, ByVal pTZ As Integer, ByVal pDS As Integer, ByVal pLatitude As Double, ByVal pLongitude As Double) As moonRiseSetResult


        ' ****************************************************************************************************************************************************
        '
        '       MoonRiseSet
        '
        '       Renders RISE and SET times for the Moon at a given venue.
        '
        '       **********************************************************************************************************************************************
        '
        '           INPUTS
        '       ----------
        '           INTEGER   pDy = Day
        '           INTEGER   pMn = Month
        '           INTEGER   Pyr = Year
        '           INTEGER   pTZ = Time Zone
        '           INTEGER   pDS = Daylight Savings - 0 = No, 1 = Yes
        '           DOUBLE    pLatitude = Latitude of venue
        '           DOUBLE    pLongitude = Longitude of venue
        '
        '       *****************************************************************************************************************************
        '
        '       OUTPUT
        '       ------
        '       nbrOfEvents = nbr of Rise or Set
        '       eventType() = Set or Rise
        '       pRiseTimeUT() = Reported Rise time to the nearest minute UT
        '       pSetTimeUT() = Reported Set time to the nearest minute UT
        '       pRiseTimeLocal() = Reported Rise time to the nearest minute Local
        '       pSetTimeLocal() = Reported Set time to the nearest minute Local
        '       pRiseTimeLocalDbl() = Reported rise time in decimal hours
        '       pSetTimeLocalDbl() = Reported set time in decimal hours
        '       pRiseAz() = Azimuth (in degrees) at the reported Rise time
        '       pSetAz() = Azimuth (in degrees) at the reported Set time
        '   *****************************************************************************************************************************
        '
        '   REQUIRES
        '       Interp
        '   ********************************************************************************************************************************************************

        MoonRiseSet.nbrOfEvents = 10
        ' The arrays start with 11 slots (0 to 10). VD indexes them as events are found, and
        ' nbrOfEvents is replaced by the real count at the end.
        ReDim MoonRiseSet.eventType(0 To MoonRiseSet.nbrOfEvents)
        ReDim MoonRiseSet.pRiseTimeUT(0 To MoonRiseSet.nbrOfEvents)
        ReDim MoonRiseSet.pSetTimeUT(0 To MoonRiseSet.nbrOfEvents)
        ReDim MoonRiseSet.pRiseTimeLocal(0 To MoonRiseSet.nbrOfEvents)
        ReDim MoonRiseSet.pSetTimeLocal(0 To MoonRiseSet.nbrOfEvents)
        ReDim MoonRiseSet.pRiseTimeLocalDbl(0 To MoonRiseSet.nbrOfEvents)
        ReDim MoonRiseSet.pSetTimeLocalDbl(0 To MoonRiseSet.nbrOfEvents)
        ReDim MoonRiseSet.pRiseAz(0 To MoonRiseSet.nbrOfEvents)
        ReDim MoonRiseSet.pSetAz(0 To MoonRiseSet.nbrOfEvents)

        Dim p_m0(,) As Double ' co-ordinates of the moon: p_m0(1, x) for the day, p_m0(2, x) half a day later, p_m0(3, x) a day later

        Dim Pi As Double, dU As Double, dV As Double, dH As Double
        Dim p_l0 As Double, p_lz As Double, p_dt As Double
        Dim sYear As Double, sMonth As Double, sDay As Double, kd As Double
        Dim p_xo As Double, sD0 As Double, p_sg As Double, p_H0 As Double
        Dim jdDays As Double, p_v0 As Double, p_v1 As Double, p_v2 As Double
        Dim p_yz As Double, p_tc As Double, sST As Double, p_st0 As Double
        Dim moonM As Double, moonF As Double, moonD As Double, moonN As Double, sunG As Double
        Dim sV As Double, sU As Double, sW As Double
        Dim moonRA As Double, moonDec As Double, moonDist As Double
        Dim p_sl As Double, p_cl As Double, p_cz As Double
        Dim p_riseEvent As Boolean, p_setEvent As Boolean
        Dim raPrev As Double, decPrev As Double, n As Double, p_frac As Double
        Dim p_f0 As Double, p_f1 As Double, p_f2 As Double
        Dim raNow As Double, decNow As Double, lst1 As Double
        Dim ha0 As Double, ha1 As Double, haMid As Double, decMid As Double
        Dim altMid As Double, qa As Double, qb As Double, dK As Double, p_tRoot As Double
        Dim iHr As Integer, iMin As Integer
        Dim p_H1 As Double, p_DZ As Double, p_H2 As Double
        Dim sC1 As Double, dC1 As Double
        Dim iOut1 As Integer, iOut2 As Integer
        Dim dOut3 As Double
        Dim VD As Integer, count As Integer, i As Integer

        With MoonRiseSet
            For count = 0 To .nbrOfEvents - 1
                .eventType(count) = ""
                .pRiseTimeUT(count) = ""
                .pSetTimeUT(count) = ""
                .pRiseTimeLocal(count) = ""
                .pSetTimeLocal(count) = ""
                .pRiseTimeLocalDbl(count) = 0.0#
                .pSetTimeLocalDbl(count) = 0.0#
                .pRiseAz(count) = 0.0#
                .pSetAz(count) = 0.0#
            Next count

            ' Row and column 0 are unused. Rows 1 to 3 are the samples, and columns 1 to 3 hold
            ' RA, declination and distance in Earth radii.
            ReDim p_m0(0 To 3, 0 To 3)

            p_v0 = 0.0#
            p_v1 = 0.0#
            p_v2 = 0.0#

            ' dU is a full turn and dV converts degrees to radians. dH is 15 * 1.0027379, about
            ' 15.041 degrees of sidereal rotation per hour, in radians.
            Pi = Math.PI
            dU = 2 * Pi
            dV = Pi / 180
            ' sidereal rotation per hour (radians)
            dH = 15 * dV * 1.0027379

            .pMoonCalcResult = 0

            p_l0 = pLatitude
            p_lz = pLongitude

            ' The day starts at 0h UT, so every sample and event time below is in hours of UT on
            ' the given date.
            Dim p_ut0 As Double = 0.0#

            ' Longitude becomes a fraction of a turn: 90 degrees gives 0.25, which adds 21600 s (6
            ' h) to the sidereal time below.
            p_lz = p_lz / 360.0#
            p_dt = p_ut0 / 24.0#

            sYear = Pyr
            sMonth = pMn
            sDay = pDy
            kd = 1

            ' Dates before 1582 are regarded as Julian calendar dates
            If sYear < 1582.0# Then
                ' Only the year is tested, so every date in 1582 is handled as Gregorian.
                kd = 0
            End If

            ' Days since J2000
            p_xo = Int(sDay)
            ' With a whole sDay, p_yz is -0.5. The borrow below turns it into 0.5 and lowers sD0
            ' by 1, so jdDays refers to 0h UT.
            p_yz = sDay - p_xo - 0.5
            sD0 = -Int(7 * (Int((sMonth + 9) / 12) + sYear) / 4)
            If kd <> 0 Then
                ' The Gregorian century correction is computed only when kd is 1.
                p_sg = Sign(sMonth - 9)
                p_H0 = Abs(sMonth - 9)
                p_v0 = Int(sYear + p_sg * Int(p_H0 / 7))
                p_v0 = -Int((Int(p_v0 / 100) + 1) * 3 / 4)
            End If
            sD0 = sD0 + Int(275 * sMonth / 9) + p_xo + kd * p_v0
            sD0 = sD0 + 1721027 + 2 * kd + 367 * sYear
            If p_yz < 0 Then
                p_yz = p_yz + 1
                sD0 = sD0 - 1
            End If
            jdDays = sD0 - 2451545 + p_yz

            ' Local sidereal time (radians)
            p_tc = jdDays / 36525
            ' Sidereal time in seconds: 24110.5 s at the origin of jdDays, 8640184.813 s per
            ' century, 86636.6 s per day of elapsed UT and 86400 s per turn of longitude. Dividing
            ' by 86400 and keeping the fraction gives a fraction of a turn.
            sST = 24110.5 + 8640184.813 * p_tc
            sST = sST + 86636.6 * p_dt + 86400 * p_lz
            sST = sST / 86400
            sST = sST - Int(sST)
            ' 360 * dV is 2 Pi, so p_st0 is local sidereal time at 0h UT in radians.
            p_st0 = sST * 360 * dV

            jdDays = jdDays + p_dt

            ' Determine RA, DEC and distance of the moon at three successive half days
            For i = 1 To 3

                ' The arguments are in revolutions, advancing per day from the jdDays origin. Int
                ' removes whole turns before the conversion to radians.
                Dim moonL As Double = 0.606434 + 0.03660110129 * jdDays
                moonM = 0.374897 + 0.03629164709 * jdDays
                moonF = 0.259091 + 0.0367481952 * jdDays
                moonD = 0.827362 + 0.03386319198 * jdDays
                moonN = 0.347343 - 0.00014709391 * jdDays
                sunG = 0.993126 + 0.0027377785 * jdDays

                Dim moonLf As Double = moonL - Int(moonL)
                moonM = moonM - Int(moonM)
                moonF = moonF - Int(moonF)
                moonD = moonD - Int(moonD)
                moonN = moonN - Int(moonN)
                sunG = sunG - Int(sunG)

                Dim moonLr As Double = moonLf * dU
                moonM = moonM * dU
                moonF = moonF * dU
                moonD = moonD * dU
                moonN = moonN * dU
                sunG = sunG * dU

                sV = 0.39558 * Sin(moonF + moonN)
                sV = sV + 0.082 * Sin(moonF)
                sV = sV + 0.03257 * Sin(moonM - moonF - moonN)
                sV = sV + 0.01092 * Sin(moonM + moonF + moonN)
                sV = sV + 0.00666 * Sin(moonM - moonF)
                sV = sV - 0.00644 * Sin(moonM + moonF - 2 * moonD + moonN)
                sV = sV - 0.00331 * Sin(moonF - 2 * moonD + moonN)
                sV = sV - 0.00304 * Sin(moonF - 2 * moonD)
                sV = sV - 0.0024 * Sin(moonM - moonF - 2 * moonD - moonN)
                sV = sV + 0.00226 * Sin(moonM + moonF)
                sV = sV - 0.00108 * Sin(moonM + moonF - 2 * moonD)
                sV = sV - 0.00079 * Sin(moonF - moonN)
                sV = sV + 0.00078 * Sin(moonF + 2 * moonD + moonN)

                sU = 1 - 0.10828 * Cos(moonM)
                sU = sU - 0.0188 * Cos(moonM - 2 * moonD)
                sU = sU - 0.01479 * Cos(2 * moonD)
                sU = sU + 0.00181 * Cos(2 * moonM - 2 * moonD)
                sU = sU - 0.00147 * Cos(2 * moonM)
                sU = sU - 0.00105 * Cos(2 * moonD - sunG)
                sU = sU - 0.00075 * Cos(moonM - 2 * moonD + sunG)

                ' After this division, sW is the sine of the offset added to moonLr for the right
                ' ascension. sU - sV * sV must stay positive.
                sW = (0.10478 * Sin(moonM) - 0.04105 * Sin(2 * moonF + 2 * moonN) - 0.0213 * Sin(moonM - 2 * moonD) - 0.01779 * Sin(2 * moonF + moonN) + 0.01774 * Sin(moonN) + 0.00987 * Sin(2 * moonD) - 0.00338 * Sin(moonM - 2 * moonF - 2 * moonN) - 0.00309 * Sin(sunG) - 0.0019 * Sin(2 * moonF) - 0.00144 * Sin(moonM + moonN) - 0.00144 * Sin(moonM - 2 * moonF - moonN) - 0.00113 * Sin(moonM + 2 * moonF + 2 * moonN) - 0.00094 * Sin(moonM - 2 * moonD + sunG) - 0.00092 * Sin(2 * moonM - 2 * moonD)) / Sqrt(sU - sV * sV)

                ' Right ascension
                moonRA = moonLr + Atan(sW / Sqrt(1 - sW * sW))
                ' Atan(w / Sqrt(1 - w * w)) is the arcsine of w and needs |w| < 1. sW is then
                ' reused for the sine of the declination.
                sW = sV / Sqrt(sU)
                ' Declination
                moonDec = Atan(sW / Sqrt(1 - sW * sW))
                ' Distance in Earth radii
                moonDist = 60.40974 * Sqrt(sU)

                p_m0(i, 1) = moonRA
                p_m0(i, 2) = moonDec
                p_m0(i, 3) = moonDist

                ' Samples are 12 hours apart: rows 1, 2 and 3 are 0h, 12h and 24h UT.
                jdDays = jdDays + 0.5
            Next

            ' Make the right ascensions continuous
            If p_m0(2, 1) <= p_m0(1, 1) Then
                ' RA grows through the day, so a later value not above an earlier one has wrapped
                ' past 2 Pi. For example, 6.2 then 0.1 becomes 6.2 then 6.383, which keeps the
                ' interpolation from running backwards.
                p_m0(2, 1) = p_m0(2, 1) + dU
            End If
            If p_m0(3, 1) <= p_m0(2, 1) Then
                p_m0(3, 1) = p_m0(3, 1) + dU
            End If

            ' Zenith distance at rise/set: refraction, semi-diameter and parallax
            Dim p_Z As Double = dV * (90.567 - 41.685 / p_m0(2, 3))
            ' p_Z uses the 12h distance: 41.685 / 60.4 is about 0.69, so the zenith distance is
            ' near 89.88 degrees. The test value below is sin(lat) sin(dec) + cos(lat) cos(dec)
            ' cos(H) - cos(p_Z), positive while the moon is above that limit.
            p_sl = Sin(p_l0 * dV)
            p_cl = Cos(p_l0 * dV)
            p_cz = Cos(p_Z)

            p_riseEvent = False
            p_setEvent = False

            raPrev = p_m0(1, 1)
            decPrev = p_m0(1, 2)
            VD = 0
            n = 0.0#

            ' Check each hour of the day
            Do
                ' p_frac is the end of hour n as a fraction of the 24 h span Interp covers: n = 11
                ' gives 0.5, the 12h sample itself.
                p_frac = (n + 1.0#) / 24.0#
                p_f0 = p_m0(1, 1) : p_f1 = p_m0(2, 1) : p_f2 = p_m0(3, 1) : raNow = Interp(p_f0, p_f1, p_f2, p_frac)
                p_f0 = p_m0(1, 2) : p_f1 = p_m0(2, 2) : p_f2 = p_m0(3, 2) : decNow = Interp(p_f0, p_f1, p_f2, p_frac)

                ' Hour angles use the sidereal time at the start and end of hour n.
                Dim lst0 As Double = p_st0 + n * dH
                lst1 = lst0 + dH

                ' Keeps RA increasing within the hour if the interpolated value crossed the 2 Pi
                ' wrap.
                If raNow < raPrev Then
                    raNow = raNow + 2 * Pi
                End If

                ha0 = lst0 - raPrev
                ha1 = lst1 - raNow
                haMid = (ha1 + ha0) / 2.0#
                decMid = (decNow + decPrev) / 2.0#

                ' Only the first hour computes its start value. Later hours reuse the previous end
                ' value copied at the bottom of the loop, so consecutive hours share their
                ' boundary.
                If n <= 0 Then
                    p_v1 = p_sl * Sin(decPrev) + p_cl * Cos(decPrev) * Cos(ha0) - p_cz
                End If
                p_v2 = p_sl * Sin(decNow) + p_cl * Cos(decNow) * Cos(ha1) - p_cz

                ' A sign change means the moon crossed the limit within this hour. An end value of
                ' exactly 0 also makes the signs differ, but the rise and set branches need strict
                ' signs, so no event is recorded then.
                If Sign(p_v1) <> Sign(p_v2) Then
                    altMid = p_sl * Sin(decMid) + p_cl * Cos(decMid) * Cos(haMid) - p_cz
                    ' Fits f(t) = qa t^2 + qb t + p_v1 through the start, middle and end of the
                    ' hour, so f(0) = p_v1, f(0.5) = altMid and f(1) = p_v2. The root with t in
                    ' [0, 1] is the crossing time, and a negative discriminant records nothing for
                    ' that hour.
                    qa = 2 * p_v2 - 4 * altMid + 2 * p_v1
                    qb = 4 * altMid - 3 * p_v1 - p_v2
                    dK = qb * qb - 4 * qa * p_v1
                    If dK >= 0 Then
                        dK = Sqrt(dK)
                        p_tRoot = (-qb + dK) / (2 * qa)
                        If p_tRoot > 1 Or p_tRoot < 0 Then
                            p_tRoot = (-qb - dK) / (2 * qa)
                        End If

                        ' Event time in hours, rounded to the nearest minute
                        Dim p_hrs As Double = n + p_tRoot + 1 / 120
                        ' Adding 1/120 h (30 s) before truncating rounds to the nearest minute.
                        ' Hour 5 with root 0.7 gives 5.7083, reported as 05:42; a crossing in the
                        ' last 30 s of the day reads 24:00.
                        iHr = CInt(Int(p_hrs))
                        iMin = CInt(Int((p_hrs - iHr) * 60.0#))

                        ' Rising when the value goes from negative to positive, setting the other
                        ' way; only one of the two branches can run per hour.
                        If p_v1 < 0.0# And p_v2 > 0.0# Then
                            p_riseEvent = True
                            .eventType(VD) = MOONRISE
                            .pRiseTimeUT(VD) = Format(iHr, "00") & ":" & Format(iMin, "00")
                            sC1 = calc.HmsToDecimal(iHr, iMin, 0.0#)
                            dC1 = cal.UtToLocal(sC1, pTZ, pDS)
                            calc.DecimalToHMS(dC1, iOut1, iOut2, dOut3)
                            .pRiseTimeLocalDbl(VD) = dC1
                            .pRiseTimeLocal(VD) = Format(iOut1, "00") & ":" & Format(iOut2, "00")
                            VD = VD + 1
                        End If
                        If p_v1 > 0.0# And p_v2 < 0.0# Then
                            .eventType(VD) = MOONSET
                            p_setEvent = True
                            .pSetTimeUT(VD) = Format(iHr, "00") & ":" & Format(iMin, "00")
                            sC1 = calc.HmsToDecimal(iHr, iMin, 0.0#)
                            dC1 = cal.UtToLocal(sC1, pTZ, pDS)
                            calc.DecimalToHMS(dC1, iOut1, iOut2, dOut3)
                            .pSetTimeLocalDbl(VD) = dC1
                            .pSetTimeLocal(VD) = Format(iOut1, "00") & ":" & Format(iOut2, "00")
                            VD = VD + 1
                        End If

                        ' Azimuth at the event
                        p_H1 = ha0 + p_tRoot * (ha1 - ha0)
                        ' The hour angle at the crossing is interpolated linearly across the hour.
                        ' Azimuth is measured from north through east: 180 is added when the
                        ' denominator is negative to pick the quadrant, then the value is wrapped
                        ' into 0 to 360.
                        Dim p_NZ As Double = -Cos(decMid) * Sin(p_H1)
                        p_DZ = p_cl * Sin(decMid) - p_sl * Cos(decMid) * Cos(p_H1)
                        p_H2 = Atan(p_NZ / p_DZ) / dV
                        If p_DZ < 0 Then
                            p_H2 = p_H2 + 180
                        End If
                        If p_H2 < 0 Then
                            p_H2 = p_H2 + 360
                        End If
                        If p_H2 > 360 Then
                            p_H2 = p_H2 - 360
                        End If

                        If p_v1 < 0.0# And p_v2 > 0.0# Then
                            ' VD was already advanced when the event was stored, so VD - 1 is that
                            ' event's slot.
                            .pRiseAz(VD - 1) = Round(p_H2, 1)
                        End If
                        If p_v1 > 0.0# And p_v2 < 0.0# Then
                            .pSetAz(VD - 1) = Round(p_H2, 1)
                        End If
                    End If
                End If

                raPrev = raNow
                decPrev = decNow
                p_v1 = p_v2
                n = n + 1.0#
            Loop Until n > 23.0#

            .pMoonCalcResult = 0

            If Not p_riseEvent And Not p_setEvent Then
                ' With no crossing, p_v2 holds the value at 24h UT, which decides up or down for
                ' the whole day. A value of exactly 0 leaves the result at 0.
                If p_v2 < 0.0# Then
                    .pMoonCalcResult = 3 ' Down all day
                    VD = 0
                End If
                If p_v2 > 0.0# Then
                    .pMoonCalcResult = 4 ' Up all day
                    VD = 0
                End If
            Else
                If Not p_riseEvent Then
                    ' Only sets found gives 1, only rises found gives 2, and both leave 0.
                    .pMoonCalcResult = 1 ' Set only
                End If
                If Not p_setEvent Then
                    .pMoonCalcResult = 2 ' Rise only
                End If
            End If

            ' Days that are up or down all day end with 0 events.
            .nbrOfEvents = VD

            If VD > 0 Then
                ' The arrays keep one slot past the last event (0 to nbrOfEvents). With no events
                ' they keep all 11 slots.
                ReDim Preserve MoonRiseSet.eventType(0 To .nbrOfEvents)
                ReDim Preserve MoonRiseSet.pRiseTimeUT(0 To .nbrOfEvents)
                ReDim Preserve MoonRiseSet.pSetTimeUT(0 To .nbrOfEvents)
                ReDim Preserve MoonRiseSet.pRiseTimeLocal(0 To .nbrOfEvents)
                ReDim Preserve MoonRiseSet.pSetTimeLocal(0 To .nbrOfEvents)
                ReDim Preserve MoonRiseSet.pRiseTimeLocalDbl(0 To .nbrOfEvents)
                ReDim Preserve MoonRiseSet.pSetTimeLocalDbl(0 To .nbrOfEvents)
                ReDim Preserve MoonRiseSet.pRiseAz(0 To .nbrOfEvents)
                ReDim Preserve MoonRiseSet.pSetAz(0 To .nbrOfEvents)

                ' Is the first event a rise?
                If .eventType(0) = MOONRISE Then
                    .pMoonRiseFirst = True
                Else
                    .pMoonRiseFirst = False
                End If

            End If
            .pMoonRiseSetMsg = ""
            .pMoonRiseSetAzMsg = ""

            Select Case .pMoonCalcResult
                Case 0 ' a rise and a set
                    ' Case 0 reads only entries 0 and 1, the first event and the one after it; any
                    ' later events stay out of the messages.
                    If .pMoonRiseFirst = True Then
                        .pMoonRiseSetMsg = "Rise: " & .pRiseTimeLocal(0) & "   Set: " & .pSetTimeLocal(1)
                        .pMoonRiseSetAzMsg = "Rise: " & .pRiseAz(0).ToString & "   Set: " & .pSetAz(1).ToString
                    Else
                        .pMoonRiseSetMsg = "Set: " & .pSetTimeLocal(0) & "   Rise: " & .pRiseTimeLocal(1)
                        .pMoonRiseSetAzMsg = "Set: " & .pSetAz(0) & "   Rise: " & .pRiseAz(1)
                    End If
                Case 1 ' no rise, a set
                    .pMoonRiseSetMsg = "Rise: None  Set: " & .pSetTimeLocal(0)
                    .pMoonRiseSetAzMsg = "Rise: None  Set: " & .pSetAz(0).ToString
                Case 2 ' a rise, no set
                    .pMoonRiseSetMsg = "Rise: " & .pRiseTimeLocal(0) & "   Set: None"
                    .pMoonRiseSetAzMsg = "Rise: " & .pRiseAz(0).ToString & "   Set None"
                Case 3 ' down all day
                    .pMoonRiseSetMsg = "Down all day"
                    .pMoonRiseSetAzMsg = "Down all day"
                Case 4 ' up all day
                    .pMoonRiseSetMsg = "Up all day"
                    .pMoonRiseSetAzMsg = "Up all day"
            End Select


        End With
    End Function

    ''' <summary>
    ''' Works from the date alone, without a time of day. The terms are in arc seconds until the
    ''' final division.
    ''' </summary>
    Private Sub Nutat(ByVal pDy As Integer, ByVal pMn As Integer, ByVal pYr As Integer, ByRef pD0 As Double, ByRef pDp As Double)


        ' ****************************************************************************************************************************************************
        '
        '       Nutat
        '
        '   This sub routine returns the nutation in longitude and the nutation in obliquity.
        '
        '   *****************************************************************************************************************************
        '
        '       INPUTS
        '       ------
        '       pDy
        '       pMn
        '       pYr
        '
        '   *****************************************************************************************************************************
        '       OUTPUT
        '       ------
        '       pD0 = Nutation in obliquity
        '       pDp = Nutation in longitude
        '
        '   *****************************************************************************************************************************
        '   ADAPTED FROM: Jean MEEUS "ASTRONOMICAL ALGORITHMS" SECOND EDITION PUB. Willmann-Bell, Inc. 1998
        '
        ' ****************************************************************************************************************************************************

        Dim p_t As Double, p_t2 As Double
        ' years in Julian centuries
        Dim p_zz As Double, p_zn As Double
        Dim p_M3 As Double
        Dim sV As Double
        Dim p_Db As Double
        Dim sB As Double
        Dim p_kz As Double
        Dim p_Dg As Double
        Dim p_Dk As Double
        Dim p_Dl As Double

        p_t = cal.JulianIAUDate(pDy, pMn, pYr) / 36525.0#
        p_t2 = p_t * p_t

        ' Sun's mean longitude
        p_zz = 100.0021358 * p_t
        p_zn = 360.0# * (p_zz - Int(p_zz))
        p_M3 = 279.6967 + 0.000303 * p_t2 + p_zn
        ' sV and sB are twice the sun's and moon's mean longitudes, and p_Dl is twice the node, as
        ' the terms use them.
        sV = 2.0# * calc.DegreesToRads(p_M3)

        ' Moon's mean longitude
        p_zz = 1336.855231 * p_t
        p_zn = 360.0# * (p_zz - Int(p_zz))
        p_Db = 270.4342 - 0.001133 * p_t2 + p_zn
        sB = 2.0# * calc.DegreesToRads(p_Db)

        ' Sun's mean anomaly
        p_zz = 99.99736056 * p_t
        p_zn = 360.0# * (p_zz - Int(p_zz))
        p_kz = 358.4758 - 0.00015 * p_t2 + p_zn
        p_kz = calc.DegreesToRads(p_kz)

        ' Moon's mean anomaly
        p_zz = 1325.552359 * p_t
        p_zn = 360.0# * (p_zz - Int(p_zz))
        p_Dg = 296.1046 + 0.009192 * p_t2 + p_zn
        p_Dg = calc.DegreesToRads(p_Dg)

        ' Longitude of the moon's ascending node
        p_zz = 5.372616667 * p_t
        p_zn = 360.0# * (p_zz - Int(p_zz))
        p_Dk = 259.1833 + 0.002078 * p_t2 - p_zn
        p_Dk = calc.DegreesToRads(p_Dk)
        p_Dl = 2.0# * p_Dk

        ' Sum sine terms For pDp
        pDp = (-17.2327 - 0.01737 * p_t) * Sin(p_Dk)
        pDp = pDp + (-1.2729 - 0.00013 * p_t) * Sin(sV) + 0.2088 * Sin(p_Dl)
        pDp = pDp - 0.2037 * Sin(sB) + (0.1261 - 0.00031 * p_t) * Sin(p_kz)
        pDp = pDp + 0.0675 * Sin(p_Dg) - (0.0497 - 0.00012 * p_t) * Sin(sV + p_kz)
        pDp = pDp - 0.0342 * Sin(sB - p_Dk) - 0.0261 * Sin(sB + p_Dg)
        pDp = pDp + 0.0214 * Sin(sV - p_kz) - 0.0149 * Sin(sV - sB + p_Dg)
        pDp = pDp + 0.0124 * Sin(sV - p_Dk) + 0.0114 * Sin(sB - p_Dg)

        ' Sum Cosine terms For pD0
        pD0 = (9.21 + 0.00091 * p_t) * Cos(p_Dk)
        pD0 = pD0 + (0.5522 - 0.00029 * p_t) * Cos(sV) - 0.0904 * Cos(p_Dl)
        pD0 = pD0 + 0.0884 * Cos(sB) + 0.0216 * Cos(sV + p_kz)
        pD0 = pD0 + 0.0183 * Cos(sB - p_Dk) + 0.0113 * Cos(sB + p_Dg)
        pD0 = pD0 - 0.0093 * Cos(sV - p_kz) - 0.0066 * Cos(sV - p_Dk)

        ' Convert arc seconds To degrees
        pDp = pDp / 3600.0#
        pD0 = pD0 / 3600.0#

    End Sub

    ''' <summary>
    ''' Fix truncates toward zero, so a negative input leaves a fraction in (-1, 0] that the step
    ''' below lifts into [0, 1). For example, -2.3 gives -0.3 then 0.7, and 3.0 gives 0.
    ''' </summary>
    Private Sub Normalise0to1(ByRef pv As Double)

        ' ****************************************************************************************************************************************************
        '       Normalise0to1
        '
        '   This subroutine reduces a double value to its fraction in the range 0 to 1
        '
        '       ******************************************************************************************************************************
        '       INPUT/OUTPUT
        '       ------------
        '       pv = Double
        '
        '       ******************************************************************************************************************************
        '
        '   REQUIRES
        '       Nothing
        '       ****************************************************************************************************************************************************


        pv = pv - Fix(pv)

        If pv < 0.0# Then
            pv = pv + 1.0#
        End If

    End Sub

    ''' <summary>
    ''' A quadratic through three equally spaced values, with pP running from 0 to 1 across all
    ''' three: pP = 0 gives pF0, 0.5 gives pF1 and 1 gives pF2. Example: 1, 2, 5 at pP = 0.25 gives
    ''' 1 + 0.25 * (2 + 2 * (-0.5)) = 1.25.
    ''' </summary>
    Private Function Interp(ByVal pF0 As Double, ByVal pF1 As Double, ByVal pF2 As Double, ByVal pP As Double) As Double

        ' ****************************************************************************************************************************************************
        '
        '       Interp
        '       This function interpolates between three tabular values
        '
        '   ******************************************************************************************************************************
        '
        '       INPUT
        '       pF0 = Double    - first value in table
        '       pF1 = Double    - second value in table
        '       pF2 = Double    - third value in table
        '       pP = Double     - Interpolating factor
        '
        '   ******************************************************************************************************************************
        '
        '       OUTPUT
        '       Interp = The interpolated value
        '
        '   ******************************************************************************************************************************
        '
        '   REQUIRES
        '       Nothing
        ' ****************************************************************************************************************************************************

        Dim pF10 As Double, pF21 As Double

        pF10 = pF1 - pF0
        pF21 = pF2 - pF1 - pF10
        Interp = pF0 + pP * (2 * pF10 + pF21 * (2 * pP - 1))

    End Function

End Class
End Namespace
