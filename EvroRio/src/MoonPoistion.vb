' Computes the Moon's right ascension and declination for a local date and time, both from Earth's
' centre (geocentric) and from an observer's latitude and longitude (topocentric). CalcMoonRADec
' turns the local time into UT through the Calculatiions helper and hands the UT date, hour and
' minute to CalculateMoonRaDec. That method gets a day number from FNday, builds the Moon's orbit
' from mean elements, adds the main perturbations, rotates into equatorial coordinates and then
' shifts the origin to the observer. FNrange, FNipart and FNatn2 keep angles in 0 to 2π. Results
' come back through ByRef parameters, RA in hours and Dec in degrees, and exceptions are reported
' through ValrilinMsg.UtlErr rather than thrown.
Namespace EvroRio
Public Class MoonPoistion

    Dim calc As Calculatiions
    Const twoPI As Double = System.Math.PI * 2
    Const rads As Double = System.Math.PI / 180.0
    Const degs As Double = 180.0 / System.Math.PI


    Public Sub New()
        calc = New Calculatiions
    End Sub

    Public Sub CalcMoonRADec(ByVal pLocalDate As Date, ByVal pLocalHr As Integer, ByVal pLocalMin As Double, ByVal pTZ As Double, ByVal pDS As Integer, ByVal pLatitudeDegs As Double, ByVal pLongitudeDegs As Double, ByRef pRATopocentric As Double, ByRef pDecTopocentric As Double, ByRef pRAGeocentric As Double, ByRef pDecGeocentric As Double)
        ' CInt rounds pLocalMin to the nearest whole minute, with banker's rounding at .5, so
        ' seconds are lost. Because the minutes are added to the whole hour, 75 minutes rolls over
        ' into the next hour.
        Dim localdate As Date = New Date(pLocalDate.Year, pLocalDate.Month, pLocalDate.Day, pLocalHr, 0, 0).AddMinutes(CInt(pLocalMin))
        Dim utcDate As Date = calc.LocalToUTC(localdate, pTZ, pDS)
        ' Only the date, hour and minute of utcDate are passed on, so UT seconds are dropped.
        CalculateMoonRaDec(utcDate.Date, utcDate.Hour, utcDate.Minute, pLatitudeDegs, pLongitudeDegs, pRATopocentric, pDecTopocentric, pRAGeocentric, pDecGeocentric)
    End Sub

    Private Sub CalculateMoonRaDec(ByVal pUTdate As Date, ByVal pUThr As Integer, ByVal pUTmin As Double, ByVal pLatitudeDegs As Double, ByVal pLongitudeDegs As Double, ByRef pRATopocentric As Double, ByRef pDecTopocentric As Double, ByRef pRAGeocentric As Double, ByRef pDecGeocentric As Double)
        ' Moon's position from its orbital elements and the main perturbations
        Dim lat As Double
        Dim lon As Double
        Dim Y As Double
        Dim M As Double
        Dim D As Double
        Dim H As Double
        Dim N As Double   ' longitude of node
        Dim i As Double       'inclination
        Dim w As Double       ' argument of perigee
        Dim a As Double       ' mean distance in Earth radii
        Dim e As Double       'eccentricity
        Dim mM As Double       'mean anomoaly
        Dim wSun As Double     ' Sun's argument of perihelion
        Dim mSun As Double     ' Sun's mean anomaly
        Dim ecl As Double  'obliquity
        Dim Ee As Double   ' eccentric anomaly
        Dim x0 As Double
        Dim y0 As Double
        Dim v2 As Double
        Dim r As Double
        Dim xeclip As Double
        Dim yeclip As Double
        Dim zeclip As Double
        Dim latecl As Double
        Dim xeq As Double
        Dim yeq As Double
        Dim zeq As Double
        Dim lats As Double
        Dim GmST0 As Double
        Dim lst As Double
        Dim xhor As Double
        Dim yhor As Double
        Dim zhor As Double
        Dim rho As Double
        Dim Q5 As Double
        Dim Q3 As Double
        Dim J1 As Double
        Dim Q4 As Double

        ' uses FNrange, FNday, FNatn2
        Try


            lat = pLatitudeDegs
            lon = pLongitudeDegs

            ' Day number including the time of day
            Y = pUTdate.Year
            M = pUTdate.Month
            D = pUTdate.Day
            ' For example, 21 h 30 min UT gives H = 21.5.
            H = pUThr + pUTmin / 60.0
            ' Traced through FNday, 2000 January 1 at 0 h UT gives 1: 734000 - 3500 + 30 + 1 -
            ' 730530.
            D = FNday(Y, M, D, H)
            ' Moon's orbital elements
            N = FNrange((125.1228 - 0.0529538083 * D) * rads)
            ' Already in radians (5.1454 degrees), so unlike the other elements it is not
            ' multiplied by rads.
            i = 0.08980417133211624
            w = FNrange((318.0634 + 0.1643573223 * D) * rads)
            ' Distances are in Earth radii, so r and the rectangular coordinates below use the
            ' same unit as the observer's offset subtracted later.
            a = 60.2666
            e = 0.0549
            ' Moon's mean anomaly
            mM = FNrange((115.3654 + 13.0649929509 * D) * rads)
            ' Sun's argument of perihelion and mean anomaly
            wSun = FNrange((282.9404 + 0.0000470935 * D) * rads)
            mSun = FNrange((356.047 + 0.9856002585 * D) * rads)
            ' A single-step approximation of Kepler's equation E - e·sin E = M, with no iteration.
            Ee = mM + e * System.Math.Sin(mM) * (1.0 + e * System.Math.Cos(mM))
            x0 = a * (System.Math.Cos(Ee) - e)
            y0 = a * (System.Math.Sqrt(1.0 - e * e) * System.Math.Sin(Ee))
            ' v2 holds the true anomaly here and is reused for the ecliptic longitude at the next
            ' stage.
            v2 = FNatn2(y0, x0)
            r = System.Math.Sqrt(x0 * x0 + y0 * y0)
            ' Ecliptic Rectangular Co-ordinates
            xeclip = r * (System.Math.Cos(N) * System.Math.Cos(v2 + w) - System.Math.Sin(N) * System.Math.Sin(v2 + w) * System.Math.Cos(i))
            yeclip = r * (System.Math.Sin(N) * System.Math.Cos(v2 + w) + System.Math.Cos(N) * System.Math.Sin(v2 + w) * System.Math.Cos(i))
            zeclip = r * (System.Math.Sin(v2 + w) * System.Math.Sin(i))
            ' Ecliptic Sperical Co-ordinates
            v2 = FNatn2(yeclip, xeclip)
            latecl = FNatn2(zeclip, System.Math.Sqrt(xeclip * xeclip + yeclip * yeclip))
            ' Mean longitudes of the Sun and Moon, mean elongation and argument of latitude
            Q5 = mSun + wSun
            Q3 = mM + w + N
            J1 = Q3 - Q5
            Q4 = Q3 - N
            '   PERFORM THE MAIN PERTURBATIONS.  THESE CORRECTIONS 
            '   ARE IN UNITS OF DEGREES AND ARE ADDED TO THE LONGITUDE AND LATITUDE
            v2 = (-1.274 * System.Math.Sin(mM - 2 * J1) + 0.658 * System.Math.Sin(2 * J1) - 0.186 * System.Math.Sin(mSun) - 0.059 * System.Math.Sin(2 * mM - 2 * J1) - 0.057 * System.Math.Sin(mM - 2 * J1 + mSun) + 0.053 * System.Math.Sin(mM + 2 * J1) + 0.046 * System.Math.Sin(2 * J1 - mSun) + 0.041 * System.Math.Sin(mM - mSun) - 0.035 * System.Math.Sin(J1) _
                - 0.031 * System.Math.Sin(mM + mSun) - 0.015 * System.Math.Sin(2 * Q4 - 2 * J1) + 0.011 * System.Math.Sin(mM - 4 * J1)) * rads + v2
            latecl = (-0.173 * System.Math.Sin(Q4 - 2 * J1) - 0.055 * System.Math.Sin(mM - Q4 - 2 * J1) - 0.046 * System.Math.Sin(mM + Q4 - 2 * J1) + 0.033 * System.Math.Sin(Q4 + 2 * J1) + 0.017 * System.Math.Sin(2 * mM + Q4)) * rads + latecl
            ' These distance terms are already in Earth radii, so they carry no rads factor.
            r = r - 0.58 * System.Math.Cos(mM - 2 * J1) - 0.46 * System.Math.Cos(2 * J1)
            'Convert The Results to Equatorial Co-ordinates
            xeq = r * System.Math.Cos(v2) * System.Math.Cos(latecl)
            yeq = r * System.Math.Sin(v2) * System.Math.Cos(latecl)
            zeq = r * System.Math.Sin(latecl)
            ecl = (23.4393 - 0.0000003563 * D) * rads
            ' Rotates the ecliptic coordinates about the x axis by the obliquity to get equatorial
            ' ones.
            xhor = xeq
            yhor = yeq * System.Math.Cos(ecl) - zeq * System.Math.Sin(ecl)
            zhor = yeq * System.Math.Sin(ecl) + zeq * System.Math.Cos(ecl)
            pRAGeocentric = FNatn2(yhor, xhor)
            ' Atan of z over the horizontal distance already lies in -π/2 to π/2, so declination
            ' needs no quadrant fix, while RA goes through FNatn2 to get 0 to 2π.
            pDecGeocentric = System.Math.Atan(zhor / System.Math.Sqrt(xhor * xhor + yhor * yhor))
            ' ====== Particularly for Topocentric calcualtions
            'Local Sidereal Time in Degrees
            GmST0 = 100.46 + 0.985647352 * D
            ' The longitude is added, so east longitudes count as positive. The sum is only
            ' reduced to one turn by FNrange after it is converted to radians.
            lst = GmST0 + H * 15.0 + lon
            'Convert deg to radians
            lats = lat * rads
            lon = lon * rads
            lst = FNrange(lst * rads)
            ' Correct for parallax by shifting the origin of the equatorial
            ' coordinates (in Earth radii) to the Observer's location
            xhor = xhor - System.Math.Cos(lats) * System.Math.Cos(lst)
            yhor = yhor - System.Math.Cos(lats) * System.Math.Sin(lst)
            zhor = zhor - System.Math.Sin(lats)
            rho = System.Math.Sqrt(xhor * xhor + yhor * yhor + zhor * zhor)
            ' Then return results
            pRATopocentric = FNatn2(yhor, xhor)
            pDecTopocentric = System.Math.Atan(zhor / System.Math.Sqrt(xhor * xhor + yhor * yhor))
            'Convert to Degrees
            pRAGeocentric = pRAGeocentric * degs / 15.0
            pDecGeocentric = pDecGeocentric * degs
            pRATopocentric = pRATopocentric * degs / 15.0
            pDecTopocentric = pDecTopocentric * degs
        Catch ex As Exception
            ' After an exception, the ByRef outputs keep whatever was last assigned to them.
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    Private Function FNrange(ByVal pX As Double) As Double
        ' reduces an angle to between 0 and 2 Pi
        Dim E As Double
        Dim a As Double
        Try
            ' For example, pX = -1 gives a = -0.159, whose whole part is 0, so E = -1, which is
            ' then raised to 5.283. pX = 7 gives 7 - 2π = 0.717.
            a = pX / twoPI
            E = twoPI * (a - FNipart(a))
            If E < 0.0 Then
                E = twoPI + E
            End If
            FNrange = E
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function


    Private Function FNipart(ByVal pX As Double) As Double
        ' Returns the Integer part of x
        Dim E As Double
        Try
            ' Truncates toward zero: Int floors the absolute value, then the sign is put back, so
            ' -2.7 gives -2 rather than -3.
            E = System.Math.Sign(pX) * Int(System.Math.Abs(pX))
            FNipart = E
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function


    Private Function FNatn2(ByVal pY As Double, ByVal pX As Double) As Double
        'Inverse Tangent Function covering all quadrants
        Dim E As Double
        Try
            ' Atan alone covers only -π/2 to π/2. When x < 0, adding π moves the result into the
            ' left half. For example, y = -1 and x = -1 gives π/4 + π = 5π/4.
            E = System.Math.Atan(pY / pX)
            If pX < 0.0 Then
                E = E + System.Math.PI
            End If
            ' A negative y with a positive x would give a negative angle, so adding 2π keeps the
            ' result in 0 to 2π.
            If pY < 0.0 And pX > 0.0 Then
                E = E + twoPI
            End If
            FNatn2 = E
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function
    Private Function FNday(ByVal pY As Double, ByVal pM As Double, ByVal pD As Double, ByVal pH As Double) As Double
        ' returns the day number, including decimal for time
        Dim E As Double
        Try
            ' Each integer division is applied to a value that CInt has already made whole, so the
            ' result matches integer day arithmetic, with the hours added as a fraction of a day.
            E = 367.0 * pY - CInt(7.0 * (pY + CInt(pM + 9.0) \ 12)) \ 4 + CInt(275.0 * pM) \ 9 + pD - 730530 + pH / 24.0
            FNday = E
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Function


End Class
End Namespace
