/*
 * Computes Moon data for a calendar date and place: a list of alternating new/full event dates for
 * a year, the Moon's age and rough ecliptic position, its illuminated percentage and distance, and
 * rise and set times with azimuths from an hourly scan of one day. CalcMoonData is the main entry.
 * It runs MoonRiseSet, MoonInfo and CalcMoonParams independently and packs their outputs into
 * MoonData. CalcMoonParams in turn calls SunCalc, which uses Anomaly, and Nutat. MoonNewFullDates
 * stands apart and appends into arrays owned by the caller. Apart from the two helper objects, no
 * values are kept between calls, so the public methods can be called in any order.
 */
using System;
using System.Globalization;
using EvroRio;
namespace ValroMex
{
	public class Moon
	{
		/// <summary>
		/// Helper for degree-to-radian conversion and for decimal-hour to hour/minute/second
		/// conversion, used by the rise/set times and by the series in CalcMoonParams and SunCalc.
		/// </summary>
		readonly Calculatiions calc = new();
		/// <summary>
		/// Helper that supplies Julian day numbers (JulianIAUDate), turns day numbers back into
		/// calendar parts for MoonNewFullDates, and converts UT event times to local time with the
		/// zone and daylight-saving inputs.
		/// </summary>
		readonly EvroRio.Calendar cal = new();

		/// <summary>
		/// Tags stored in MoonRiseSetEvents.eventType for each detected crossing; MoonRiseSet also
		/// compares slot 0 with MOONRISE to set pMoonRiseFirst.
		/// </summary>
		public const string MOONRISE = "RISE";
		public const string MOONSET = "SET";

		/// <summary>
		/// Result of CalcMoonData: phasePcnt and distanceKm come from CalcMoonParams, ageDays and
		/// the two ecliptic values from MoonInfo, and riseSetEvents from MoonRiseSet.
		/// </summary>
		public struct MoonData
		{
			/// <summary>
			/// Built as Int(fraction * 100) + 0.5, so it runs from 0.5 (dark) to 100.5 (fully lit),
			/// never an exact whole number.
			/// </summary>
			public double phasePcnt;
			/// <summary>
			/// Cycle fraction in [0,1) times 29.53, so 0 up to just under 29.53.
			/// </summary>
			public double ageDays;
			public double distanceKm;
			/// <summary>
			/// 5.1 times a sine, so always between -5.1 and 5.1 degrees.
			/// </summary>
			public double eclipLat;
			/// <summary>
			/// 360 times a fraction plus correction terms whose sizes add up to 8.3, so the value
			/// can fall slightly below 0 or above 360; it is not wrapped.
			/// </summary>
			public double eclipLong;
			public MoonRiseSetEvents riseSetEvents;
		}//_moonData

		/// <summary>
		/// Outcome of the 24-hour scan. If neither kind of crossing is found, the sign of the last
		/// altitude chooses down or up all day. If only sets are found the result is noMoonRise,
		/// and if only rises are found it is noMoonSet.
		/// </summary>
		public enum MoonEventCalcResult
		{
			riseAndSetOnDate,
			noMoonRise,
			noMoonSet,
			downAllDay,
			upAllDay
		}//_MoonEventCalcResult

		/// <summary>
		/// Parallel arrays indexed by event number in the order the events were found. A rise slot
		/// fills only the rise fields and leaves the set fields at "" or 0, and a set slot does the
		/// reverse. When events exist, each array is one longer than nbrOfEvents. Otherwise the
		/// arrays stay at 11.
		/// </summary>
		public struct MoonRiseSetEvents
		{
			public int nbrOfEvents;
			public string[] eventType;
			public string[] pRiseTimeUT;
			public string[] pSetTimeUT;
			public string[] pRiseTimeLocal;
			public string[] pSetTimeLocal;
			public double[] pRiseTimeLocalDbl;
			public double[] pSetTimeLocalDbl;
			public double[] pRiseAz;
			public double[] pSetAz;
			public MoonEventCalcResult pMoonCalcResult;
			/// <summary>
			/// True only when slot 0 holds a rise; the message builder uses it to decide which of
			/// slots 0 and 1 holds the rise.
			/// </summary>
			public bool pMoonRiseFirst;
			public string pMoonRiseSetMsg;
			public string pMoonRiseSetAzMsg;
		}//_moonRiseSetEvents

		/// <summary>
		/// Walks 32 half-cycle steps from a starting count k derived from the year, correcting each
		/// step's day number with sine terms. It appends each step that lands in pYr to
		/// pNewOrFullDate and pNewOrFullEvent at index pTotalEvents and increments pTotalEvents.
		/// The caller chooses the starting index and must size both arrays for up to 32 more
		/// entries.
		/// </summary>
		public void MoonNewFullDates(int pYr, ref DateTime[] pNewOrFullDate, ref int[] pNewOrFullEvent, ref int pTotalEvents)
		{

			int newOrFull = 0;
			short yr;
			double degToRad;
			double m1;
			double b1;
			double b2;
			double k;
			var bk = default(double);
			double m2;
			double m3;
			double m = 0;
			double m5;
			double m6;
			double m4;
			double m7;
			string jdt;

			double centuriesSinceJan1900;
			double jc1;
			double jc2;
			double jc3;
			double l1;
			double m0;

			double iAng;
			double jAng;

			int jy;
			int jm = 0;

			// atan(1) is pi/4, so dividing by 45 gives pi/180, the degrees-to-radians factor.
			degToRad = Math.Atan(1d) / 45d;

			yr = (short)pYr;

			// Whole step count from 1900 to the year, floored. Example: 2024 gives 124 * 12.3685 =
			// 1533.694, so k = 1533.
			k = Microsoft.VisualBasic.Conversion.Int((yr - 1900) * 12.3685);

			// Centuries measured from mid-1899, e.g. (2024 - 1899.5) / 100 = 1.245; jc1, jc2 and
			// jc3 are its first three powers, used in the small polynomial terms below.
			centuriesSinceJan1900 = (yr - 1899.5) / 100d;
			jc1 = centuriesSinceJan1900;
			jc2 = jc1 * jc1;
			jc3 = jc1 * jc1 * jc1;
			jy = yr;
			// Base whole-day number for step k (2024: 2415020 + 29 * 1533 = 2459477); m0 holds the
			// remaining fractional and slow-drift part that is added to it later.
			l1 = (2415020 + (29 * k));
			m0 = 0.0001178 * jc2 - (0.000000155 * jc3);
			m0 = m0 + 0.75933 + 0.53058868 * k;
			m0 = m0 - 0.000837 * jc1 - 0.000335 * jc2;

			// Each of m1, m2 and m3 keeps only the fractional part of k times a rate, scales it to
			// degrees, adds a fixed offset, then adds century terms. These are the angles that
			// drive the sine corrections.
			m1 = k * 0.08084821133;
			m1 = (360d * (m1 - Microsoft.VisualBasic.Conversion.Int(m1))) + 359.2242;
			m1 = m1 - 0.0000333 * jc2 - 0.00000347 * jc3;

			m2 = k * 0.07171366128;
			m2 = (360 * (m2 - Microsoft.VisualBasic.Conversion.Int(m2))) + 306.0253;
			m2 = m2 + 0.0107306 * jc2 + 0.00001236 * jc3;

			m3 = k * 0.08519585128;
			m3 = (360 * (m3 - Microsoft.VisualBasic.Conversion.Int(m3))) + 21.2964;
			m3 = m3 - 0.0016528 * jc2 - 0.00000239 * jc3;

			// 32 steps, each half of k's unit. k is now reused as j/2; its year-based value has
			// already been folded into l1, m0 and m1 to m3.
			for (int j = 0; j <= 31; j++)
			{
				jdt = "";
				// Whole days advance 14 per step and b1 adds 0.765294 per step; together they move
				// the day number by a half step each time.
				b2 = (int)Math.Round(l1 + (14 * j));
				b1 = m0 + (0.765294 * j);
				k = j / 2d;
				m4 = m1 + (k * 29.10535608);
				iAng = m4 * degToRad;
				m5 = m2 + (k * 385.81691806);
				jAng = m5 * degToRad;
				m6 = m3 + (k * 390.67050646);
				bk = m6 * degToRad;

				// Periodic corrections in days. They use jAng twice and bk twice, plus sums and
				// differences with iAng.
				b1 = b1 - (0.4068 * Math.Sin(jAng));
				b1 = b1 + ((0.1734 - 0.000393 * jc1) * Math.Sin(iAng));
				b1 = b1 + (0.0161 * Math.Sin(2 * jAng));
				b1 = b1 + (0.0104 * Math.Sin(2 * bk));
				b1 = b1 - (0.0074 * Math.Sin(iAng - jAng));
				b1 = b1 - (0.0051 * Math.Sin(iAng + jAng));
				b1 = b1 + (0.0021 * Math.Sin(2d * iAng));
				b1 = b1 + (0.001 * Math.Sin(2 * bk - jAng));

				// Whole-day part of b1 is moved into i and only the fraction is kept in b1, so i +
				// b1 is the full corrected day number.
				int i = (int)Math.Round(b2 + Microsoft.VisualBasic.Conversion.Int(b1));
				b1 = b1 - Microsoft.VisualBasic.Conversion.Int(b1);

				// Removes the same 2415020 base added in l1. By the date string built below, jm
				// receives the year, jy the month and m the day, possibly with a fraction.
				cal.JulianToCalendarDate((i + b1) - 2415020, ref jm, ref jy, ref m);
				// Whole day of month only; the time of day is dropped.
				m7 = (int)Math.Round(Math.Truncate(m));
				// Steps landing in other years are skipped, so the number stored per call varies
				// with the year.
				if (jm == pYr)
				{
					// Builds dd/MM/yyyy from day m7, month jy and year jm. ParseExact throws
					// FormatException if these do not form a valid date.
					jdt = m7.ToString("00", CultureInfo.InvariantCulture) + "/" + jy.ToString("00", CultureInfo.InvariantCulture) + "/" + jm.ToString("0000", CultureInfo.InvariantCulture);
					pNewOrFullDate[pTotalEvents] = DateTime.ParseExact(jdt, "dd/MM/yyyy", CultureInfo.InvariantCulture);
					pNewOrFullEvent[pTotalEvents] = newOrFull;
					pTotalEvents++;
				}
				// The event code alternates with each half step: 0 on even j and 1 on odd j.
				if (newOrFull == 0)
				{
					newOrFull = 1;
				}
				else
				{
					newOrFull = 0;
				}
			}
		}//_MoonNewFullDates

		/// <summary>
		/// The three calls share only the date. The geographic inputs, pTZ and pDS affect only the
		/// rise/set scan, and pUT affects only CalcMoonParams, including its Sun position.
		/// </summary>
		public MoonData CalcMoonData(int pDy, int pMn, int Pyr, double pTZ, int pDS, double pLatitude, double pLongitude, double pUT)
		{
			MoonData pMD;
			double pPhase = default;
			double pAge = default;
			double pDistance = default;
			double pEclipLat = default;
			double pEclipLong = default;

			MoonRiseSetEvents pMoonRS = MoonRiseSet(pDy, pMn, Pyr, pTZ, pDS, pLatitude, pLongitude);
			MoonInfo(pDy, pMn, Pyr, ref pAge, ref pEclipLat, ref pEclipLong);
			double pMS = default;
			double pMAnom = default;
			double pMM = default;
			double pBM = default;
			double pMMM = default;
			// The anomaly, parallax, latitude and longitude returned through pMS to pMMM are not
			// placed in MoonData; only distance and phase are kept.
			CalcMoonParams(pDy, pMn, Pyr, pUT, ref pMS, ref pMAnom, ref pMM, ref pBM, ref pMMM, ref pDistance, ref pPhase);
			pMD.phasePcnt = pPhase;
			pMD.ageDays = pAge;
			pMD.distanceKm = pDistance;
			pMD.eclipLat = pEclipLat;
			pMD.eclipLong = pEclipLong;
			pMD.riseSetEvents = pMoonRS;
			return pMD;
		}//_

		/// <summary>
		/// Builds a whole day number from the date, then takes fractional positions in four cycles
		/// of different lengths measured from fixed day numbers. Example for 6 Jan 2000: y = 1999,
		/// c = 10, zCent = 2451192, x1 = 306 and a11 = 13, so a61 = 2451563 - 13 = 2451550.
		/// </summary>
		private void MoonInfo(int pDy, int pMn, int Pyr, ref double pAge, ref double pEclipLat, ref double pEclipLong)
		{
			double pTwoPi = Math.PI * 2d;
			// January and February count in the previous year: (12-1)/10 and (12-2)/10 both
			// truncate to 1, and March onward gives 0. c numbers months from March = 0, so January
			// is 10 and February 11.
			double y = Pyr - Microsoft.VisualBasic.Conversion.Fix((12 - pMn) / 10d);
			double c = (pMn + 9);
			if (c >= 12)
				c -= 12;
			double zCent = Microsoft.VisualBasic.Conversion.Fix(365.25 * (y + 4712));
			double x1 = Microsoft.VisualBasic.Conversion.Fix(30.6 * c + 0.5);
			double a11 = Microsoft.VisualBasic.Conversion.Fix((Microsoft.VisualBasic.Conversion.Int(y / 100 + 49)) * 0.75) - 38;
			double a61 = zCent + x1 + pDy + 59;
			// The century correction a11 is applied only to day numbers above this threshold;
			// earlier dates keep the uncorrected count.
			if (a61 > 2299160)
				a61 -= a11;
			// Cycles since the reference day. Fix truncates toward zero, so a negative remainder
			// is raised by 1 into [0,1). Example: a61 = 2451550 gives -0.1 / 29.530588853 =
			// -0.0034, which becomes 0.9966, an age of about 29.43 days.
			double xJ = (a61 - 2451550.1) / 29.530588853;
			xJ = xJ - Microsoft.VisualBasic.Conversion.Fix(xJ);
			if (xJ < 0)
				xJ += 1;
			double vMoon = xJ;
			double moonAge = vMoon * 29.53;
			// The age is taken before this scaling; from here vMoon is an angle in radians for the
			// longitude terms.
			vMoon *= pTwoPi;
			xJ = (a61 - 2451562.2) / 27.55454988;
			xJ = xJ - Microsoft.VisualBasic.Conversion.Fix(xJ);
			if (xJ < 0)
				xJ += 1;
			double vMoonB = xJ;
			vMoonB *= pTwoPi;
			xJ = (a61 - 2451565.2) / 27.212220817;
			xJ = xJ - Microsoft.VisualBasic.Conversion.Fix(xJ);
			if (xJ < 0)
				xJ += 1;
			double vMoonC = xJ;
			vMoonC *= pTwoPi;
			double vMoonLat = 5.1 * Math.Sin(vMoonC);
			xJ = (a61 - 2451555.8) / 27.321582241;
			xJ = xJ - Microsoft.VisualBasic.Conversion.Fix(xJ);
			if (xJ < 0)
				xJ += 1;
			double vMoonD = xJ;
			// Longitude in degrees is a full-turn fraction plus three sine corrections that use
			// the other cycle angles.
			double vMoonLong = 360 * vMoonD + 6.3 * Math.Sin(vMoonB) + 1.3 * Math.Sin(2 * vMoon - vMoonB) + 0.7 * Math.Sin(2 * vMoon);

			pAge = moonAge;
			pEclipLat = vMoonLat;
			pEclipLong = vMoonLong;
		}//_

		/// <summary>
		/// Finds rise and set crossings on one day. It takes three Moon positions half a day apart,
		/// interpolates them hourly, and looks for a sign change in altitude relative to a
		/// threshold in each hour. The crossing minute comes from a quadratic fit, and the result
		/// is converted to local time. The flags gathered during the scan choose the result code
		/// and the two summary messages.
		/// </summary>
		private MoonRiseSetEvents MoonRiseSet(int pDy, int pMn, int Pyr, double pTZ, int pDS,
											  double pLatitude, double pLongitude)
		{
			MoonRiseSetEvents pMoonRS = default;
			// Room for 10 events is set aside up front. The count is overwritten with the real
			// number found and the arrays are trimmed after the scan.
			pMoonRS.nbrOfEvents = 10;
			pMoonRS.eventType = new string[pMoonRS.nbrOfEvents + 1];
			pMoonRS.pRiseTimeUT = new string[pMoonRS.nbrOfEvents + 1];
			pMoonRS.pSetTimeUT = new string[pMoonRS.nbrOfEvents + 1];
			pMoonRS.pRiseTimeLocal = new string[pMoonRS.nbrOfEvents + 1];
			pMoonRS.pSetTimeLocal = new string[pMoonRS.nbrOfEvents + 1];
			pMoonRS.pRiseTimeLocalDbl = new double[pMoonRS.nbrOfEvents + 1];
			pMoonRS.pSetTimeLocalDbl = new double[pMoonRS.nbrOfEvents + 1];
			pMoonRS.pRiseAz = new double[pMoonRS.nbrOfEvents + 1];
			pMoonRS.pSetAz = new double[pMoonRS.nbrOfEvents + 1];
			pMoonRS.pMoonRiseFirst = false;
			for (int i = 0; i <= pMoonRS.nbrOfEvents - 1; i++)
			{
				pMoonRS.eventType[i] = "";
				pMoonRS.pRiseTimeUT[i] = "";
				pMoonRS.pSetTimeUT[i] = "";
				pMoonRS.pRiseTimeLocal[i] = "";
				pMoonRS.pSetTimeLocal[i] = "";
				pMoonRS.pRiseTimeLocalDbl[i] = 0;
				pMoonRS.pSetTimeLocalDbl[i] = 0;
				pMoonRS.pRiseAz[i] = 0;
				pMoonRS.pSetAz[i] = 0;
			}

			// Three samples (rows 1 to 3) by three values (columns 1 to 3). Both indices start at
			// 1, as the loops use them.
			var vm = new double[3 + 1, 3 + 1];
			double a = default, cd = default, ch = default, cl = default, u2Theta = default, localSidereal = default;

			var newHour = default(short);
			var newMinute = default(short);
			var time = default(double);
			var cosHc = default(double);
			int localHour = 0, localMin = 0;
			double localSec = 0;

			int eventNbr;

			double pi = 3.141592653589793;
			double pi2 = 2d * pi;
			// The value is pi/180, so it turns degrees into radians. sidDegToHour is one hour of
			// sidereal rotation: 15 degrees in radians times 1.0027379.
			double radToDeg = pi / 180d;
			double sidDegToHour = (15 * radToDeg) * 1.0027379;
			pMoonRS.pMoonCalcResult = MoonEventCalcResult.riseAndSetOnDate;
			double pReqLat = pLatitude;
			double lambda2 = (pLongitude / 360d);
			double gmt = 0;
			double phi = (gmt / 24d);

			var year = (double)Pyr;
			var month = (double)pMn;
			var day = (double)pDy;

			//// 'Assume no glitches
			double M = 1;
			// Before 1582 M = 0, which drops the century term a and the 2 * M offset from the day
			// count.
			if (year < 1582)
			{
				M = 0;
			}
			double A = Microsoft.VisualBasic.Conversion.Int(day);
			double decimalPart = day - A - 0.5;
			double B = -Microsoft.VisualBasic.Conversion.Int(7 * (Microsoft.VisualBasic.Conversion.Int((month + 9) / 12) + year) / 4);
			if (M != 0)
			{
				double sgn = Math.Sign(month - 9); // SIGN(M-9);
				double m1 = Math.Abs(month - 9);
				a = Microsoft.VisualBasic.Conversion.Int(year + (sgn * Microsoft.VisualBasic.Conversion.Int(m1 / 7)));
				a = -Microsoft.VisualBasic.Conversion.Int((Microsoft.VisualBasic.Conversion.Int(a / 100) + 1) * 3d / 4);
			}
			B += (Microsoft.VisualBasic.Conversion.Int(275d * month / 9)) + A + (M * a);
			B = B + 1721027 + 2 * M + 367 * year;
			if (decimalPart < 0)
			{
				decimalPart++;
				B--;
			}
			// Days from the 2451545 epoch, and cd is the same in centuries of 36525 days.
			u2Theta = (B - 2451545.0) + decimalPart;
			cd = u2Theta / 36525;
			ch = 24110.5;

			// Sidereal time in seconds. It is divided by a day's seconds, reduced to its
			// fractional part and turned into an angle in radians.
			cl = ch + 8640184.813 * cd + 86636.6 * phi + 86400 * lambda2;
			// ' Computing local sidereal time

			cl /= 86400;
			cl = cl - Microsoft.VisualBasic.Conversion.Int(cl);
			localSidereal = cl * 360 * radToDeg;
			u2Theta = u2Theta + phi;

			// Samples at u2Theta, u2Theta + 0.5 and u2Theta + 1.0 days. These are the points at 0,
			// 0.5 and 1 that Interp needs.
			for (int j = 1; j <= 3; j++) // ' Calculating moon's position
			{

				double m2 = 0.606434 + 0.0366011012900000 * u2Theta;
				double m3 = 0.374897 + 0.0362916470900000 * u2Theta;
				double m4 = 0.259091 + 0.0367481952000000 * u2Theta;
				double m5 = 0.827362 + 0.0338631919800000 * u2Theta;
				double m6 = 0.347343 - 0.0001470939100000 * u2Theta;
				double m7 = 0.993126 + 0.0027377785000000 * u2Theta;

				// Keeps only the fraction of each cycle, then scales it to radians.
				m2 = m2 - (Microsoft.VisualBasic.Conversion.Int(m2));
				m3 = m3 - (Microsoft.VisualBasic.Conversion.Int(m3));
				m4 = m4 - (Microsoft.VisualBasic.Conversion.Int(m4));
				m5 = m5 - (Microsoft.VisualBasic.Conversion.Int(m5));
				m6 = m6 - (Microsoft.VisualBasic.Conversion.Int(m6));
				m7 = m7 - (Microsoft.VisualBasic.Conversion.Int(m7));
				m2 = m2 * pi2;
				m3 = m3 * pi2;
				m4 = m4 * pi2;
				m5 = m5 * pi2;
				m6 = m6 * pi2;
				m7 = m7 * pi2;
				double m8 = 0.39558 * Math.Sin(m4 + m6);
				m8 = m8 + 0.0820000 * Math.Sin(m4);
				m8 = m8 + 0.03257 * Math.Sin(m3 - m4 - m6);
				m8 = m8 + 0.01092 * Math.Sin(m3 + m4 + m6);
				m8 = m8 + 0.00666 * Math.Sin(m3 - m4);
				m8 = m8 - 0.00644 * Math.Sin(m3 + m4 - 2 * m5 + m6);
				m8 = m8 - 0.00331 * Math.Sin(m4 - 2 * m5 + m6);
				m8 = m8 - 0.00304 * Math.Sin(m4 - 2 * m5);
				m8 = m8 - 0.00240 * Math.Sin(m3 - m4 - 2 * m5 - m6);
				m8 = m8 + 0.00226 * Math.Sin(m3 + m4);
				m8 = m8 - 0.00108 * Math.Sin(m3 + m4 - 2 * m5);
				m8 = m8 - 0.00079 * Math.Sin(m4 - m6);
				m8 = m8 + 0.00078 * Math.Sin(m4 + 2 * m5 + m6);

				double xJ = 1 - 0.10828 * Math.Cos(m3);
				xJ = xJ - 0.01880 * Math.Cos(m3 - 2 * m5);
				xJ = xJ - 0.01479 * Math.Cos(2 * m5);
				xJ = xJ + 0.00181 * Math.Cos(2 * m3 - 2 * m5);
				xJ = xJ - 0.00147 * Math.Cos(2 * m3);
				xJ = xJ - 0.00105 * Math.Cos(2 * m5 - m7);
				xJ = xJ - 0.00075 * Math.Cos(m3 - 2 * m5 + m7);

				double r = (0.10478 * Math.Sin(m3)
							- 0.04105 * Math.Sin(2 * m4 + 2 * m6)
							- 0.02130 * Math.Sin(m3 - 2 * m5)
							- 0.01779 * Math.Sin(2 * m4 + m6)
							+ 0.01774 * Math.Sin(m6)
							+ 0.00987 * Math.Sin(2 * m5)
							- 0.00338 * Math.Sin(m3 - 2 * m4 - 2 * m6)
							- 0.00309 * Math.Sin(m7)
							- 0.00190 * Math.Sin(2 * m4)
							- 0.00144 * Math.Sin(m3 + m6)
							- 0.00144 * Math.Sin(m3 - 2 * m4 - m6)
							- 0.00113 * Math.Sin(m3 + 2 * m4 + 2 * m6)
							- 0.00094 * Math.Sin(m3 - 2 * m5 + m7)
							- 0.00092 * Math.Sin(2 * m3 - 2 * m5)) / (Math.Sqrt(xJ - (m8 * m8)));
				// atan(r / sqrt(1 - r*r)) equals asin(r) for |r| < 1. Column 1 is later read as
				// prevRa/r1 and column 2 as the declination.
				double b3 = m2 + Math.Atan(r / Math.Sqrt(1 - r * r));

				r = m8 / Math.Sqrt(xJ);
				double b5 = Math.Atan(r / Math.Sqrt(1 - r * r));

				double b6 = 60.40974 * Math.Sqrt(xJ);

				vm[j, 1] = b3;
				vm[j, 2] = b5;
				vm[j, 3] = b6;
				u2Theta = u2Theta + 0.5;
			}

			// Makes the three column-1 angles increase so the interpolation does not jump across
			// the 0/2pi seam. Example: samples 6.2, 0.1 and 0.3 become 6.2, 6.383 and 6.583.
			if ((vm[2, 1]) <= (vm[1, 1]))
			{ // ' Check our cos and sin curve rises/falls
				vm[2, 1] = vm[2, 1] + pi2;
			}

			if ((vm[3, 1]) <= vm[2, 1])
			{
				vm[3, 1] = vm[3, 1] + pi2;
			}

			// The altitude expressions below subtract z3 = cos(k1), so they are zero at this
			// threshold rather than at the geometric horizon. The threshold depends on the middle
			// sample's column 3.
			double k1 = radToDeg * (90.567 - (41.685 / vm[2, 3])); //  +parallax in altitude for refraction
			double z1 = Math.Sin(pReqLat * radToDeg);
			var z2 = Math.Cos(pReqLat * radToDeg);
			double z3 = Math.Cos(k1);
			double prevAlt = 0;
			double curAlt = 0;

			bool riseEvent = false;
			bool setEvent = false;

			// The scan starts from the first sample, at the start of the day.
			double prevRa = vm[1, 1];
			double prevDec = vm[1, 2];
			eventNbr = 0;

			// 24 one-hour intervals; each compares the altitude at the start of the hour with the
			// altitude at its end.
			for (int j = 0; j <= 23; j++) // ' Testing each hour
			{
				// The end of hour j as a fraction of the day, which is a valid Interp position
				// between the 0 and 1 samples.
				double h = ((j + 1) / 24d); // 'Increment hour in fractional format
				double ph1 = vm[1, 1];
				double ph2 = vm[2, 1];
				double ph3 = vm[3, 1];

				var r1 = Interp(ph1, ph2, ph3, h);
				ph1 = vm[1, 2];
				ph2 = vm[2, 2];
				ph3 = vm[3, 2];
				double dec = Interp(ph1, ph2, ph3, h);
				// Sidereal angle at the start of hour j; r2 is the same at the end of the hour.
				time = localSidereal + (j * sidDegToHour); // local sideral time
				double r2 = time + sidDegToHour;

				// After the 2pi unwrapping, a value that still falls below the previous hour's is
				// raised by 2pi so the hour angles stay continuous.
				if (r1 < prevRa)      // check most east/west of the 2
				{
					r1 += 2 * pi; // if the moon rises at midnight - need to adjust readings for interpolation etc (ra must be lowest)
				}

				// Hour angles at the start (h1) and end (h2) of the hour; h becomes their midpoint
				// for the midpoint altitude.
				double h1 = time - prevRa;
				double h2 = r2 - r1;

				h = (h2 + h1) / 2;
				phi = (dec + prevDec) / 2;     // 'dec at midpoint

				if (j <= 0)
					prevAlt = z1 * Math.Sin(prevDec) + (z2 * Math.Cos(prevDec) * Math.Cos(h1)) - z3;

				curAlt = z1 * Math.Sin(dec) + z2 * Math.Cos(dec) * Math.Cos(h2) - z3;

				if (Math.Sign(prevAlt) != Math.Sign(curAlt))       // moon either rises or sets during next 1 hr interval
				{
					double p = (z1 * Math.Sin(phi)) + (z2 * Math.Cos(phi) * Math.Cos(h)) - z3;  // 'altitude at midpoint

					// Fits f(n) = a1*n^2 + b*n + prevAlt through the altitudes at n = 0, 0.5 and
					// 1. Checking: f(1) = a1 + b + prevAlt = curAlt and f(0.5) = p. A negative
					// discriminant stores no event for this hour.
					double a1 = 2 * curAlt - 4 * p + 2 * prevAlt;    // quadratic fit
					double b = 4 * p - 3 * prevAlt - curAlt;
					double c = (b * b) - 4 * a1 * prevAlt;
					if (c >= 0) // discriminant
					{
						c = Math.Sqrt(c);
						// n is the crossing as a fraction of the hour. If this root lies outside
						// [0,1], the other root is used without a further range check.
						double n = (-b + c) / (2 * a1);

						if ((n > 1) | (n < 0)) // ' Not exact value decimal number 
							n = (-b - c) / (2 * a1); // ' try other root

						// 1/120 hour is 30 seconds, so truncating to minutes rounds to the nearest
						// minute. Example: j = 5 and n = 0.4975 give 5.5058, which is 05:30
						// instead of 05:29.
						double hour = j + n + 1 / 120d; // ' /120 is a clever way of rounding
						newHour = (short)Math.Round(Microsoft.VisualBasic.Conversion.Int(hour));
						newMinute = (short)Math.Round(Microsoft.VisualBasic.Conversion.Int((hour - newHour) * 60));  // divide hour left overs into minutes
																													 // ' Calculated time is in UT which means the time of first meridian
						double uniTime;
						// Strict comparisons: if an end value is exactly 0, Sign differs but
						// neither branch matches, so nothing is stored for that hour.
						if (prevAlt < 0 & curAlt > 0)                 // Rise - gone from below the horizon  to above the horizon
						{
							pMoonRS.eventType[eventNbr] = MOONRISE;
							pMoonRS.pRiseTimeUT[eventNbr] = Microsoft.VisualBasic.Strings.Format(newHour, "00") + ":" + Microsoft.VisualBasic.Strings.Format(newMinute, "00");
							// The UT minute is converted to decimal hours, shifted by
							// cal.UtToLocal using pTZ and pDS, and split back into hours and
							// minutes for the local string. The decimal local time is kept as
							// well.
							uniTime = calc.HmsToDecimal(newHour, newMinute, 0);
							double localHour2 = cal.UtToLocal(uniTime, pTZ, pDS);
							calc.DecimalToHMS(localHour2, ref localHour, ref localMin, ref localSec);
							pMoonRS.pRiseTimeLocalDbl[eventNbr] = localHour2;
							pMoonRS.pRiseTimeLocal[eventNbr] = Microsoft.VisualBasic.Strings.Format(localHour, "00") + ":" + Microsoft.VisualBasic.Strings.Format(localMin, "00");
							eventNbr++;

							riseEvent = true;
						}

						if (prevAlt > 0 & curAlt < 0)                 // Set - gone from above the horizon to below the horizon
						{
							pMoonRS.eventType[eventNbr] = MOONSET;
							setEvent = true;
							pMoonRS.pSetTimeUT[eventNbr] = Microsoft.VisualBasic.Strings.Format(newHour, "00") + ":" + Microsoft.VisualBasic.Strings.Format(newMinute, "00");
							uniTime = calc.HmsToDecimal(newHour, newMinute, 0);
							double localTime2 = cal.UtToLocal(uniTime, pTZ, pDS);
							calc.DecimalToHMS(localTime2, ref localHour, ref localMin, ref localSec);
							pMoonRS.pSetTimeLocalDbl[eventNbr] = localTime2;
							pMoonRS.pSetTimeLocal[eventNbr] = Microsoft.VisualBasic.Strings.Format(localHour, "00") + ":" + Microsoft.VisualBasic.Strings.Format(localMin, "00");
							eventNbr++;

						}
						var z11 = h1 + n * (h2 - h1);
						double y2 = -Math.Cos(phi) * Math.Sin(z11);
						var x2 = z2 * Math.Sin(phi) - z1 * Math.Cos(phi) * Math.Cos(z11);
						cosHc = Math.Atan(y2 / x2) / radToDeg;
						if (x2 < 0)
						{ // ' arctan of (y2/x2)   cos(hc) is always -90 <= angle_inDeg <= +90
							cosHc = cosHc + 180;
						}

						if (cosHc < 0)
						{
							cosHc += 360;  // ' adjust azimuth into range 0 - 360
						}

						if (cosHc > 360)
						{
							cosHc -= 360;   // ' adjust azimuth into range 0 - 360
						}

						if (prevAlt < 0 & curAlt > 0)  // ' if rising
						{
							// eventNbr was already incremented when the event was stored, so the
							// slot just filled is eventNbr - 1.
							pMoonRS.pRiseAz[eventNbr - 1] = Math.Round(cosHc, 1);

						}

						if (prevAlt > 0 & curAlt < 0)  // ' if setting
						{
							pMoonRS.pSetAz[eventNbr - 1] = Math.Round(cosHc, 1);
						}
						// ' Azimuth of rising/setting moon
					}
				}

				// End-of-hour values become the start values for the next hour.
				prevRa = r1;
				prevDec = dec;
				prevAlt = curAlt;
			}


			pMoonRS.pMoonCalcResult = MoonEventCalcResult.riseAndSetOnDate;
			// The result starts as riseAndSetOnDate and stays there when both flags are set. With
			// no events, the altitude at the end of hour 23 decides; if it is exactly 0, the
			// result stays riseAndSetOnDate.
			if (!riseEvent & !setEvent)
			{ // ' if no rise or set - moon is either always up or always down
				if (curAlt < 0)
				{
					pMoonRS.pMoonCalcResult = MoonEventCalcResult.downAllDay;
					eventNbr = 0;
				}

				if (curAlt > 0)
				{
					pMoonRS.pMoonCalcResult = MoonEventCalcResult.upAllDay;
					eventNbr = 0;
				}
			}
			else
			{
				// ' flag a missing rise or a missing set
				if (!riseEvent)
				{
					// Only one of these can apply, because at least one flag is true in this
					// branch.
					pMoonRS.pMoonCalcResult = MoonEventCalcResult.noMoonRise;
				}

				if (!setEvent)
				{
					pMoonRS.pMoonCalcResult = MoonEventCalcResult.noMoonSet;
				}
			}

			// Trimmed to count + 1 only when events exist. With no events, the arrays keep 11
			// slots and pMoonRiseFirst stays false.
			pMoonRS.nbrOfEvents = eventNbr;
			if (eventNbr > 0) // ' redim array
			{
				Array.Resize(ref pMoonRS.eventType, pMoonRS.nbrOfEvents + 1);
				Array.Resize(ref pMoonRS.pRiseTimeUT, pMoonRS.nbrOfEvents + 1);
				Array.Resize(ref pMoonRS.pSetTimeUT, pMoonRS.nbrOfEvents + 1);
				Array.Resize(ref pMoonRS.pRiseTimeLocal, pMoonRS.nbrOfEvents + 1);
				Array.Resize(ref pMoonRS.pSetTimeLocal, pMoonRS.nbrOfEvents + 1);
				Array.Resize(ref pMoonRS.pRiseTimeLocalDbl, pMoonRS.nbrOfEvents + 1);
				Array.Resize(ref pMoonRS.pSetTimeLocalDbl, pMoonRS.nbrOfEvents + 1);
				Array.Resize(ref pMoonRS.pRiseAz, pMoonRS.nbrOfEvents + 1);
				Array.Resize(ref pMoonRS.pSetAz, pMoonRS.nbrOfEvents + 1);
				if (pMoonRS.eventType[0] == MOONRISE)
				{
					pMoonRS.pMoonRiseFirst = true;
				}
				else
				{
					pMoonRS.pMoonRiseFirst = false;
				}
			}

			pMoonRS.pMoonRiseSetMsg = "";
			pMoonRS.pMoonRiseSetAzMsg = "";
			// The messages read only slots 0 and 1, in the order set by pMoonRiseFirst; any later
			// events stay in the arrays only.
			switch (pMoonRS.pMoonCalcResult)
			{
				case MoonEventCalcResult.riseAndSetOnDate:
					if (pMoonRS.pMoonRiseFirst)
					{
						pMoonRS.pMoonRiseSetMsg = "Rise: " + pMoonRS.pRiseTimeLocal[0] + "   Set: " + pMoonRS.pSetTimeLocal[1];
						// Azimuths are joined as doubles using default formatting, so the decimal
						// separator follows the current culture.
						pMoonRS.pMoonRiseSetAzMsg = "Rise: " + pMoonRS.pRiseAz[0] + "   Set: " + pMoonRS.pSetAz[1];
					}
					else
					{
						pMoonRS.pMoonRiseSetMsg = "Set: " + pMoonRS.pSetTimeLocal[0] + "   Rise: " + pMoonRS.pRiseTimeLocal[1];
						pMoonRS.pMoonRiseSetAzMsg = "Set: " + pMoonRS.pSetAz[0] + "   Rise: " + pMoonRS.pRiseAz[1];
					}

					break;

				case MoonEventCalcResult.noMoonRise:
					pMoonRS.pMoonRiseSetMsg = "Rise: None  Set: " + pMoonRS.pSetTimeLocal[0];
					pMoonRS.pMoonRiseSetAzMsg = "Rise: None  Set: " + pMoonRS.pSetAz[0];
					break;

				case MoonEventCalcResult.noMoonSet:
					pMoonRS.pMoonRiseSetMsg = "Rise: " + pMoonRS.pRiseTimeLocal[0] + "   Set: None";
					pMoonRS.pMoonRiseSetAzMsg = "Rise: " + pMoonRS.pRiseAz[0] + "   Set None";
					break;

				case MoonEventCalcResult.downAllDay:
					pMoonRS.pMoonRiseSetMsg = "Down all day";
					pMoonRS.pMoonRiseSetAzMsg = "Down all day";
					break;

				case MoonEventCalcResult.upAllDay:
					pMoonRS.pMoonRiseSetMsg = "Up all day";
					pMoonRS.pMoonRiseSetAzMsg = "Up all day";
					break;
			}

			return pMoonRS;
		}//_MoonRiseSet

		/// <summary>
		/// Evaluates mean lunar elements for the date plus pUTime hours, applies small periodic
		/// corrections, and sums sine series for longitude and latitude and a cosine series for
		/// parallax. Distance comes from the parallax. The phase comes from the angle between the
		/// Moon's longitude and the Sun's longitude from SunCalc.
		/// </summary>
		private void CalcMoonParams(int pDy, int pMn, int Pyr, double pUTime, ref double pMS, ref double pMD, ref double pMM, ref double pBM, ref double pMMM, ref double pDistance, ref double pPhase)
		{
			// pMS = Mean anomaly of the sun (M)
			// pMD = Mean anomaly of the moon (M1)
			// pMM = Moon horizontal parallax
			// pBM = Moons geocentric latitude
			// pMMM = Moons geocentric longitude
			double pi2 = Math.PI * 2d;
			double hourOffset = pUTime;
			double moonLatForPhase = 0;
			double nutD0 = 0;
			double nutDp = 0;
			double sunLong = 0;
			double sunRadius = 0;
			double sunMeanAnom = 0;
			double sunCent = 0;

			double jd = cal.JulianIAUDate(pDy, pMn, Pyr);
			// 876600 is 24 * 36525, so pUTime hours are added in centuries; 12 hours adds
			// 0.0000137.
			double tm = jd / 36525d + pUTime / 876600d;
			double tm2 = tm * tm;

			// periods in days
			double longCycle = 27.32158213;
			double sunAnomCycle = 365.2596407;
			double moonAnomCycle = 27.55455094;
			double elongCycle = 29.53058868;
			double argLatCycle = 27.21222039;
			double nodeCycle = 6798.363307;

			double jdHour = jd + hourOffset / 24d;
			// Each cycle count keeps only its fraction times 360. Int floors, so the result is in
			// [0,360) even for negative day numbers.
			longCycle = jdHour / longCycle;
			sunAnomCycle = jdHour / sunAnomCycle;
			moonAnomCycle = jdHour / moonAnomCycle;
			elongCycle = jdHour / elongCycle;
			argLatCycle = jdHour / argLatCycle;
			nodeCycle = jdHour / nodeCycle;
			longCycle = 360d * (longCycle - Microsoft.VisualBasic.Conversion.Int(longCycle));
			sunAnomCycle = 360d * (sunAnomCycle - Microsoft.VisualBasic.Conversion.Int(sunAnomCycle));
			moonAnomCycle = 360d * (moonAnomCycle - Microsoft.VisualBasic.Conversion.Int(moonAnomCycle));
			elongCycle = 360d * (elongCycle - Microsoft.VisualBasic.Conversion.Int(elongCycle));
			argLatCycle = 360d * (argLatCycle - Microsoft.VisualBasic.Conversion.Int(argLatCycle));
			nodeCycle = 360d * (nodeCycle - Microsoft.VisualBasic.Conversion.Int(nodeCycle));

			// Moon's mean longitude (L1), Mean elongation of moon (D), Moon's Argument of latitude (F)
			double moonMeanLong = 270.434164 + longCycle - (0.001133 - 1.9e-06 * tm) * tm2;
			pMS = 358.475833 + sunAnomCycle - (0.00015 + 3.3e-06 * tm) * tm2;
			pMD = 296.104608 + moonAnomCycle + (0.009192 + 1.44e-05 * tm) * tm2;
			double elong = 350.737486 + elongCycle - (0.001436 - 1.9e-06 * tm) * tm2;
			double argLat = 11.250889 + argLatCycle - (0.003211 + 3e-07 * tm) * tm2;
			double nodeLong = 259.183275 - nodeCycle + (0.002078 + 2.2e-06 * tm) * tm2;

			// periodic corrections to the mean elements
			double sinA = Math.Sin(calc.DegreesToRads(51.2 + 20.2 * tm));
			double sinNode = Math.Sin(calc.DegreesToRads(nodeLong));
			double venusTerm = 346.56 + (132.87 - 0.0091731 * tm) * tm;
			double venusCorr = 0.003964 * Math.Sin(calc.DegreesToRads(venusTerm));
			double nodeAngle = calc.DegreesToRads(nodeLong + 275.05 - 2.3 * tm);
			double sinNodeAngle = Math.Sin(nodeAngle);
			moonMeanLong = moonMeanLong + 0.000233 * sinA + venusCorr + 0.001964 * sinNode;
			pMS = pMS - 0.001778 * sinA;
			pMD = pMD + 0.000817 * sinA + venusCorr + 0.002541 * sinNode;
			argLat = argLat + venusCorr - 0.024691 * sinNode - 0.004328 * sinNodeAngle;
			elong = elong + 0.002011 * sinA + venusCorr + 0.001964 * sinNode;

			// eccentricity factor of the earth's orbit
			double eFac = 1d - (0.002495 + 7.52e-06 * tm) * tm;
			double eFac2 = eFac * eFac;

			// The angles are converted to radians once; the series sums stay in degrees and are
			// converted when added to the mean longitude.
			moonMeanLong = calc.DegreesToRads(moonMeanLong);
			pMS = calc.DegreesToRads(pMS);
			nodeLong = calc.DegreesToRads(nodeLong);
			elong = calc.DegreesToRads(elong);
			argLat = calc.DegreesToRads(argLat);
			pMD = calc.DegreesToRads(pMD);

			// longitude
			double lonSum = 6.28875 * Math.Sin(pMD) + 1.274018 * Math.Sin(2d * elong - pMD);
			lonSum = lonSum + 0.658309 * Math.Sin(2d * elong) + 0.213616 * Math.Sin(2d * pMD);
			lonSum = lonSum - eFac * 0.185596 * Math.Sin(pMS) - 0.114336 * Math.Sin(2d * argLat);
			lonSum = lonSum + 0.058793 * Math.Sin(2d * (elong - pMD));
			lonSum = lonSum + 0.057212 * eFac * Math.Sin(2d * elong - pMS - pMD) + 0.05332 * Math.Sin(2d * elong + pMD);
			lonSum = lonSum + 0.045874 * eFac * Math.Sin(2d * elong - pMS) + 0.041024 * eFac * Math.Sin(pMD - pMS);
			lonSum = lonSum - 0.034718 * Math.Sin(elong) - eFac * 0.030465 * Math.Sin(pMS + pMD);
			lonSum = lonSum + 0.015326 * Math.Sin(2d * (elong - argLat)) - 0.012528 * Math.Sin(2d * argLat + pMD);
			lonSum = lonSum - 0.01098 * Math.Sin(2d * argLat - pMD) + 0.010674 * Math.Sin(4d * elong - pMD);
			lonSum = lonSum + 0.010034 * Math.Sin(3d * pMD) + 0.008548 * Math.Sin(4d * elong - 2d * pMD);
			lonSum = lonSum - eFac * 0.00791 * Math.Sin(pMS - pMD + 2d * elong) - eFac * 0.006783 * Math.Sin(2d * elong + pMS);
			lonSum = lonSum + 0.005162 * Math.Sin(pMD - elong) + eFac * 0.005 * Math.Sin(pMS + elong);
			lonSum = lonSum + 0.003862 * Math.Sin(4d * elong) + eFac * 0.004049 * Math.Sin(pMD - pMS + 2d * elong);
			lonSum = lonSum + 0.003996 * Math.Sin(2d * (pMD + elong)) + 0.003665 * Math.Sin(2d * elong - 3d * pMD);
			lonSum = lonSum + eFac * 0.002695 * Math.Sin(2d * pMD - pMS) + 0.002602 * Math.Sin(pMD - 2d * (argLat + elong));
			lonSum = lonSum + eFac * 0.002396 * Math.Sin(2d * (elong - pMD) - pMS) - 0.002349 * Math.Sin(pMD + elong);
			lonSum = lonSum + eFac2 * 0.002249 * Math.Sin(2d * (elong - pMS)) - eFac * 0.002125 * Math.Sin(2d * pMD + pMS);
			lonSum = lonSum - eFac2 * 0.002079 * Math.Sin(2d * pMS) + eFac2 * 0.002059 * Math.Sin(2d * (elong - pMS) - pMD);
			lonSum = lonSum - 0.001773 * Math.Sin(pMD + 2d * (elong - argLat)) - 0.001595 * Math.Sin(2d * (argLat + elong));
			lonSum = lonSum + eFac * 0.00122 * Math.Sin(4d * elong - pMS - pMD) - 0.00111 * Math.Sin(2d * (pMD + argLat));
			lonSum = lonSum + 0.000892 * Math.Sin(pMD - 3d * elong) - eFac * 0.000811 * Math.Sin(pMS + pMD + 2d * elong);
			lonSum += eFac * 0.000761 * Math.Sin(4d * elong - pMS - 2d * pMD);
			lonSum += eFac2 * 0.000704 * Math.Sin(pMD - 2d * (pMS + elong));
			lonSum += eFac * 0.000693 * Math.Sin(pMS - 2d * (pMD - elong));
			lonSum += eFac * 0.000598 * Math.Sin(2d * (elong - argLat) - pMS);
			lonSum = lonSum + 0.00055 * Math.Sin(pMD + 4d * elong) + 0.000538 * Math.Sin(4d * pMD);
			lonSum = lonSum + eFac * 0.000521 * Math.Sin(4d * elong - pMS) + 0.000486 * Math.Sin(2d * pMD - elong);
			lonSum += eFac2 * 0.000717 * Math.Sin(pMD - 2d * pMS);
			pMMM = moonMeanLong + calc.DegreesToRads(lonSum);
			// Wraps the longitude into 0 to 2pi; the while loops handle values more than one turn
			// out.
			while (pMMM < 0d)
			{
				pMMM = pMMM + pi2;
			}
			while (pMMM > pi2)
			{
				pMMM = pMMM - pi2;
			}

			// latitude
			double latSum = 5.128189 * Math.Sin(argLat) + 0.280606 * Math.Sin(pMD + argLat);
			latSum = latSum + 0.277693 * Math.Sin(pMD - argLat) + 0.173238 * Math.Sin(2d * elong - argLat);
			latSum = latSum + 0.055413 * Math.Sin(2d * elong + argLat - pMD) + 0.046272 * Math.Sin(2d * elong - argLat - pMD);
			latSum = latSum + 0.032573 * Math.Sin(2d * elong + argLat) + 0.017198 * Math.Sin(2d * pMD + argLat);
			latSum = latSum + 0.009267 * Math.Sin(2d * elong + pMD - argLat) + 0.008823 * Math.Sin(2d * pMD - argLat);
			latSum = latSum + eFac * 0.008247 * Math.Sin(2d * elong - pMS - argLat) + 0.004323 * Math.Sin(2d * (elong - pMD) - argLat);
			latSum = latSum + 0.0042 * Math.Sin(2d * elong + argLat + pMD) + eFac * 0.003372 * Math.Sin(argLat - pMS - 2d * elong);
			latSum += eFac * 0.002472 * Math.Sin(2d * elong + argLat - pMS - pMD);
			latSum += eFac * 0.002222 * Math.Sin(2d * elong + argLat - pMS);
			latSum += eFac * 0.002072 * Math.Sin(2d * elong - argLat - pMS - pMD);
			latSum = latSum + eFac * 0.001877 * Math.Sin(argLat - pMS + pMD) + 0.001828 * Math.Sin(4d * elong - argLat - pMD);
			latSum = latSum - eFac * 0.001803 * Math.Sin(argLat + pMS) - 0.00175 * Math.Sin(3d * argLat);
			latSum = latSum + eFac * 0.00157 * Math.Sin(pMD - pMS - argLat) - 0.001487 * Math.Sin(argLat + elong);
			latSum = latSum - eFac * 0.001481 * Math.Sin(argLat + pMS + pMD) + eFac * 0.001417 * Math.Sin(argLat - pMS - pMD);
			latSum = latSum + eFac * 0.00135 * Math.Sin(argLat - pMS) + 0.00133 * Math.Sin(argLat - elong);
			latSum = latSum + 0.001106 * Math.Sin(argLat + 3d * pMD) + 0.00102 * Math.Sin(4d * elong - argLat);
			latSum = latSum + 0.000833 * Math.Sin(argLat + 4d * elong - pMD) + 0.000781 * Math.Sin(pMD - 3d * argLat);
			latSum = latSum + 0.00067 * Math.Sin(argLat + 4d * elong - 2d * pMD) + 0.000606 * Math.Sin(2d * elong - 3d * argLat);
			latSum += 0.000597 * Math.Sin(2d * (elong + pMD) - argLat);
			latSum = latSum + eFac * 0.000492 * Math.Sin(2d * elong + pMD - pMS - argLat) + 0.00045 * Math.Sin(2d * (pMD - elong) - argLat);
			latSum = latSum + 0.000439 * Math.Sin(3d * pMD - argLat) + 0.000423 * Math.Sin(argLat + 2d * (elong + pMD));
			latSum = latSum + 0.000422 * Math.Sin(2d * elong - argLat - 3d * pMD) - eFac * 0.000367 * Math.Sin(pMS + argLat + 2d * elong - pMD);
			latSum = latSum - eFac * 0.000353 * Math.Sin(pMS + argLat + 2d * elong) + 0.000331 * Math.Sin(argLat + 4d * elong);
			latSum += eFac * 0.000317 * Math.Sin(2d * elong + argLat - pMS + pMD);
			latSum = latSum + eFac2 * 0.000306 * Math.Sin(2d * (elong - pMS) - argLat) - 0.000283 * Math.Sin(pMD + 3d * argLat);
			double latCorr1 = 0.0004664 * Math.Cos(nodeLong);
			double latCorr2 = 7.54e-05 * Math.Cos(nodeAngle);
			// The latitude sum is converted to radians and scaled by a factor slightly below 1,
			// built from two cosine terms.
			pBM = calc.DegreesToRads(latSum) * (1d - latCorr1 - latCorr2);

			// horizontal parallax
			pMM = 0.950724 + 0.051818 * Math.Cos(pMD) + 0.009531 * Math.Cos(2d * elong - pMD);
			pMM = pMM + 0.007843 * Math.Cos(2d * elong) + 0.002824 * Math.Cos(2d * pMD);
			pMM = pMM + 0.000857 * Math.Cos(2d * elong + pMD) + eFac * 0.000533 * Math.Cos(2d * elong - pMS);
			pMM = pMM + eFac * 0.000401 * Math.Cos(2d * elong - pMD - pMS);
			pMM = pMM + eFac * 0.00032 * Math.Cos(pMD - pMS) - 0.000271 * Math.Cos(elong);
			pMM = pMM - eFac * 0.000264 * Math.Cos(pMS + pMD) - 0.000198 * Math.Cos(2d * argLat - pMD);
			pMM = pMM + 0.000173 * Math.Cos(3d * pMD) + 0.000167 * Math.Cos(4d * elong - pMD);
			pMM = pMM - eFac * 0.000111 * Math.Cos(pMS) + 0.000103 * Math.Cos(4d * elong - 2d * pMD);
			pMM = pMM - 8.4e-05 * Math.Cos(2d * pMD - 2d * elong) - eFac * 8.3e-05 * Math.Cos(2d * elong + pMS);
			pMM = pMM + 7.9e-05 * Math.Cos(2d * elong + 2d * pMD) + 7.2e-05 * Math.Cos(4d * elong);
			pMM = pMM + eFac * 6.4e-05 * Math.Cos(2d * elong - pMS + pMD) - eFac * 6.3e-05 * Math.Cos(2d * elong + pMS - pMD);
			pMM = pMM + eFac * 4.1e-05 * Math.Cos(pMS + elong) + eFac * 3.5e-05 * Math.Cos(2d * pMD - pMS);
			pMM = pMM - 3.3e-05 * Math.Cos(3d * pMD - 2d * elong) - 3e-05 * Math.Cos(pMD + elong);
			pMM = pMM - 2.9e-05 * Math.Cos(2d * (argLat - elong)) - eFac * 2.9e-05 * Math.Cos(2d * pMD + pMS);
			pMM = pMM + eFac2 * 2.6e-05 * Math.Cos(2d * (elong - pMS)) - 2.3e-05 * Math.Cos(2d * (argLat - elong) + pMD);
			pMM = pMM + eFac * 1.9e-05 * Math.Cos(4d * elong - pMS - pMD);
			// The parallax series is in degrees; near its base value of 0.950724 it is just under
			// one degree.
			pMM = calc.DegreesToRads(pMM);

			Nutat(pDy, pMn, Pyr, ref nutD0, ref nutDp);

			// distance in km from the parallax
			double distance = 6378.14 / Math.Sin(pMM);
			pDistance = Microsoft.VisualBasic.Conversion.Int(distance + 0.5);

			// phase from the elongation of the moon from the sun
			SunCalc(pDy, pMn, Pyr, pUTime, ref sunLong, ref sunRadius, ref sunMeanAnom, ref sunCent);
			// moonLatForPhase is 0, so its cosine is 1 and only the longitude difference from the
			// Sun counts.
			double cosElong = Math.Cos(pMMM - sunLong) * Math.Cos(moonLatForPhase);
			// 1.570796327 minus asin(x) gives the angle whose cosine is x, in 0 to pi.
			double elongAngle = 1.570796327 - Math.Asin(cosElong);
			double sinElong = Math.Sin(elongAngle);
			// A small correction in degrees, at most about 0.16. It is subtracted with the
			// elongation from pi to give the phase angle.
			double phaseAngle = 0.1468 * sinElong * (1d - 0.0549 * Math.Sin(pMD));
			phaseAngle /= 1d - 0.0167 * Math.Sin(pMS);
			phaseAngle = Math.PI - elongAngle - calc.DegreesToRads(phaseAngle);
			// The lit fraction (1 + cos) / 2 is rounded to three decimals, then reported as
			// Int(percent) + 0.5. Example: elongation pi gives 100.5, zero elongation gives 0.5,
			// and about 90 degrees gives about 50.5.
			double illuminated = Microsoft.VisualBasic.Conversion.Int((1d + Math.Cos(phaseAngle)) / 2d * 1000d + 0.5) / 1000d;
			pPhase = Microsoft.VisualBasic.Conversion.Int(illuminated * 100d) + 0.5;
		}

		/// <summary>
		/// Solves the eccentric anomaly p_ae from mean anomaly p_am and eccentricity p_ec by Newton
		/// steps until a step is below 1e-6. On that final pass it also sets the true anomaly p_at.
		/// p_ec must be below 1 for the square root.
		/// </summary>
		private void Anomaly(double p_am, double p_ec, ref double p_at, ref double p_ae)
		{
			double zz;
			var pi2 = Math.PI * 2;
			// Reduces the mean anomaly to [0, 2pi) with a floor. Example: -1.0 becomes 5.283.
			zz = p_am - pi2 * Microsoft.VisualBasic.Conversion.Int(p_am / pi2);
			p_ae = zz;
			double d;
			do
			{
				// The Kepler residual. Each Newton step divides it by the derivative 1 - e*cos(E).
				d = p_ae - p_ec * Math.Sin(p_ae) - zz;
				if (Math.Abs(d) < 0.000001)
				{
					// true anomaly from the eccentric anomaly
					double xp_at_1 = Math.Sqrt((1d + p_ec) / (1d - p_ec)) * Math.Tan(p_ae / 2d);
					p_at = 2d * Math.Atan(xp_at_1);
				}
				else
				{
					d = d / (1d - p_ec * Math.Cos(p_ae));
					p_ae = p_ae - d;
				}
			} while (Math.Abs(d) >= 0.000001);

		}

		/// <summary>
		/// Computes the Sun's longitude p_sr (radians, wrapped to 0 to 2pi), radius p_rr, mean
		/// anomaly p_am (radians) and time p_t in centuries. It uses Anomaly for the orbit, then
		/// adds five longitude terms and five radius terms.
		/// </summary>
		private void SunCalc(int p_dy, int p_mn, int p_yr, double p_ut, ref double p_sr, ref double p_rr, ref double p_am, ref double p_t)
		{
			double u_t2, du, l_sun, m_sun, e_sun;
			double trueAnom = 0;
			double eccAnom = 0;

			var jc = cal.JulianIAUDate(p_dy, p_mn, p_yr);
			// The same time scale as CalcMoonParams: day number in centuries plus hours / 876600.
			// It is also returned through p_t.
			p_t = jc / 36525d + p_ut / 876600d;

			u_t2 = p_t * p_t;

			// Fundamental Elements

			du = 100.0021359 * p_t;
			// Keeps the fraction of the rate times T and scales it to degrees; the same pattern
			// repeats for each angle below.
			du = (du - Microsoft.VisualBasic.Conversion.Int(du)) * 360; // MOD 36000
			l_sun = 279.69668 + 0.0003025 * u_t2 + du;

			du = 99.99736042 * p_t;
			du = (du - Microsoft.VisualBasic.Conversion.Int(du)) * 360; // 'MOD 360000
			m_sun = 358.47583 - (0.00015 + 0.0000033 * p_t) * u_t2 + du;

			e_sun = 0.01675104 - 0.00004180 * p_t - 0.000000126 * u_t2;

			p_am = calc.DegreesToRads(m_sun);

			Anomaly(p_am, e_sun, ref trueAnom, ref eccAnom);

			du = 62.55209472 * p_t;
			du = (du - Microsoft.VisualBasic.Conversion.Int(du)) * 360;
			var temp1 = calc.DegreesToRads(153.23 + du);

			du = 125.1041894 * p_t;
			du = (du - Microsoft.VisualBasic.Conversion.Int(du)) * 360; // 'MOD 360000
			var temp2 = calc.DegreesToRads(216.57 + du);

			du = 91.56766028 * p_t;
			du = (du - Microsoft.VisualBasic.Conversion.Int(du)) * 360; // 'MOD 360000
			var temp3 = calc.DegreesToRads(312.69 + du);

			du = 1236.853095 * p_t;
			du = (du - Microsoft.VisualBasic.Conversion.Int(du)) * 360; // 'MOD 360000
			var temp4 = calc.DegreesToRads(350.74 - 0.00144 * u_t2 + du);

			var temp5 = calc.DegreesToRads(231.19 + 20.2 * p_t);

			du = 183.1353208 * p_t;
			du = (du - Microsoft.VisualBasic.Conversion.Int(du)) * 360; // MOD 360000
			var temp6 = calc.DegreesToRads(353.4 + du);

			// temp is a longitude correction in degrees and temp0 a correction added to the
			// radius.
			var temp = 0.00134 * Math.Cos(temp1) + 0.00154 * Math.Cos(temp2) + 0.00200 * Math.Cos(temp3);
			temp = temp + 0.00179 * Math.Sin(temp4) + 0.00178 * Math.Sin(temp5);

			var temp0 = 0.00000543 * Math.Sin(temp1) + 0.00001575 * Math.Sin(temp2);
			temp0 = temp0 + 0.00001627 * Math.Sin(temp3) + 0.00003076 * Math.Cos(temp4);
			temp0 = temp0 + 0.00000927 * Math.Sin(temp6);

			// Longitude is the true anomaly plus the offset between mean longitude and mean
			// anomaly plus temp. Radius grows with 1 - e*cos(E).
			p_sr = trueAnom + calc.DegreesToRads(l_sun - m_sun + temp);
			p_rr = 1.0000002 * (1 - e_sun * Math.Cos(eccAnom)) + temp0;

			while (p_sr < 0)
			{
				p_sr = p_sr + (Math.PI * 2);
			}
			while (p_sr > Math.PI * 2)
			{
				p_sr = p_sr - (Math.PI * 2);
			}

		}//_SunCalc

		/// <summary>
		/// Series for two small angles, using the date only with no hour term, so every time on one
		/// day gives the same result. Both sums are divided by 3600 at the end.
		/// </summary>
		private void Nutat(int pDy, int pMn, int pYr, ref double pD0, ref double pDp)
		{
			double tm, tm2, l_sun, l2_sun, d_sun,
				   m_sun1, m_moon, f_moon, n_moon;

			var jc = cal.JulianIAUDate(pDy, pMn, pYr) / 36525d;
			tm = jc;
			tm2 = tm * tm;

			// Fundamental Elements

			double jcCent = 100.0021358 * tm;
			double jcCentSq = 360 * (jcCent - Microsoft.VisualBasic.Conversion.Int(jcCent));
			l_sun = 279.6967 + 0.000303 * tm2 + jcCentSq;
			l2_sun = 2 * calc.DegreesToRads(l_sun);

			jcCent = 1336.855231 * tm; // MOD(SUN.RISE.SET::CenturyTime@@*1336.855231;360)
			jcCentSq = 360 * (jcCent - Microsoft.VisualBasic.Conversion.Int(jcCent));
			d_sun = 270.4342 - 0.001133 * tm2 + jcCentSq;
			d_sun = 2 * calc.DegreesToRads(d_sun);

			jcCent = 99.99736056 * tm; // MOD(SUN.RISE.SET::CenturyTime@@*99.99736056;360)
			jcCentSq = 360 * (jcCent - Microsoft.VisualBasic.Conversion.Int(jcCent));
			m_sun1 = 358.4758 - 0.00015 * tm2 + jcCentSq;
			m_sun1 = calc.DegreesToRads(m_sun1);

			jcCent = 1325.552359 * tm; // MOD(SUN.RISE.SET::CenturyTime@@*1325.552359;360)
			jcCentSq = 360 * (jcCent - Microsoft.VisualBasic.Conversion.Int(jcCent));
			m_moon = 296.1046 + 0.009192 * tm2 + jcCentSq;
			m_moon = calc.DegreesToRads(m_moon);

			jcCent = 5.372616667 * tm; // MOD(SUN.RISE.SET::CenturyTime@@*5.372616667;360)
			jcCentSq = 360 * (jcCent - Microsoft.VisualBasic.Conversion.Int(jcCent));
			f_moon = 259.1833 + 0.002078 * tm2 - jcCentSq;
			f_moon = calc.DegreesToRads(f_moon);

			double f2_moon = 2d * calc.DegreesToRads(f_moon);

			n_moon = 2d * calc.DegreesToRads(f_moon);

			pDp = (-17.2327 - 0.01737 * tm) * Math.Sin(f_moon);
			pDp = pDp + (-1.2729 - 0.00013 * tm) * Math.Sin(l2_sun);
			pDp = pDp + (0.2088) * Math.Sin(f2_moon);
			pDp = pDp + (-0.2037) * Math.Sin(d_sun);
			pDp = pDp + (0.1261 - 0.00031 * tm) * Math.Sin(m_sun1);
			pDp = pDp + (0.0675) * Math.Sin(m_moon);
			pDp = pDp + (-0.0497 + 0.00012 * tm) * Math.Sin(l2_sun + m_sun1);
			pDp = pDp + (-0.0342) * Math.Sin(d_sun - f_moon);
			pDp = pDp + (-0.0261) * Math.Sin(d_sun + m_moon);
			pDp = pDp + (0.0214) * Math.Sin(l2_sun - m_sun1);
			pDp = pDp + (-0.0149) * Math.Sin(l2_sun - d_sun + m_moon);
			pDp = pDp + (0.0124) * Math.Sin(l2_sun - f_moon);
			pDp = pDp + (0.0114) * Math.Sin(d_sun - m_moon);

			pD0 = (9.21 + 0.00091 * tm) * Math.Cos(f_moon);
			pD0 = pD0 + (0.5522 - 0.00029 * tm) * Math.Cos(l2_sun);
			pD0 = pD0 + (-0.0904) * Math.Cos(n_moon);
			pD0 = pD0 + (0.0884) * Math.Cos(d_sun);
			pD0 = pD0 + (0.0216) * Math.Cos(l2_sun + m_sun1);
			pD0 = pD0 + (0.0183) * Math.Cos(d_sun - f_moon);
			pD0 = pD0 + (0.0113) * Math.Cos(d_sun + m_moon);
			pD0 = pD0 + (-0.0093) * Math.Cos(l2_sun - m_sun1);
			pD0 = pD0 + (-0.0066) * Math.Cos(l2_sun - f_moon);

			pDp = pDp / 3600;
			pD0 = pD0 / 3600;

		} //Nutat

		/// <summary>
		/// Keeps the fraction and raises negatives by 1 into [0,1). Examples: 2.75 gives 0.75, and
		/// -0.25 gives 0.75.
		/// </summary>
		private void Normalise0to1(ref double pv)
		{
			// normalise 0 to 1
			pv = pv - Microsoft.VisualBasic.Conversion.Fix(pv);
			if (pv < 0)
				pv += 1;
		}//_

		/// <summary>
		/// Quadratic through pF0, pF1 and pF2 at positions 0, 0.5 and 1. Checking: pP = 0 gives
		/// pF0, 0.5 gives pF0 + a = pF1, and 1 gives pF0 + 2a + b = pF2. Values outside 0 to 1
		/// extrapolate.
		/// </summary>
		private double Interp(double pF0, double pF1, double pF2, double pP)
		{
			var interpolated = default(double);
			double a = pF1 - pF0;
			double b = pF2 - pF1 - a;
			interpolated = pF0 + pP * (2 * a + b * (2 * pP - 1));
			return interpolated;
		}//_Interp

	}//_Moon

}//_ValroMex
