' Gathers an observer's date, clock time, time-zone offset, daylight-saving flag and
' latitude/longitude into one structure. GetCurrentDateTimeLatLong takes the date fields from one
' argument and the clock fields from the other. It takes the zone and position from the shared
' globalSettings values and converts them through the shared calc instance.
Namespace astro
''' <summary>
''' holds the date, time, time zone, lat/long of the observer
''' </summary>
''' <remarks></remarks>
Public NotInheritable Class DateTimeLocation
    ''' <summary>
    ''' One shared instance supplies the time and angle conversions for every call.
    ''' </summary>
    Private Shared calc As New EvroRio.Calculatiions

    Public Structure CurrDateTimeLatLong
        Public localDate As Date
        Public localDay As Integer
        Public localMonth As Integer
        Public localYear As Integer
        Public timeZone As Integer
        Public daylightSaving As Integer    ' 1 = yes 0 = No
        Public latitudeDegrees As Double
        Public latitudeRads As Double
        Public longitudeDegrees As Double
        Public longitudeRads As Double
        Public localHr As Integer
        Public localMin As Integer
        Public localSecs As Integer
        Public localTime As Double
    End Structure

    ''' <summary>
    ''' Only the date part of pdate and only the time of day of pTime are read, so the two may come
    ''' from separate pickers; e.g. a pTime at 21:30:15 gives localHr 21, localMin 30, localSecs 15
    ''' whatever day it carries.
    ''' </summary>
    Public Shared Function GetCurrentDateTimeLatLong(ByVal pdate As Date, ByVal pTime As Date) _
        As CurrDateTimeLatLong

        Dim aDtLoc As New CurrDateTimeLatLong

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   load values
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        aDtLoc.localDate = pdate.Date
        aDtLoc.localDay = pdate.Day
        aDtLoc.localMonth = pdate.Month
        aDtLoc.localYear = pdate.Year

        aDtLoc.localHr = pTime.Hour
        aDtLoc.localMin = pTime.Minute
        aDtLoc.localSecs = pTime.Second
        aDtLoc.localTime = calc.HmsToDecimal(aDtLoc.localHr, aDtLoc.localMin, aDtLoc.localSecs)

        aDtLoc.timeZone = globalSettings.gTZ.Hours

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   use local time number time zone info from
        '   https://msdn.microsoft.com/en-us/library/system.timezoneinfo.isdaylightsavingtime(v=vs.110).aspx
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If globalSettings.gTZInfo.IsDaylightSavingTime(pdate.Date.Add(pTime.TimeOfDay)) Then
            ' The test uses pdate's date joined to pTime's clock time, checked against the zone in
            ' globalSettings.gTZInfo; the result is kept as 1 or 0, not Boolean.
            aDtLoc.daylightSaving = 1
        Else
            aDtLoc.daylightSaving = 0
        End If

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   lat long
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        aDtLoc.latitudeDegrees = globalSettings.gLatitude
        ' Degrees and radians are both stored, so later code needs no further conversion.
        aDtLoc.latitudeRads = calc.DegreesToRads(globalSettings.gLatitude)

        aDtLoc.longitudeDegrees = globalSettings.gLongitude
        aDtLoc.longitudeRads = calc.DegreesToRads(globalSettings.gLongitude)

        Return aDtLoc

    End Function
End Class
End Namespace
