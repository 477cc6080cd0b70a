' Computes Saturn's apparent position and the projected positions of eight satellites for a UT
' date and time. CalcSaturnData passes the date and each satellite's starting longitude, in whole
' degrees, to CalcData and stores the SaturnData it returns. CalculatedData exposes that stored
' result, so read it only after a calculation. CalcData works in stages: it turns the date into a
' Julian day and solves Kepler's equation for Earth and Saturn. From those it derives heliocentric
' longitudes and distances, then geocentric ecliptic and equatorial coordinates, then the ring
' tilt toward Earth, and last each satellite's offset from Saturn's centre.
Imports System.Globalization

Namespace EvroRio
Public Class Saturn
    ''' <summary>
    ''' Holds one satellite's offsets X and Y from Saturn's centre, divided by CalcData's em, and
    ''' its orbital longitude U in degrees. Magnitude, radius and period are fixed values.
    ''' </summary>
    Public Structure SatelliteData
        Dim Satellitename As String
        Dim X As Double
        Dim Y As Double
        Dim U As Double
        Dim mag As Double
        Dim orbitalRadiuskm As Double
        Dim orbitalPeriodDays As Double
    End Structure
    ''' <summary>
    ''' RA is in hours; Dec, the longitudes and the Sun–Saturn–Earth angle are in degrees; angSize
    ''' and the ring sizes are in arcseconds.
    ''' </summary>
    Public Structure SaturnData
        Dim calcDate As Date
        Dim julianDate As Double
        Dim RA As Double
        Dim Dec As Double
        Dim ringInclination As Double
        Dim helioLongSaturn As Double
        Dim helioLongEarth As Double
        Dim sunSaturnEarthAngle As Double
        Dim distAU As Double
        Dim distmiles As Double
        Dim lighTime As Double
        Dim angSize As Double
        Dim MajorRingAngularSize As Double
        Dim MinorRingAngularSize As Double
        Dim satdata() As SatelliteData
    End Structure
    ''' <summary>
    ''' CalcData fills and returns this field, and CalcSaturnData assigns that return value back to
    ''' it.
    ''' </summary>
    Private result As SaturnData
    ReadOnly Property CalculatedData() As SaturnData
        Get
            Return result
        End Get
    End Property
    Public Sub New()
        ' Sizes satdata so CalculatedData returns an array before any calculation has run.
        ReDim result.satdata(8)
    End Sub
    Public Sub CalcSaturnData(pDay As Integer, pMonth As Integer, pYear As Integer, pUTHour As Integer, pUTMin As Integer,
                              pMimasU0 As Integer, pEncU0 As Integer, pTethysU0 As Integer, pDioneU0 As Integer,
                              pRheaU0 As Integer, ptitanU0 As Integer, pHypU0 As Integer, pIapU0 As Integer)
        ' Each call replaces the whole previous result.
        result = CalcData(pDay, pMonth, pYear, pUTHour, pUTMin, pMimasU0, pEncU0, pTethysU0, pDioneU0, pRheaU0, ptitanU0, pHypU0, pIapU0)
    End Sub
    Private Function CalcData(ByVal NDAY As Integer, ByVal NMONTH As Integer, ByVal NYEAR As Integer, ByVal NHOUR As Integer, ByVal NMIN As Integer,
                          pMimasU0 As Integer, pEncU0 As Integer, pTethysU0 As Integer, pDioneU0 As Integer,
                              pRheaU0 As Integer, ptitanU0 As Integer, pHypU0 As Integer, pIapU0 As Integer) As SaturnData

        'orbital radii
        Dim R(10) As Double
        'orbital longitudes of the satellites
        Dim e(10) As Double
        Dim X(10) As Double
        Dim Y(10) As Double
        Dim mag(10) As Double
        Dim P(10) As Double
        Dim U0(10) As Double

        Dim pi As Double = 3.141592654
        Dim dr, im, ec, gm, gmp, obliq As Double
        Dim em As Double = 60330.0#
        Dim rin As Double = 136500.0#
        Dim nt As Integer = 8

        ' dr converts degrees to radians, and every angle below is worked in radians.
        dr = pi / 180
        'mean daily motion of Saturn and Earth
        Dim nSaturn As Double = 2 * pi / 10759.198807362
        ' Mean daily motion is one full turn in radians divided by the orbital period in days.
        Dim nEarth As Double = 2 * pi / 365.25680968800003
        im = 0.0556155
        ec = 0.016718
        gm = 1.0#
        gmp = 9.554747
        obliq = 23.43928 * dr

        ' Rebuilt on each call. Slots 0 to 7 get the eight named satellites, in the same order as
        ' R, mag and P, which start at index 1.
        ReDim result.satdata(8)
        result.satdata(0).Satellitename = "Mimas"
        result.satdata(1).Satellitename = "Enceladus"
        result.satdata(2).Satellitename = "Tethys"
        result.satdata(3).Satellitename = "Dione"
        result.satdata(4).Satellitename = "Rhea"
        result.satdata(5).Satellitename = "Titan"
        result.satdata(6).Satellitename = "Hyperion"
        result.satdata(7).Satellitename = "Iapetus"

        'orbital radii in km
        R(1) = 185600.0#
        R(2) = 238100.0#
        R(3) = 294700.0#
        R(4) = 377500.0#
        R(5) = 527200.0#
        R(6) = 1221600.0#
        R(7) = 1483000.0#
        R(8) = 3560100.0#

        'mag at opposition
        mag(1) = 13.0#
        mag(2) = 11.8
        mag(3) = 10.3
        mag(4) = 10.2
        mag(5) = 9.8
        mag(6) = 8.4
        mag(7) = 14.3
        mag(8) = 11.2

        'oribtal period in days
        P(1) = 0.9425049
        P(2) = 1.3703731
        P(3) = 1.8880926
        P(4) = 2.7375218
        P(5) = 4.519163
        P(6) = 15.9669028
        P(7) = 21.3174647
        P(8) = 79.9208313

        Dim JD1 As Double = 2451545.0#

        '*** orbital elements of Saturn and Earth at the epoch
        Dim saturnLong0 As Double = 49.94432 * dr
        Dim saturnPeri As Double = 92.43194 * dr
        Dim saturnNode As Double = 113.71504 * dr
        Dim saturnIncl As Double = 2.48446 * dr
        Dim earthLong0 As Double = 100.46435 * dr
        Dim earthPeri As Double = 102.94719 * dr

        Dim a, c, m, j, rz, dlm, meanEarth, meanSaturn, pk, pl, earthLong, saturnLong, rEarth, rSaturn,
        RD, U1, tLight, UP1, FNPs, S1, U2, PS1, FQps, PS2, B, RA, FPs, DEC, ZS, RP, PP, SP, RA1,
        QP, Str_U, Str_UA, ZA, QA, QS, angSize, XP8, YP8 As Double

        'epoch of the satellite longitudes
        Dim satEpoch As Double = 2452640.5

        ' Starting longitudes at satEpoch arrive in whole degrees and are stored in radians.
        U0(1) = pMimasU0 * dr
        U0(2) = pEncU0 * dr
        U0(3) = pTethysU0 * dr
        U0(4) = pDioneU0 * dr
        U0(5) = pRheaU0 * dr
        U0(6) = ptitanU0 * dr
        U0(7) = pHypU0 * dr
        U0(8) = pIapU0 * dr

        '*** Julian date
        a = 1.0#

        ' With a = 0 the Gregorian correction is dropped, so dates before 15 October 1582 are taken
        ' as Julian calendar dates.
        If NYEAR < 1582 OrElse (NYEAR = 1582 AndAlso (NMONTH < 10 OrElse (NMONTH = 10 AndAlso NDAY < 15))) Then

            a = 0.0
        End If


        ' Julian day from the calendar date. For 1 January 2000 at 0h: c starts at -3500 and rz
        ' ends at -15, adding 30 and day 1 gives -3484, and the constants bring c to 2451544.5, so
        ' dlm is -0.5.
        c = -1.0 * Int(7 * (Int((NMONTH + 9) / 12) + NYEAR) / 4)

        m = Math.Sign(NMONTH - 9)
        j = Math.Abs(NMONTH - 9)
        rz = Int(NYEAR + (m * Int(j / 7)))
        rz = -1.0 * Int((Int(rz / 100) + 1) * 3 / 4)

        c = c + (Int((275 * NMONTH) / 9)) + NDAY + (a * rz)
        c = c + 1721027 + 2 * a + (367 * NYEAR) - 0.5
        ' Hour and minute add the fraction of a day: 18:00 adds 0.75.
        c = c + (NHOUR / 24) + (NMIN / 1440)

        '*** days since the epoch
        dlm = c - JD1

        '*** mean anomaly of Earth and Saturn
        meanEarth = nEarth * dlm + earthLong0 - earthPeri
        meanSaturn = nSaturn * dlm + saturnLong0 - saturnPeri

        pk = meanEarth
        pl = meanSaturn

        ' Three Newton steps on Kepler's equation E − e·sin E = M turn the mean anomalies into
        ' eccentric anomalies. ec is Earth's eccentricity and im is Saturn's.
        For T1 As Integer = 1 To 3
            pk = pk - (pk - (ec * Math.Sin(pk)) - meanEarth) / (1 - (ec * Math.Cos(pk)))
            pl = pl - (pl - (im * Math.Sin(pl)) - meanSaturn) / (1 - (im * Math.Cos(pl)))
        Next

        '*** convert eccentric anamoly to true anamoly
        pk = 2 * Math.Atan(Math.Sqrt((1 + ec) / (1 - ec)) * Math.Tan((pk / 2)))
        ' The half-angle tangent formula gives the true anomaly in −π..π; a negative value is
        ' lifted into 0..2π.
        If pk < 0 Then
            pk = (2 * pi) + pk
        End If


        pl = 2 * Math.Atan(Math.Sqrt((1 + im) / (1 - im)) * Math.Tan((pl / 2)))

        If pl < 0 Then
            pl = (2 * pi) + pl
        End If

        '*** heliocentric longitude of Earth and Saturn
        earthLong = pk + earthPeri
        ' The true anomaly and the perihelion longitude are each below 2π, so one subtraction
        ' keeps the sum below 2π.
        If earthLong > 2 * pi Then
            earthLong = earthLong - 2 * pi

        End If

        saturnLong = pl + saturnPeri
        If saturnLong > 2 * pi Then
            saturnLong = saturnLong - 2 * pi
        End If

        '*** distance of Earth and Saturn from the Sun in AU
        rEarth = gm * (1 - ec * ec) / (1 + ec * Math.Cos(pk))
        ' Uses the orbit equation r = a(1 − e²)/(1 + e·cos v), with gm and gmp as the semi-major
        ' axes in AU.
        rSaturn = gmp * (1 - im * im) / (1 + im * Math.Cos(pl))

        '*** distance between Earth and Saturn in AU
        RD = Math.Sqrt(Math.Pow(rEarth, 2) + Math.Pow(rSaturn, 2) - (2 * rEarth * rSaturn * Math.Cos(earthLong - saturnLong)))

        '*** Sun-Saturn-Earth angle
        U1 = (rEarth * Math.Sin(earthLong - saturnLong)) / RD
        ' By the law of sines, U1 is the sine of the Sun–Saturn–Earth angle. The form
        ' Atan(x/√(1−x²)), here and below, is the arcsine of x, in −π/2..π/2.
        U1 = Math.Atan(U1 / Math.Sqrt(1 - (U1 * U1)))


        '*** days since the satellite epoch corrected for light time
        tLight = c - satEpoch - (RD / 173.83)
        ' Subtracting RD/173.83 from the time dates the satellites to when the light left Saturn.
        ' UP1 then adds the Sun–Saturn–Earth angle and Saturn's mean-minus-true anomaly to every
        ' satellite longitude.
        UP1 = U1 + meanSaturn - pl

        For I As Integer = 1 To nt
            e(I) = U0(I) + tLight * 2 * pi / P(I) + UP1
            ' Removes whole turns so each longitude lies in 0..2π: 7.0 radians becomes about
            ' 0.717.
            e(I) = (e(I) / (2 * pi) - Int(e(I) / (2 * pi))) * 2 * pi
        Next

        '*** geocentric ecliptic coordinates of Saturn
        FNPs = Math.Sin(saturnLong - saturnNode) * Math.Sin(saturnIncl)
        ' S1 is Saturn's heliocentric ecliptic latitude, found from its inclination and its angle
        ' from the node.
        S1 = Math.Atan(FNPs / Math.Sqrt(1 - (FNPs * FNPs)))
        Dim FNQs As Double = Math.Sin(saturnLong - saturnNode) * Math.Cos(saturnIncl)
        U2 = Math.Cos(saturnLong - saturnNode)
        ' Quadrant fix-up for Atan. A negative product adds π and a negative numerator adds
        ' another π, so a negative numerator over a positive denominator gains 2π. The result lies
        ' in 0..2π, as with Atan2, and the same pattern recurs for PS2 and RA.
        PS1 = Math.Atan(FNQs / U2)
        If FNQs * U2 < 0.0# Then
            PS1 = PS1 + pi
        End If
        If FNQs < 0.0# Then
            PS1 = PS1 + pi
        End If
        ' PS1 is Saturn's heliocentric longitude projected onto the ecliptic.
        PS1 = PS1 + saturnNode

        ' FQps is Saturn's distance from the Sun projected onto the ecliptic. PS2 becomes
        ' geocentric longitude by adding the resolved angle to PS1.
        FQps = rSaturn * Math.Cos(S1)
        FPs = rEarth * Math.Sin(PS1 - earthLong)
        U2 = FQps - (rEarth * Math.Cos(PS1 - earthLong))

        PS2 = Math.Atan(FPs / U2)
        If FPs * U2 < 0 Then
            PS2 = PS2 + pi
        End If
        If FPs < 0 Then
            PS2 = PS2 + pi
        End If
        PS2 = PS2 + PS1

        ' B is the geocentric ecliptic latitude.
        B = FQps * Math.Tan(S1) * Math.Sin(PS2 - PS1)
        B = Math.Atan(B / (rEarth * Math.Sin(PS1 - earthLong)))

        '*** right ascension and declination
        FPs = Math.Sin(PS2) * Math.Cos(obliq) - (Math.Tan(B) * Math.Sin(obliq))
        ' Converts ecliptic to equatorial coordinates through the obliquity. RA gets the same
        ' quadrant fix-up, and DEC uses the arcsine form.
        U2 = Math.Cos(PS2)
        RA = Math.Atan(FPs / U2)
        If FPs * U2 < 0 Then
            RA = RA + pi
        End If
        If FPs < 0 Then
            RA = RA + pi
        End If

        FPs = Math.Sin(B) * Math.Cos(obliq)
        FPs = FPs + (Math.Cos(B) * Math.Sin(obliq) * Math.Sin(PS2))
        DEC = Math.Atan(FPs / Math.Sqrt(1 - (FPs * FPs)))

        '*** Calculate ring inclination to line of sight (U)
        ZS = 6.489999999999995 * dr
        '*** north pole right ascension of Saturn
        RP = 40.27 * dr
        ' PP is Saturn's polar distance and SP its right ascension, the spherical inputs for the
        ' pole dot products.
        PP = pi / 2 - DEC
        SP = RA

        ' QP is the dot product of the unit vector toward the pole (polar distance ZS, right
        ' ascension RP) with the unit vector toward Saturn.
        QP = (Math.Sin(ZS) * Math.Cos(RP) * Math.Sin(PP) * Math.Cos(SP))
        QP = QP + (Math.Sin(ZS) * Math.Sin(RP) * Math.Sin(PP) * Math.Sin(SP))
        QP = QP + (Math.Cos(ZS) * Math.Cos(PP))
        Str_U = Math.Atan(Math.Sqrt(1 - QP ^ 2) / QP)
        ' Both branches reduce to the arcsine of QP. QP 0.5 gives Atan(√3) = π/3, then π/2 − π/3 =
        ' π/6; a negative QP gives the mirrored negative angle.
        If Str_U > 0 Then
            Str_U = pi / 2 - Str_U
        Else
            Str_U = -(pi / 2) - Str_U
        End If


        '*** inclination of the orbital plane of Iapetus to line of sight (UA)
        ZA = 14.400000000000006 * dr
        ' The same dot product and arcsine are repeated for the Iapetus orbital pole, given by ZA
        ' and RA1.
        RA1 = 42.68 * pi / 24

        QA = (Math.Sin(ZA) * Math.Cos(RA1) * Math.Sin(PP) * Math.Cos(SP))
        QA = QA + (Math.Sin(ZA) * Math.Sin(RA1) * Math.Sin(PP) * Math.Sin(SP))
        QA = QA + (Math.Cos(ZA) * Math.Cos(PP))
        Str_UA = Math.Atan(Math.Sqrt(1 - QA ^ 2) / QA)
        If Str_UA > 0 Then
            Str_UA = pi / 2 - Str_UA
        Else
            Str_UA = -(pi / 2) - Str_UA
        End If

        '****  ring pole position angle

        QS = (Math.Sin(PP) * Math.Cos(SP) * Math.Sin(ZS) * Math.Sin(RP) * Math.Cos(ZA))
        ' QS combines both pole vectors with Saturn's direction through an arcsine and is negated.
        ' It becomes the angle that rotates Iapetus's offset.
        QS = QS - (Math.Sin(PP) * Math.Cos(SP) * Math.Sin(ZA) * Math.Sin(RA1) * Math.Cos(ZS))
        QS = QS + (Math.Sin(PP) * Math.Sin(SP) * Math.Sin(ZA) * Math.Cos(RA1) * Math.Cos(ZS))
        QS = QS - (Math.Sin(PP) * Math.Sin(SP) * Math.Sin(ZS) * Math.Cos(RP) * Math.Cos(ZA))
        QS = QS + (Math.Cos(PP) * Math.Sin(ZS) * Math.Cos(RP) * Math.Sin(ZA) * Math.Sin(RA1))
        QS = QS - (Math.Cos(PP) * Math.Sin(ZA) * Math.Cos(RA1) * Math.Sin(ZS) * Math.Sin(RP))
        QS = -1.0 * Math.Atan(QS / Math.Sqrt(1 - (QS * QS)))

        '*** CALCULATE THE X AND Y COORDINATES OF THE MOONS

        For I As Integer = 1 To nt - 1
            ' Satellites 1 to 7 use the ring tilt: X runs along the ring plane, Y is foreshortened
            ' by sin(Str_U), and both are divided by em.
            X(I) = -1.0 * R(I) * Math.Sin(e(I)) / em
            Y(I) = R(I) * Math.Cos(e(I)) * Math.Sin(Str_U) / em
        Next

        ' Iapetus uses its own plane tilt, then (XP8, YP8) is rotated by QS into the frame of the
        ' other satellites.
        XP8 = -1.0 * R(8) * Math.Sin(e(8)) / em
        YP8 = R(8) * Math.Cos(e(8)) * Math.Sin(Str_UA) / em
        X(8) = XP8 * Math.Cos(QS) + YP8 * Math.Sin(QS)
        Y(8) = -1.0 * XP8 * Math.Sin(QS) + YP8 * Math.Cos(QS)

        'Set the satellite data

        For I As Integer = 1 To nt
            result.satdata(I - 1).X = X(I)
            result.satdata(I - 1).Y = Y(I)
            ' U is stored in degrees.
            result.satdata(I - 1).U = e(I) / dr
        Next

        'angular diameter
        angSize = 2 * Math.Atan(Math.Tan(165.6 * dr / 7200) / RD) * 3600 / dr

        'Set the result properties
        result.julianDate = c
        ' RA becomes hours: π radians gives 12.
        result.RA = RA * 24 / (2 * pi)
        result.Dec = DEC / dr
        ' The sign is reversed relative to Str_U.
        result.ringInclination = -1.0 * Str_U / dr
        result.helioLongSaturn = saturnLong / dr
        result.helioLongEarth = earthLong / dr
        result.sunSaturnEarthAngle = U1 / dr

        ' screen value changed earlier as slight rounding issue
        result.distAU = Double.Parse(RD.ToString(CultureInfo.InvariantCulture), CultureInfo.InvariantCulture)

        ' Distance in miles and lighTime are RD scaled by fixed factors.
        result.distmiles = RD * 92955887.6
        result.lighTime = RD * 8.28

        result.angSize = angSize

        ' Ring sizes scale angSize by rin/em. The minor axis is also foreshortened by the sine of
        ' the ring tilt and kept positive with Abs.
        result.MajorRingAngularSize = rin * angSize / em

        result.MinorRingAngularSize = Math.Abs(rin * angSize * Math.Sin(Str_U) / em)

        'Set the predifined data
        For I As Integer = 1 To nt
            ' These fixed values are copied on every call, whatever the date.
            result.satdata(I - 1).mag = mag(I)
            result.satdata(I - 1).orbitalRadiuskm = R(I)
            result.satdata(I - 1).orbitalPeriodDays = P(I)
        Next

        Return result
    End Function
End Class
End Namespace
