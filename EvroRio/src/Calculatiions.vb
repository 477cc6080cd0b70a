' Collects numeric helpers for astronomy work. They convert angles between radians and degrees
' using the GlobalConst factors, split and join hours, minutes and seconds, wrap hours and angles
' into range, and shift local clock times to UT. Only LocalTimeToUT uses the class's own state:
' the Calendar built in the constructor, which moves the date one day when the zone shift crosses
' midnight. The other methods work only on their arguments and return or write results through
' ByRef parameters, so they can be called in any order.
Namespace EvroRio
Public Class Calculatiions
    Private ReadOnly cal As Calendar
    Public Sub New()
        ' LocalTimeToUT is the only user of this Calendar.
        cal = New Calendar
    End Sub

    Public Function RadsToDegrees(pRads As Double) As Double
        Dim ret As Double

        ' RADS is degrees per radian, so 1 radian gives about 57.2958 degrees.
        ret = GlobalConst.RADS * pRads

        Return ret

    End Function
    Public Function DegreesToRads(ByVal pDegrees As Double) As Double
        Dim ret As Double

        ret = GlobalConst.DEGS * pDegrees
        Return ret

    End Function

    Public Function FnInt(pw As Double) As Double
        ' Drops the fraction toward zero and keeps the sign: -2.7 gives -2 and 2.7 gives 2.
        FnInt = Math.Sign(pw) * Int(Math.Abs(pw))
    End Function

    ''' <summary>
    ''' pTime must hold the hour in its first two characters and the minutes in characters 4 and 5,
    ''' as in "14:30". A positive Ptz is subtracted, so it counts hours east of Greenwich. Any
    ''' time part of pDate is ignored.
    ''' </summary>
    Public Sub LocalTimeToUT(pDate As Date, pTime As String, Ptz As Double, ByRef pGMTHour As Double, ByRef pGMTMinute As Integer,
   ByRef pGMTMonth As Integer, ByRef pGMTDay As Double, ByRef pGMTYear As Integer)
        Dim jtemp As Double = 0
        pGMTMonth = pDate.Month
        pGMTDay = pDate.Day
        pGMTYear = CInt(pDate.Year)

        ' Only the whole hour and minute text is read. A fractional Ptz such as 5.5 leaves
        ' pGMTHour fractional while pGMTMinute is unchanged.
        pGMTHour = CDbl(Left(pTime, 2))
        pGMTMinute = CInt(Mid(pTime, 4, 2))
        If Ptz > 0 Then
            pGMTHour = pGMTHour - Ptz
            ' The shift went back past midnight, so the hour wraps and the date steps back one day
            ' through cal's Julian-date methods. Month and year ends roll over with it.
            If pGMTHour < 0 Then
                pGMTHour = pGMTHour + 24
                jtemp = cal.JulianIAUDate(pGMTDay, pGMTMonth, pGMTYear)
                jtemp = jtemp - 1
                cal.JulianToCalendarDate(jtemp, pGMTYear, pGMTMonth, pGMTDay)
            End If
        End If
        If Ptz < 0 Then
            pGMTHour = pGMTHour + Math.Abs(Ptz)
            ' The shift went forward past midnight, so the hour wraps and the date steps ahead one
            ' day the same way.
            If pGMTHour >= 24 Then
                pGMTHour = pGMTHour - 24
                jtemp = cal.JulianIAUDate(pGMTDay, pGMTMonth, pGMTYear)
                jtemp = jtemp + 1
                cal.JulianToCalendarDate(jtemp, pGMTYear, pGMTMonth, pGMTDay)
            End If
        End If

        ' Folds the time into a fractional day. For 14:30 with Ptz 2 the hour becomes 12, so day
        ' 10 becomes 10 + 12.5/24 ≈ 10.5208.
        pGMTDay = pGMTDay + ((pGMTHour + (pGMTMinute / 60)) / 24.0#)
    End Sub

    Public Sub DecimalToHMS(pDec As Double, ByRef pHr As Integer, ByRef pMin As Integer, ByRef pSec As Double)
        Dim d As Double
        Dim deg As Double
        Dim m As Double
        Dim s As Double
        Dim iSign As Integer

        d = Math.Abs(pDec)
        iSign = Math.Sign(pDec)
        ' Works on the absolute value; the sign is applied to pHr alone.
        deg = Math.Floor(d)
        m = Math.Floor((d - deg) * 60)
        s = (d - deg - (m / 60)) * 3600
        ' Rounding to hundredths can reach 60, so the carries below push it up. For 1.999999: 59
        ' minutes and 59.9964 seconds round to 60, and the result becomes 2, 0, 0.
        s = Math.Round(s * 100) / 100
        If s >= 60 Then
            s = 0
            m = m + 1
        End If
        If m = 60 Then
            m = 0
            deg = deg + 1
        End If
        pHr = CInt(deg * iSign)
        pMin = CInt(m)
        pSec = s
    End Sub

    ''' <summary>
    ''' The fraction of a decimal value taken as seconds: 12.5 minutes gives 30. The sign of
    ''' pVal is kept.
    ''' </summary>
    Public Function GetFractionalAsSeconds(pVal As Double) As Double
        Return (pVal - Math.Truncate(pVal)) * 60
    End Function

    Public Function HmsToDecimal(pHr As Integer, pMin As Integer, pSec As Double) As Double
        Dim d As Double, iSign As Integer
        ' A negative sign on any one part makes the whole result negative: (-1, 30, 0) gives -1.5.
        If pHr < 0 Or pMin < 0 Or pSec < 0 Then
            iSign = -1
        Else
            iSign = 1
        End If
        'convert to decimal assume +
        d = ((((Math.Abs(pSec) / 60) + Math.Abs(pMin)) / 60) + Math.Abs(pHr))
        Return d * iSign   'sign of hr applied
    End Function
    Public Function IsAngleBetween(pAngle As Integer, pAngleBetween1 As Integer, pAngleBetween2 As Integer) As Boolean
        '*****************************************************************
        '***** This procedure checks if a specific angle is between two other angles.
        '***** If by moving clockwise from pAngleBetween1 we meet before pAngleBetween2 then
        'pAngleBetween1 < pAngleBetween2 Otherwise
        'pAngleBetween1 > pAngleBetween2
        '***** All angles are between 0 and 359
        '*****************************************************************

        'normalise angles

        pAngle = (360 + (pAngle Mod 360)) Mod 360
        ' The bounds are made positive by adding 3600000 before Mod. This works for any bound
        ' above -3600000.
        pAngleBetween1 = (3600000 + pAngleBetween1) Mod 360
        pAngleBetween2 = (3600000 + pAngleBetween2) Mod 360
        ' When the first bound is larger, the arc wraps through 0 and either test is enough.
        ' Between 350 and 10, angle 5 passes because 5 <= 10.
        If pAngleBetween1 < pAngleBetween2 Then
            Return ((pAngleBetween1 <= pAngle) And (pAngle <= pAngleBetween2))
        Else
            Return ((pAngleBetween1 <= pAngle) Or (pAngle <= pAngleBetween2))
        End If
    End Function

    Public Sub Normalise0to24withDay(ByRef pHr As Double, ByRef pNextPrevousDayIndicator As Double)
        ' The indicator is -1 if the hour was raised from below 0, 1 if it was lowered from above
        ' 24, and 0 otherwise. Exactly 24 is left unchanged.
        pNextPrevousDayIndicator = 0
        Do While pHr < 0
            pHr = pHr + 24
            pNextPrevousDayIndicator = -1
        Loop
        Do While pHr > 24
            pHr = pHr - 24
            pNextPrevousDayIndicator = 1
        Loop
    End Sub

    Public Function Normalise0to24(pVal As Double) As Double
        ' Both ends are inclusive: 24 stays 24 and -1 becomes 23.
        Do While pVal > 24
            pVal = pVal - 24
        Loop
        Do While pVal < 0
            pVal = pVal + 24
        Loop
        Return pVal
    End Function

    Public Function Normalise0to360(pVal As Double) As Double
        ' Both ends are inclusive: 360 stays 360 and -30 becomes 330.
        Do While pVal > 360
            pVal = pVal - 360
        Loop
        Do While pVal < 0
            pVal = pVal + 360
        Loop
        Return pVal
    End Function


    Public Function LocalToUTC(pLocalDateTime As Date, pTZ As Double, pDS As Integer) As Date
        Dim d As Double

        ' Daylight saving adds to the zone offset and both are subtracted. 12:00 with pTZ 2 and
        ' pDS 1 gives 09:00.
        d = pTZ + pDS
        d = d * -1
        Return pLocalDateTime.AddHours(d)
    End Function
End Class
End Namespace
