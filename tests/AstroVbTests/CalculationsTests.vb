Imports EvroRio
Imports Xunit

Public Class CalculationsTests
    <Fact>
    Public Sub LocalTimeToUTCrossesTheYearThroughJulianDays()
        Dim calc As New Calculatiions()
        Dim hour As Double, minute As Integer, month As Integer, day As Double, year As Integer
        ' 01:30 on 1 January at UT+2 is 23:30 UT on 31 December of the year before.
        calc.LocalTimeToUT(New Date(2021, 1, 1), "01:30", 2, hour, minute, month, day, year)
        Assert.Equal(2020, year)
        Assert.Equal(12, month)
        Assert.Equal(31 + 23.5 / 24, day, 6)
    End Sub
End Class
