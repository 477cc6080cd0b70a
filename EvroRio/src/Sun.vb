Namespace EvroRio
''' <summary>
''' Holds the results of the last SunRiseSet call, and every property reads that state, so a later
''' call overwrites it. Before any call the numbers are 0 and the strings empty.
''' </summary>
Public Class Sun

#Region "Declares"

   'Co-ords of observation calculation based on 
   '1: NOAA Data: http://www.esrl.noaa.gov/gmd/grad/solcalc/
   '
   '2: Modified from USNO-type algorithms

   '3: Jean Meeus:
   '  'The Astronomical Algorithms  
   '  // Source: Jean Meeus Astronomical formulae for calculators. Willmann-Bell, Inc. Richmond, VA (1979),

   Public Enum RiseOrSet
      rise = 0
      sets = 1
   End Enum

   'Horizon
   Private mHorizonsunRiseHrs As Integer = 0
   Private mHorizonsunRiseMins As Integer = 0
   Private mHorizonsunRiseStr As String = ""
   Private mHorizonsunRiseDbl As Double
   Private mHorizonsunSetHrs As Integer = 0
   Private mHorizonsunSetMins As Integer = 0
   Private mHorizonsunSetStr As String = ""
   Private mHorizonsunSetDbl As Double

   'Astronomical
   Private mAstrosunRiseHrs As Integer = 0
   Private mAstrosunRiseMins As Integer = 0
   Private mAstrosunRiseStr As String = ""
   Private mAstrosunRiseDbl As Double
   Private mAstrosunSetHrs As Integer = 0
   Private mAstrosunSetMins As Integer = 0
   Private mAstrosunSetStr As String = ""
   Private mAstrosunSetDbl As Double

   'Civil
   Private mCivilsunRiseHrs As Integer = 0
   Private mCivilsunRiseMins As Integer = 0
   Private mCivilsunRiseStr As String = ""
   Private mCivilsunRiseDbl As Double
   Private mCivilsunSetHrs As Integer = 0
   Private mCivilsunSetMins As Integer = 0
   Private mCivilsunSetStr As String = ""
   Private mCivilsunSetDbl As Double

   'Nautical
   Private mNauticalsunRiseHrs As Integer = 0
   Private mNauticalsunRiseMins As Integer = 0
   Private mNauticalsunRiseStr As String = ""
   Private mNauticalsunRiseDbl As Double
   Private mNauticalsunSetHrs As Integer = 0
   Private mNauticalsunSetMins As Integer = 0
   Private mNauticalsunSetStr As String = ""
   Private mNauticalsunSetDbl As Double

   Private ReadOnly calc As New Calculatiions

   Private Const gSunZenithStandard As Double = 90.8333   '90° 50' is the angle of the centre of the Sun below the geometric horizon at which this occurs is 
   '(90° + 50' = 90.8333)
   Private Const gSunZenithCivil As Double = 96.0          'Civil - 6 degrees.
   Private Const gSunZenithNautical As Double = 102.0      'Nautical - 12 degrees
   Private Const gSunZenithAstronomical As Double = 108.0 'Astronomical - 18 degrees

#End Region

#Region "Properties"
   ''----- Horizon  -------
   ''-Sunrise-----
   Public ReadOnly Property RiseHrsHorizon() As Integer
      Get
         RiseHrsHorizon = mHorizonsunRiseHrs
      End Get
   End Property
   Public ReadOnly Property RiseMinsHorizon() As Integer
      Get
         RiseMinsHorizon = mHorizonsunRiseMins
      End Get
   End Property
   Public ReadOnly Property RiseStrHorizon() As String
      Get
         RiseStrHorizon = mHorizonsunRiseStr
      End Get
   End Property
   ''-Sunset-----
   Public ReadOnly Property SetHrsHorizon() As Integer
      Get
         SetHrsHorizon = mHorizonsunSetHrs
      End Get
   End Property
   Public ReadOnly Property SetMinsHorizon() As Integer
      Get
         SetMinsHorizon = mHorizonsunSetMins
      End Get
   End Property
   Public ReadOnly Property SetStrHorizon() As String
      Get
         SetStrHorizon = mHorizonsunSetStr
      End Get
   End Property
   Public ReadOnly Property SetDblHorizon() As Double
      Get
         SetDblHorizon = mHorizonsunSetDbl
      End Get
   End Property
   Public ReadOnly Property RiseDblHorizon() As Double
      Get
         RiseDblHorizon = mHorizonsunRiseDbl
      End Get
   End Property


   ''-------Astronomical
   ''-Sunrise-----
   Public ReadOnly Property RiseHrsAstronomical() As Integer
      Get
         RiseHrsAstronomical = mAstrosunRiseHrs
      End Get
   End Property
   Public ReadOnly Property RiseMinsAstronomical() As Integer
      Get
         RiseMinsAstronomical = mAstrosunRiseMins
      End Get
   End Property
   Public ReadOnly Property RiseStrAstronomical() As String
      Get
         RiseStrAstronomical = mAstrosunRiseStr
      End Get
   End Property
   ''-Sunset-----
   Public ReadOnly Property SetHrsAstronomical() As Integer
      Get
         SetHrsAstronomical = mAstrosunSetHrs
      End Get
   End Property
   Public ReadOnly Property SetMinsAstronomical() As Integer
      Get
         SetMinsAstronomical = mAstrosunSetMins
      End Get
   End Property
   Public ReadOnly Property SetStrAstronomical() As String
      Get
         SetStrAstronomical = mAstrosunSetStr
      End Get
   End Property
   Public ReadOnly Property SetDblAstronomical() As Double
      Get
         SetDblAstronomical = mAstrosunSetDbl
      End Get
   End Property
   Public ReadOnly Property RiseDblAstronomical() As Double
      Get
         RiseDblAstronomical = mAstrosunRiseDbl
      End Get
   End Property


   ''-------Civil
   ''-Sunrise-
   Public ReadOnly Property RiseHrsCivil() As Integer
      Get
         RiseHrsCivil = mCivilsunRiseHrs
      End Get
   End Property
   Public ReadOnly Property RiseMinsCivil() As Integer
      Get
         RiseMinsCivil = mCivilsunRiseMins
      End Get
   End Property
   Public ReadOnly Property RiseStrCivil() As String
      Get
         RiseStrCivil = mCivilsunRiseStr
      End Get
   End Property
   ''-Sunset-----
   Public ReadOnly Property SetHrsCivil() As Integer
      Get
         SetHrsCivil = mCivilsunSetHrs
      End Get
   End Property
   Public ReadOnly Property SetMinsCivil() As Integer
      Get
         SetMinsCivil = mCivilsunSetMins
      End Get
   End Property
   Public ReadOnly Property SetStrCivil() As String
      Get
         SetStrCivil = mCivilsunSetStr
      End Get
   End Property
   Public ReadOnly Property SetDblCivil() As Double
      Get
         SetDblCivil = mCivilsunSetDbl
      End Get
   End Property
   Public ReadOnly Property RiseDblCivil() As Double
      Get
         RiseDblCivil = mCivilsunRiseDbl
      End Get
   End Property


   ''-------Nautical
   ''-Sunrise-
   Public ReadOnly Property RiseHrsNautical() As Integer
      Get
         RiseHrsNautical = mNauticalsunRiseHrs
      End Get
   End Property
   Public ReadOnly Property RiseMinsNautical() As Integer
      Get
         RiseMinsNautical = mNauticalsunRiseMins
      End Get
   End Property
   Public ReadOnly Property RiseStrNautical() As String
      Get
         RiseStrNautical = mNauticalsunRiseStr
      End Get
   End Property
   ''-Sunset-----
   Public ReadOnly Property SetHrsNautical() As Integer
      Get
         SetHrsNautical = mNauticalsunSetHrs
      End Get
   End Property
   Public ReadOnly Property SetMinsNautical() As Integer
      Get
         SetMinsNautical = mNauticalsunSetMins
      End Get
   End Property
   Public ReadOnly Property SetStrNautical() As String
      Get
         SetStrNautical = mNauticalsunSetStr
      End Get
   End Property
   Public ReadOnly Property SetDblNautical() As Double
      Get
         SetDblNautical = mNauticalsunSetDbl
      End Get
   End Property
   Public ReadOnly Property RiseDblNautical() As Double
      Get
         RiseDblNautical = mNauticalsunRiseDbl
      End Get
   End Property
#End Region

#Region "Sunrise Sunset Times"

   ''' <summary>
   ''' Calculates Sunrise/sunset times at given latitude and longitude precise to 2 mins
   ''' </summary>
   ''' <param name="pDate"></param>
   ''' <param name="pDaylightSavingTime"></param>
   ''' <param name="pTZ"></param>
   ''' <param name="pLongitude"></param>
   ''' <param name="pLatitude"></param>
   ''' <remarks>Uses NOAA algorithm </remarks>
   Public Sub SunRiseSet(pDate As Date, pDaylightSavingTime As Integer, pTZ As Double, pLongitude As Double, pLatitude As Double)

      'AWB Time zone
      Dim vTimeZone As Double = pDaylightSavingTime + pTZ


      'Horizon----- 50mins
      CalcRiseAndSet(pDate, RiseOrSet.rise, pLatitude, pLongitude, gSunZenithStandard, vTimeZone, mHorizonsunRiseHrs, mHorizonsunRiseMins, mHorizonsunRiseStr, mHorizonsunRiseDbl)
      ' Each zenith is worked out for rise and set separately, so a "Never Rises" or "Never Sets"
      ' in one pair leaves the other pairs unaffected.
      CalcRiseAndSet(pDate, RiseOrSet.sets, pLatitude, pLongitude, gSunZenithStandard, vTimeZone, mHorizonsunSetHrs, mHorizonsunSetMins, mHorizonsunSetStr, mHorizonsunSetDbl)

      'Astronomical twilight-- 18 Degrees
      CalcRiseAndSet(pDate, RiseOrSet.rise, pLatitude, pLongitude, gSunZenithAstronomical, vTimeZone, mAstrosunRiseHrs, mAstrosunRiseMins, mAstrosunRiseStr, mAstrosunRiseDbl)
      CalcRiseAndSet(pDate, RiseOrSet.sets, pLatitude, pLongitude, gSunZenithAstronomical, vTimeZone, mAstrosunSetHrs, mAstrosunSetMins, mAstrosunSetStr, mAstrosunSetDbl)

      'Civil twilight 6 Degrees
      CalcRiseAndSet(pDate, RiseOrSet.rise, pLatitude, pLongitude, gSunZenithCivil, vTimeZone, mCivilsunRiseHrs, mCivilsunRiseMins, mCivilsunRiseStr, mCivilsunRiseDbl)
      CalcRiseAndSet(pDate, RiseOrSet.sets, pLatitude, pLongitude, gSunZenithCivil, vTimeZone, mCivilsunSetHrs, mCivilsunSetMins, mCivilsunSetStr, mCivilsunSetDbl)

      'Nautical twilight 12 Degrees
      CalcRiseAndSet(pDate, RiseOrSet.rise, pLatitude, pLongitude, gSunZenithNautical, vTimeZone, mNauticalsunRiseHrs, mNauticalsunRiseMins, mNauticalsunRiseStr, mNauticalsunRiseDbl)
      CalcRiseAndSet(pDate, RiseOrSet.sets, pLatitude, pLongitude, gSunZenithNautical, vTimeZone, mNauticalsunSetHrs, mNauticalsunSetMins, mNauticalsunSetStr, mNauticalsunSetDbl)

   End Sub

   ''' <summary>
   ''' Results go through ByRef straight into the fields SunRiseSet passes. pOffset is hours east of
   ''' UTC including daylight saving, e.g. TZ -5 with DST 1 gives -4. Longitude is in degrees, east
   ''' positive, because its hour value is subtracted to reach UTC.
   ''' </summary>
   Private Sub CalcRiseAndSet(pDate As Date, pSetOrRise As RiseOrSet, pLatitude As Double, plongitude As Double, pZenith As Double, pOffset As Double, ByRef pHr As Integer, ByRef pMins As Integer, ByRef pTimeStr As String, ByRef pTimeDbl As Double)
      'Note: 
      'Kepler's laws: ( Jean Meeus: The Astronomical Algorithms
      '-- Planet travels in elliptical not circular orbit around Sun at centre
      '-- A line joining a planet and the Sun sweeps equal areas in equal times. i.e: as a planet approaches the Sun in its orbit it travels faster.
      '-- The ratio of the cube of a planet's distance from the Sun to the square of its period is constant.  i.e: (mean distance)^3 / (period of revolution)^2 is the same for all planets

      ''See: http://www.esrl.noaa.gov/gmd/grad/solcalc/calcdetails.html

      'Basically, it uses a certain height below horizon as a datum. This varies with different values such as 50 mins and 6 degrees. Most useful is Astronomical Twilight, 
      'when the sun is 18 degrees below the horizon, as at times, the sun would still be too low to be of much use for AO work.

      'Start Calc of Sunrise time for arguments given
      Dim vDay As Double = CDbl(System.Math.Floor(275 * pDate.Month / 9))
      Dim vMonth As Double = CDbl(System.Math.Floor((pDate.Month + 9) / 12))
      Dim vYear As Double = CDbl(1 + System.Math.Floor((pDate.Year - 4 * System.Math.Floor(pDate.Year / 4) + 2) / 3))
      ' Day of year without a month table. For 1 Mar 2023: 91 - 1*2 + 1 - 30 = 60. In 2024 the
      ' year term is 1, which gives 61. Only divisibility by 4 is tested, so every such year
      ' counts as leap.
      Dim vN As Double = vDay - (vMonth * vYear) + pDate.Day - 30

      ' 15 degrees per hour, so -75 gives -5.
      Dim vLngHour As Double = plongitude / 15

      'Get Time
      Dim vt As Double
      ' First guess of the event as a day number: 06:00 local mean time for rise and 18:00 for
      ' set, moved to UTC by the longitude hours.
      If pSetOrRise = RiseOrSet.rise Then    'Rise 
         vt = vN + ((6 - vLngHour) / 24)
      Else  ' Sunset...  
         vt = vN + ((18 - vLngHour) / 24)
      End If

      'Calculate the Sun's mean anomaly. 
      Dim vM As Double = (0.9856 * vt) - 3.289

      ' True longitude in degrees, mean anomaly plus the equation-of-centre terms. It can exceed
      ' 360 until normalised.
      Dim vL As Double = vM + (1.916 * System.Math.Sin(calc.DegreesToRads(vM))) + (0.02 * System.Math.Sin(calc.DegreesToRads(2 * vM))) + 282.634
      'result brought within the 0-360 degree range -:
      vL = calc.Normalise0to360(vL)

      ' Atan returns only -90..90, so this value has lost its quadrant, which the steps below
      ' restore.
      Dim vRightAsc As Double = (360 / (2 * Math.PI)) * System.Math.Atan(0.91764 * System.Math.Tan(vL * ((2.0 * Math.PI) / 360)))
      'result put into the correct RA quadrant -:
      vRightAsc = calc.Normalise0to360(vRightAsc)

      Dim lQuadrant As Double = (System.Math.Floor(vL / 90)) * 90
      Dim RAQuadrant As Double = (System.Math.Floor(vRightAsc / 90)) * 90

      ' Moves RA into the same 90-degree block as the longitude. For L = 200, Atan gives about
      ' 18.5 and the blocks are 180 and 0, so RA becomes about 198.5.
      vRightAsc = vRightAsc + (lQuadrant - RAQuadrant)

      '-- RA value into hours.
      vRightAsc = vRightAsc / 15

      Dim sinDec As Double = 0.39782 * System.Math.Sin(calc.DegreesToRads(vL))
      ' Cos of Asin is never negative, which matches a declination within ±90.
      Dim cosDec As Double = System.Math.Cos(System.Math.Asin(sinDec))

      ' Cosine of the local hour angle at which the Sun's centre reaches pZenith. Outside -1..1
      ' that zenith is not reached on this day.
      Dim cosH As Double = ((System.Math.Cos(pZenith * (Math.PI / 180))) - (sinDec * (System.Math.Sin(pLatitude * (Math.PI / 180))))) / (cosDec * (System.Math.Cos(pLatitude * (Math.PI / 180))))

      'Calc hour angle cos(H) (Non-dimensional)
      If (cosH > 1) Then
         ' cosH > 1 means the Sun stays above this zenith all day, i.e. never gets as high as this
         ' altitude. pTimeDbl is not written on this path, so its property keeps an earlier call's
         ' value. Test the string before reading Hrs, Mins or Dbl, which would otherwise look like
         ' 00:00.
         pTimeStr = "Never Rises"
         pHr = 0
         pMins = 0
         Exit Sub
         'The sun never rises above the horizon on this day, at this location.
      ElseIf (cosH < -1) Then
         ' cosH < -1 means the Sun never sinks this far below the horizon, e.g. a high-latitude
         ' summer where astronomical darkness never arrives.
         pTimeStr = "Never Sets"
         pHr = 0
         pMins = 0
         Exit Sub
         'The sun never sets below the horizon on this day, at this location.
      End If

      Dim H As Double
      If pSetOrRise = RiseOrSet.rise Then    'Rise 
         ' Rise lies on the eastern side, so its hour angle is 360 minus the arccos, while set
         ' uses the arccos directly.
         H = 360 - (360 / (2 * Math.PI)) * (System.Math.Acos(cosH))
      Else  ' Sunset...  
         H = (360 / (2 * Math.PI)) * (System.Math.Acos(cosH))
      End If
      H = H / 15
      ' Local mean time of the event, turned into UTC by subtracting the longitude hours. It can
      ' fall outside 0..24 until normalised.
      Dim T As Double = H + vRightAsc - (0.06571 * vt) - 6.622 - vLngHour

      'Bring within 0 to 24 range
      T = calc.Normalise0to24(T)

      'Adjust from UTC
      Dim vUT As Double = T + pOffset

      'Local time may not be on the same day as UTC and so result may be <0 or >24
      '-  brought back into the range within the range 0- < 24
      vUT = calc.Normalise0to24(vUT)

      'Res is now within range and can now be converted into Hrs Mins
      pTimeDbl = vUT
      Dim vSecs As Double
      ' Only hours and minutes reach the text and the seconds are dropped. pTimeDbl keeps the
      ' unsplit decimal hours.
      calc.DecimalToHMS(vUT, pHr, pMins, vSecs)
      pTimeStr = Format(pHr, "00") & ":" & Format(pMins, "00")

   End Sub

#End Region
#Region "Sun RA and Dec"
   ''' <summary>
   ''' 4 digit precision
   ''' </summary>
   ''' <param name="pDay"></param>
   ''' <param name="pMonth"></param>
   ''' <param name="pYear"></param>
   ''' <param name="pHr"></param>
   ''' <param name="pMins"></param>
   ''' <param name="pTZ"></param>
   ''' <param name="pDS"></param>
   ''' <param name="pRA"></param>
   ''' <param name="pDec"></param>
   ''' <param name="pEarthSunDistanceAU"></param>
   ''' <remarks>
   ''' Must give time in local time
   ''' Algorithm: Jean Meeus, Astronomical formulae for calculators. Willmann-Bell, Inc. Richmond, VA (1979), 
   ''' </remarks>
   Public Sub SunRADec(pDay As Integer, pMonth As Integer, pYear As Integer, pHr As Integer, pMins As Integer, pTZ As Double, pDS As Integer, ByRef pRA As Double, ByRef pDec As Double, ByRef pEarthSunDistanceAU As Double)
      'Calculates RA and Dec of Sun at Time given
      'Accurate to <5 arc mins

      'make date
      Dim vDte As Date = Date.ParseExact(pDay.ToString("00", Globalization.CultureInfo.InvariantCulture) & pMonth.ToString("00", Globalization.CultureInfo.InvariantCulture) & pYear.ToString("0000", Globalization.CultureInfo.InvariantCulture) _
                                         & pHr.ToString("00", Globalization.CultureInfo.InvariantCulture) & pMins.ToString("00", Globalization.CultureInfo.InvariantCulture), "ddMMyyyyHHmm", Globalization.CultureInfo.InvariantCulture)
      ' The date string above is built and parsed in the invariant culture, so the result does not
      ' depend on the user's locale. An impossible date such as 31 April or hour 24 makes
      ' ParseExact throw FormatException before this conversion.
      Dim vUTCDte As Date = calc.LocalToUTC(vDte, pTZ, pDS)
      ' Decimal UTC hours, e.g. 14:30 gives 14.5. The day count below uses integer division and
      ' gives 0 at 2000-01-01 12:00 UTC, so it counts days from that instant rather than giving a
      ' full Julian day number.
      Dim vUTC As Double = vUTCDte.Hour + (vUTCDte.Minute / 60)

      'Julian day
      Dim vJD As Double = (367 * vUTCDte.Year) - ((7 * (vUTCDte.Year + ((vUTCDte.Month + 9) \ 12))) \ 4) + ((275 * vUTCDte.Month) \ 9) + vUTCDte.Day - 730531.5 + (vUTC / 24)

      'Mean longitude of the Sun
      Dim vL As Double = 280.461 + (0.9856474 * vJD)
      'Mean anomaly
      Dim vg As Double = 357.528 + (0.9856003 * vJD)

      'Use to put into range
      vL = calc.Normalise0to360(vL)
      ' Both angles grow by about 360 degrees a year of vJD, so they are reduced before use. The
      ' distance below runs from about 0.9833 AU at g = 0 to 1.0167 AU at g = 180.
      vg = calc.Normalise0to360(vg)

      'Ecliptic longitude
      Dim vFinL As Double = vL + (1.915 * System.Math.Sin(calc.DegreesToRads(vg))) + (0.02 * System.Math.Sin(calc.DegreesToRads(2 * vg)))

      'earth sun distance in AU
      pEarthSunDistanceAU = 1.00014 - 0.01671 * System.Math.Cos(calc.DegreesToRads(vg)) - 0.00014 * System.Math.Cos(calc.DegreesToRads(2 * vg))

      'Obliquity of the ecliptic
      Dim vOblEcl As Double = 23.439 - 0.0000004 * vJD

      'RA  reduce prec during Conversion to hrs
      pRA = 57.29577951308232 * System.Math.Atan2((System.Math.Cos(calc.DegreesToRads(vOblEcl)) * System.Math.Sin(calc.DegreesToRads(vFinL))), System.Math.Cos(calc.DegreesToRads(vFinL)))
      ' Atan2 keeps the quadrant, so no quadrant correction is needed here. Its -180..180 result
      ' only needs shifting into 0..360 before dividing by 15 for 0..24 hours.
      pRA = calc.Normalise0to360(pRA)
      'Convert to hours
      pRA = pRA / 15

      'Dec
      pDec = 57.29577951308232 * System.Math.Asin((System.Math.Sin(calc.DegreesToRads(vOblEcl)) * System.Math.Sin(calc.DegreesToRads(vFinL))))
      'can leave in Decimal format
   End Sub
#End Region
End Class
End Namespace
