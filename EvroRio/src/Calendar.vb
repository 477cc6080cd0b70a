Namespace EvroRio
''' <summary>
''' Julian day arithmetic. The library counts days from JD 2415020.0 (1900 January 0.5), so
''' JulianIAUDate gives that count and JulianToCalendarDate takes it back to a calendar date.
''' </summary>
Public Class Calendar
    Private Const JD1900 As Double = 2415020.0

    ''' <summary>
    ''' Days since JD 2415020.0 for a Gregorian (after 1582 October 15) or Julian calendar date;
    ''' pDay may carry a fraction of a day.
    ''' </summary>
    Public Function JulianIAUDate(pDay As Double, pMonth As Integer, pYear As Integer) As Double
        Dim y As Integer = pYear
        Dim m As Integer = pMonth
        If m <= 2 Then
            y -= 1
            m += 12
        End If
        Dim b As Double = 0
        If pYear > 1582 OrElse (pYear = 1582 AndAlso (pMonth > 10 OrElse (pMonth = 10 AndAlso pDay >= 15))) Then
            Dim a As Double = Math.Floor(y / 100.0)
            b = 2 - a + Math.Floor(a / 4)
        End If
        Dim jd As Double = Math.Floor(365.25 * (y + 4716)) + Math.Floor(30.6001 * (m + 1)) + pDay + b - 1524.5
        Return jd - JD1900
    End Function

    ''' <summary>
    ''' The inverse of JulianIAUDate: pDay keeps the fraction of the day.
    ''' </summary>
    Public Sub JulianToCalendarDate(pJulian As Double, ByRef pYear As Integer, ByRef pMonth As Integer, ByRef pDay As Double)
        Dim jd As Double = pJulian + JD1900 + 0.5
        Dim z As Double = Math.Floor(jd)
        Dim f As Double = jd - z
        Dim a As Double = z
        If z >= 2299161 Then
            Dim alpha As Double = Math.Floor((z - 1867216.25) / 36524.25)
            a = z + 1 + alpha - Math.Floor(alpha / 4)
        End If
        Dim b As Double = a + 1524
        Dim c As Double = Math.Floor((b - 122.1) / 365.25)
        Dim d As Double = Math.Floor(365.25 * c)
        Dim e As Double = Math.Floor((b - d) / 30.6001)
        pDay = b - d - Math.Floor(30.6001 * e) + f
        pMonth = CInt(If(e < 14, e - 1, e - 13))
        pYear = CInt(If(pMonth > 2, c - 4716, c - 4715))
    End Sub

    ''' <summary>
    ''' Universal time in hours to local civil time: adds the zone (hours east of Greenwich) and
    ''' the daylight saving hours, wrapped to 0-24.
    ''' </summary>
    Public Function UtToLocal(pUT As Double, pTZ As Double, pDS As Double) As Double
        Dim local As Double = pUT + pTZ + pDS
        Do While local < 0
            local += 24
        Loop
        Do While local >= 24
            local -= 24
        Loop
        Return local
    End Function
End Class
End Namespace
