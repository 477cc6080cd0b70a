' Converts altitude and azimuth back to equatorial RA and Dec for a given latitude and local
' sidereal time.
Namespace EvroRio
Public Class Coordinates
    ' Purpose	:  general code relating to chart co-ordinates and conversions for Astronomy With A Computer


	Private ReadOnly calc As New Calculatiions
	Private ReadOnly radec As New RADecToAltAzType

	Public Sub AltAzToRaDec(pAltitude As Double, pAzimuth As Double, pLatitude As Double, pLST As Double, ByRef pRA As Double, ByRef pDec As Double)
		Dim Altitude, Azimuth, Latitude, HA As Double
		Altitude = pAltitude * 0.017453292519943295
		Azimuth = pAzimuth * 0.017453292519943295
		Latitude = pLatitude * 0.017453292519943295

		pDec = Math.Asin(Math.Sin(Altitude) * Math.Sin(Latitude) + Math.Cos(Altitude) * Math.Cos(Latitude) * Math.Cos(Azimuth))
		pDec *= 57.29577951308232

		HA = Math.Atan2(-Math.Sin(Azimuth) * Math.Cos(Altitude) / Math.Cos(pDec * 0.017453292519943295), (Math.Sin(Altitude) - Math.Sin(pDec * 0.017453292519943295) * Math.Sin(Latitude)) / (Math.Cos(pDec * 0.017453292519943295) * Math.Cos(Latitude))) * 57.29577951308232
		' convert to hours
		HA /= 15
		' Mod binds before the subtraction, so HA (within -12 to 12 hours) is taken from LST; the
		' result is then wrapped into 0 to 24, e.g. LST 2 and HA 5 give -3, then 21.
		pRA = pLST - HA Mod 360
		If pRA >= 24 Then pRA -= 24
		If pRA < 0 Then pRA = 24 - Math.Abs(pRA)

	End Sub

End Class
End Namespace
