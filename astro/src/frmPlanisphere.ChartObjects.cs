/*
 * Plots the Sun, Moon, constellation figures and names, and the selected catalogue objects onto
 * the planisphere image, and handles the form's reset, redraw and exit actions. Each plotting
 * method reads the date and time pickers through GetCurrentDateTimeLatLong and converts equatorial
 * RA/Dec to altitude and azimuth with radec.RADecToAltAz. It then maps altitude and azimuth to
 * pixels with calcPlanesphereXYfromAltAZ, which uses the shared rotation, radius and centre
 * fields. Symbols are drawn through gdco and labels through gGraphics. Most plotted bodies are
 * also appended to gChartObjects together with their pixel position. Every method catches its own
 * exceptions and reports them with MsgFatal and the method name, so entries added before a failure
 * stay in gChartObjects.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;
using ValroMex;
using RalroMex;
using RenroNex;
using ASCOM;
using Microsoft.VisualBasic;
using global::System.IO;
using global::System.Runtime.InteropServices;
using System.Globalization;
using System.Reflection;


namespace astro
{
	public partial class frmPlanisphere : Form
	{
		

		// Draw the Sun on the planesphere
		private void drawSun()
		{
			try
			{
				// Sun.SunRiseSet must run on this instance before its RiseStrHorizon and
				// SetStrHorizon strings are read for the chart entry further down.
				EvroRio.Sun Sun = new EvroRio.Sun();
				// These three are filled by reference by SunRADec. SunRA and SunDec feed the
				// Alt/Az conversion and are also stored on the chart entry.
				double SunRA = 0.0d;
				double SunDec = 0.0d;
				double SunDistance = 0.0d;

				// Each plotting method calls this again, so all the bodies drawn in one pass use
				// whatever the date and time pickers hold at that moment.
				GetDateTimeLocation.CurrDateTimeLatLong dateTimeLocation = GetDateTimeLocation.GetCurrentDateTimeLatLong(dtpDateLocal.Value, dtpTimeLocal.Value);
				// get sun rise set times
				Sun.SunRiseSet(dateTimeLocation.localDate, dateTimeLocation.daylightSaving, dateTimeLocation.timeZone, dateTimeLocation.longitudeDegrees, dateTimeLocation.latitudeDegrees);

				// calculate sky position of sun
				Sun.SunRADec(dateTimeLocation.localDay, dateTimeLocation.localMonth, dateTimeLocation.localYear, dateTimeLocation.localHr, dateTimeLocation.localMin, dateTimeLocation.timeZone, dateTimeLocation.daylightSaving, ref SunRA, ref SunDec, ref SunDistance);

				// The Sun's RA/Dec are turned into altitude and azimuth for the observer's
				// longitude, latitude in radians, local date and time, time zone and
				// daylight-saving flag.
				EvroRio.RADecToAltAzType.RADecResult radecResult = radec.RADecToAltAz(SunRA, SunDec, dateTimeLocation.longitudeDegrees, dateTimeLocation.latitudeRads, dateTimeLocation.localDay, dateTimeLocation.localMonth, dateTimeLocation.localYear,
					dateTimeLocation.localTime, dateTimeLocation.daylightSaving, dateTimeLocation.timeZone);
				// The position is computed before the visibility test, because the label and the
				// chart entry below use it even when the disc is not drawn.
				var (Xpos, YPos) = calcPlanesphereXYfromAltAZ(radecResult.Alt, radecResult.Az);
				// Because the second operand repeats the negated test, this reduces to "Alt >= 0
				// or the below-horizon setting is on". For example, Alt = -5 with the setting off
				// skips the disc, and Alt = -5 with it on draws it. The non-short-circuit
				// operators evaluate both sides, which is harmless here.
				if (radecResult.Alt >= 0d | (radecResult.Alt < 0d & globalSettings.SolarSystemShowPlanetsAndSunBelowHorizon))
				{
					gdco.DrawSun(Xpos, YPos);
				}
				// The label sits outside the visibility test, so "Sun" is printed at the computed
				// point in every case. It is shifted right by gAzLineDegreesIntervalDefault pixels
				// and up by 10.
				gGraphics.ValrilinPrintText("Sun", Xpos + gAzLineDegreesIntervalDefault, YPos - 10, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
				// The entry starts from default and is Initialize()d, then it is replaced
				// wholesale by the value setSunValues returns.
				ChartObjectsDataSets.AllChartObjects DSOobject = default(ChartObjectsDataSets.AllChartObjects);
				DSOobject.Initialize();

				int Hours = 0;
				int Mins = 0;
				double Secs = 0d;
				int DecDeg = 0;
				int DecMin = 0;
				double DecSec = 0d;
				// The same routine splits both RA hours and declination degrees into whole units,
				// minutes and seconds. The seconds are not used in the strings below.
				calc.DecimalToHMS(SunRA, ref Hours, ref Mins, ref Secs);
				calc.DecimalToHMS(SunDec, ref DecDeg, ref DecMin, ref DecSec);
				// The whole units and minutes are zero-padded to two digits, so 5 and 7 become
				// "05:07". A declination of -5 degrees formats as "-05". The magnitude and the
				// apparent-size range are fixed text, and the invariant culture keeps "-26.74"
				// with a dot.
				DSOobject = currentDSOobject.setSunValues(ChartObjectsDataSets.CatalogueType.Star, Xpos, YPos, "Sun", Hours.ToString("00", CultureInfo.InvariantCulture) + ":" + Mins.ToString("00", CultureInfo.InvariantCulture), DecDeg.ToString("00", CultureInfo.InvariantCulture) + ":" + DecMin.ToString("00", CultureInfo.InvariantCulture), "Sun Rise: " + Sun.RiseStrHorizon + ", set: " + Sun.SetStrHorizon, (-26.74d).ToString(CultureInfo.InvariantCulture), "31'27 - 32'32", "", SunRA, SunDec);

				gChartObjects.Add(DSOobject);
			}
			catch (Exception exSun)
			{
				EvroRio.AwbMsg.MsgFatal(exSun.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		// Draw the constellation figures on the planesphere
		private void drawPlanesphereConstellationShapes()
		{
			// When the checkbox is off, the method returns before the try block and draws no
			// figures.
			if (chkDisplayConstShapes.Checked == false)
				return;
			try
			{
				// display the constellation shapes
				int constCnt = ChartObjectsDataSets.totalConst;
				// The constellation table is read from index 1 up to and including totalConst.
				// Each figure is drawn by drawConstFigure from its code and its Span0Hr value.
				for (int i = 1, loopTo = constCnt; i <= loopTo; i++)
					drawConstFigure(ChartObjectsDataSets.constellations[i].code, ChartObjectsDataSets.constellations[i].Span0Hr);
			}
			catch (Exception exBoundaries)
			{
				EvroRio.AwbMsg.MsgFatal(exBoundaries.Message, MethodBase.GetCurrentMethod().Name);
			}
		}
		/// <summary>
		/// Draws the constellation objects and names
		/// </summary>
		/// <remarks></remarks>
		private void drawPlanesphereConstellationObjects()
		{
			// draw the named objects

			double ra;
			double dec;

			// Created once for the whole call. It is used only for the NGC 2021 filter test in the
			// full-NGC section.
			EvroRio.NGC2021 ngc2021 = new EvroRio.NGC2021();

			try
			{
				// One entry variable is reused for every catalogue below. Each successful
				// setValues call overwrites it before it is added to gChartObjects.
				ChartObjectsDataSets.AllChartObjects DSOobject = default(ChartObjectsDataSets.AllChartObjects);

				GetDateTimeLocation.CurrDateTimeLatLong dateTimeLocation = GetDateTimeLocation.GetCurrentDateTimeLatLong(dtpDateLocal.Value, dtpTimeLocal.Value);
				// Used only by the comet section, to fetch the comet list.
				DataAccessLayer dal = new DataAccessLayer();
				int constCnt = ChartObjectsDataSets.totalConst;
				for (int i = 1, loopTo = constCnt; i <= loopTo; i++)
				{
					// A constellation's name is placed at its MidRA/MidDec point, converted to the
					// current sky.
					ra = ChartObjectsDataSets.constellations[i].MidRA;
					dec = ChartObjectsDataSets.constellations[i].MidDec;
					EvroRio.RADecToAltAzType.RADecResult radecResult = radec.RADecToAltAz(ra, dec, dateTimeLocation.longitudeDegrees, dateTimeLocation.latitudeRads, dateTimeLocation.localDay, dateTimeLocation.localMonth, dateTimeLocation.localYear,
						dateTimeLocation.localTime, dateTimeLocation.daylightSaving, dateTimeLocation.timeZone);
					// Names are placed only when the midpoint is strictly above the horizon (Alt >
					// 0). Unlike the Sun, nothing here honours the below-horizon setting.
					if (radecResult.Alt > 0.0d)
					{
						var (Xpos, YPos) = calcPlanesphereXYfromAltAZ(radecResult.Alt, radecResult.Az);
						// The text cursor is moved even when names are switched off. The label is
						// then printed at that cursor with no offset.
						gGraphics.VALRILINCurrentX = Xpos;
						gGraphics.VALRILINCurrentY = YPos;
						if (chkDisplayConstNames.Checked == true)
							gGraphics.ValrilinPrintText(ChartObjectsDataSets.constellations[i].Name, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartConstNames, globalSettings.FontChartConstellationName);
					}
				}

				// load Messier and Caldwell 
				if (chkDisplayMessier.Checked == true)
				{
					// The Messier table is walked over the fixed range 1 to 110, and the bound
					// does not depend on a loaded count.
					for (int i = 1; i <= 110; i++)
					{
						ra = ChartObjectsDataSets.messier[i].RA;
						dec = ChartObjectsDataSets.messier[i].Dec;
						EvroRio.RADecToAltAzType.RADecResult radecResult = radec.RADecToAltAz(ra, dec, dateTimeLocation.longitudeDegrees, dateTimeLocation.latitudeRads, dateTimeLocation.localDay, dateTimeLocation.localMonth, dateTimeLocation.localYear,
							dateTimeLocation.localTime, dateTimeLocation.daylightSaving, dateTimeLocation.timeZone);
						if (radecResult.Alt > 0.0d)
						{
							var (Xpos, YPos) = calcPlanesphereXYfromAltAZ(radecResult.Alt, radecResult.Az);
							// The size and magnitude flag comes straight from
							// chkDisplaySizeMagDSO. The catalogue enum and chartObjectType select
							// the symbol that is drawn.
							gdco.DrawDSO(ObneFen.DrawConstObject.DSOCatalogue.Messier, ChartObjectsDataSets.messier[i].chartObjectType, chkDisplaySizeMagDSO.Checked, Xpos, YPos, (float)ChartObjectsDataSets.messier[i].Mag, ChartObjectsDataSets.messier[i].maxSizeArcMins, "");
							// setValues records the catalogue, the table index i and the pixel
							// position, and the returned entry is what gets stored.
							DSOobject = currentDSOobject.setValues(ChartObjectsDataSets.CatalogueType.Messier, i, Xpos, YPos);
							gChartObjects.Add(DSOobject);
							// Labels go 10 pixels right of the symbol and 10 pixels up, since
							// screen Y grows downward. For example, a symbol at (300, 200) gets
							// its "M 31" text at (310, 190).
							gGraphics.VALRILINCurrentX = Xpos + 10;
							gGraphics.VALRILINCurrentY = YPos - 10;
							gGraphics.ValrilinPrintText("M " + ChartObjectsDataSets.messier[i].no.ToString(CultureInfo.InvariantCulture), gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
						}
					}
				}

				if (chkDisplayCaldwell.Checked == true)
				{
					int totalObjects;
					// Unlike Messier, the Caldwell loop bound is the number of rows loaded, so an
					// empty table draws nothing.
					totalObjects = ChartObjectsDataSets.CaldwellNbrLoaded;
					for (int i = 1; i <= totalObjects; i++)
					{
						ra = ChartObjectsDataSets.caldwell[i].RA;
						dec = ChartObjectsDataSets.caldwell[i].Dec;
						EvroRio.RADecToAltAzType.RADecResult radecResult = radec.RADecToAltAz(ra, dec, dateTimeLocation.longitudeDegrees, dateTimeLocation.latitudeRads, dateTimeLocation.localDay, dateTimeLocation.localMonth,
							dateTimeLocation.localYear, dateTimeLocation.localTime, dateTimeLocation.daylightSaving, dateTimeLocation.timeZone);
						if (radecResult.Alt > 0.0d)
						{
							var (Xpos, YPos) = calcPlanesphereXYfromAltAZ(radecResult.Alt, radecResult.Az);
							gdco.DrawDSO(ObneFen.DrawConstObject.DSOCatalogue.Caldwell, ChartObjectsDataSets.caldwell[i].chartObjectType, chkDisplaySizeMagDSO.Checked, Xpos, YPos, (float)ChartObjectsDataSets.caldwell[i].Mag, ChartObjectsDataSets.caldwell[i].maxSizeArcMins, "");
							DSOobject = currentDSOobject.setValues(ChartObjectsDataSets.CatalogueType.Caldwell, i, Xpos, YPos);
							gChartObjects.Add(DSOobject);
							// These assignments come after Add and do not touch the arguments
							// already passed. The text cursor below is set from the local Xpos and
							// YPos values.
							DSOobject.Xpos = Xpos;
							DSOobject.YPos = YPos;
							gGraphics.VALRILINCurrentX = Xpos + 10;
							gGraphics.VALRILINCurrentY = YPos - 10;
							gGraphics.ValrilinPrintText("C " + ChartObjectsDataSets.caldwell[i].no.ToString(CultureInfo.InvariantCulture), gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
						}
					}

				}

				if (chkDisplayMyObjects.Checked == true)
				{
					int totalObjects;
					// The user's observing list is bounded by ObsListNbrLoaded and labelled with
					// "OBL " plus the designation.
					totalObjects = ChartObjectsDataSets.ObsListNbrLoaded;
					for (int i = 1; i <= totalObjects; i++)
					{
						ra = ChartObjectsDataSets.ObsListObjects[i].RA;
						dec = ChartObjectsDataSets.ObsListObjects[i].Dec;
						EvroRio.RADecToAltAzType.RADecResult radecResult = radec.RADecToAltAz(ra, dec, dateTimeLocation.longitudeDegrees, dateTimeLocation.latitudeRads, dateTimeLocation.localDay, dateTimeLocation.localMonth, dateTimeLocation.localYear,
							dateTimeLocation.localTime, dateTimeLocation.daylightSaving, dateTimeLocation.timeZone);
						if (radecResult.Alt > 0.0d)
						{
							var (Xpos, YPos) = calcPlanesphereXYfromAltAZ(radecResult.Alt, radecResult.Az);
							gdco.DrawDSO(ObneFen.DrawConstObject.DSOCatalogue.ObservingList, ChartObjectsDataSets.ObsListObjects[i].chartObjectType, chkDisplaySizeMagDSO.Checked, Xpos, YPos, (float)ChartObjectsDataSets.ObsListObjects[i].Mag, ChartObjectsDataSets.ObsListObjects[i].maxSizeArcMins, "");
							DSOobject = currentDSOobject.setValues(ChartObjectsDataSets.CatalogueType.observationListObject, i, Xpos, YPos);
							gChartObjects.Add(DSOobject);
							DSOobject.Xpos = Xpos;
							DSOobject.YPos = YPos;
							gGraphics.VALRILINCurrentX = Xpos + 10;
							gGraphics.VALRILINCurrentY = YPos - 10;
							gGraphics.ValrilinPrintText("OBL " + ChartObjectsDataSets.ObsListObjects[i].designation, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
						}
					}

				}
				if (chkDisplayPlanets.Checked == true)
				{
					// Fills ChartObjectsDataSets.planetData for the current date and location, so
					// it must run before the loop reads RA, Dec, Mag, Size and pname.
					planets.CalcPlanetPositions(dateTimeLocation.localDate, dateTimeLocation.timeZone, dateTimeLocation.daylightSaving, dateTimeLocation.latitudeDegrees, dateTimeLocation.longitudeDegrees);
					// Planet slots 1 to 8 are read. They are drawn with the same below-horizon
					// rule as the Sun.
					for (int i = 1; i <= 8; i++)
					{
						EvroRio.RADecToAltAzType.RADecResult radecResult = radec.RADecToAltAz(ChartObjectsDataSets.planetData.RA[i], ChartObjectsDataSets.planetData.Dec[i], dateTimeLocation.longitudeDegrees, dateTimeLocation.latitudeRads, dateTimeLocation.localDay,
							dateTimeLocation.localMonth, dateTimeLocation.localYear, dateTimeLocation.localTime, dateTimeLocation.daylightSaving, dateTimeLocation.timeZone);
						var (Xpos, YPos) = calcPlanesphereXYfromAltAZ(radecResult.Alt, radecResult.Az);
						if (radecResult.Alt >= 0 | (radecResult.Alt < 0 & globalSettings.SolarSystemShowPlanetsAndSunBelowHorizon))
						{
							// The planet's Size is rounded to a whole number before being passed
							// as the drawing size.
							gdco.DrawDSO(ObneFen.DrawConstObject.DSOCatalogue.Planets, "PLT", chkDisplaySizeMagDSO.Checked, Xpos, YPos, (float)ChartObjectsDataSets.planetData.Mag[i], (int)Math.Round(ChartObjectsDataSets.planetData.Size[i]), "");
							DSOobject = currentDSOobject.setValues(ChartObjectsDataSets.CatalogueType.Planet, i, Xpos, YPos);
							gChartObjects.Add(DSOobject);
							gGraphics.VALRILINCurrentX = Xpos + 10;
							gGraphics.VALRILINCurrentY = YPos - 10;
							gGraphics.ValrilinPrintText(ChartObjectsDataSets.planetData.pname[i], gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
						}
					}
				}

				// draw comets
				if (chkDisplayComets.Checked == true)
				{
					// Here i holds the orbit inclination and is a double; it is not a loop index.
					// The other locals hold the orbital elements and the outputs of CometCalc.
					double i = 0.0d;
					double omega = 0.0d;
					double w = 0.0d;
					double Tp = 0.0d;
					int Tmonth = 0;
					int Tyear = 0;
					double qval = 0.0d;
					double equinoxDay = 0.5d;
					int equinoxMonth = 1;
					int equinoxYear = 2000;
					double sol2eq_ecl_J;
					int sol2eq_ecl_M;
					int sol2eq_ecl_Y;
					double sol2eq_ecl_T;
					int sol2eq_ecl_Tmonth;
					int sol2eq_ecl_Tyear;

					string solarElongation = "";

					int Jday = 0;
					int Jmonth = 0;
					double RAcurrentObj = 0.0d;
					double Dcurrentobj = 0.0d;
					string radiusVector = "";

					// comets
					double geoEclipticLong = 0.0d;
					double geoEclipticLat = 0.0d;
					string earthDistanceAU = "";

					// CometCalc fills these two by reference, and nothing here reads them
					// afterwards.
					double dummyia = 0.0d;    // unused outputs
					double dummyib = 0.0d;

					// Every comet row is loaded, but only rows flagged DisplayOnCharts are
					// computed and plotted.
					List<MPCcometList> commandResult = dal.getAllCometsAsList(ref Jday, ref Jmonth, "");

					int iRA = 0;
					int iDecl = 0;
					double secDec = 0;
					int rHours = 0;
					int rMinutes = 0;
					double secRA = 0;
					foreach (var rowView in commandResult)
					{
						if (rowView.DisplayOnCharts == true)
						{

							// The invariant culture makes any text element parse with '.' as the
							// decimal point whatever the machine's regional settings are. A
							// malformed value throws and ends the whole method in the catch below.
							i = Convert.ToDouble(rowView.InclinationJ2000Degrees, CultureInfo.InvariantCulture);
							omega = Convert.ToDouble(rowView.LongitudeOfAscendingNodeJ2000Degrees, CultureInfo.InvariantCulture);
							w = Convert.ToDouble(rowView.ArgumentOfPerihelionJ2000Degrees, CultureInfo.InvariantCulture);
							Tp = Convert.ToDouble(rowView.DayOfPerihelionPassage, CultureInfo.InvariantCulture);
							Tmonth = Convert.ToInt32(rowView.MonthOfPerihelionPassage, CultureInfo.InvariantCulture);
							Tyear = Convert.ToInt32(rowView.YearOfPerihelionPassage, CultureInfo.InvariantCulture);
							qval = Convert.ToDouble(rowView.PerihelionDistanceAU, CultureInfo.InvariantCulture);
							// The equinox of the elements (day 0.5 of January 2000) is reset for
							// every row; only the angles, perihelion date and perihelion distance
							// come from the comet list.
							equinoxDay = 0.5d;
							equinoxMonth = 1;
							equinoxYear = 2000;
							// The local date and time are rebuilt with seconds set to zero, then
							// converted to UTC using the zone and daylight-saving flag.
							var currentLocalTime = new DateTime(dateTimeLocation.localYear, dateTimeLocation.localMonth, dateTimeLocation.localDay, dateTimeLocation.localHr, dateTimeLocation.localMin, 0);

							var currentUTCTime = calc.LocalToUTC(currentLocalTime, dateTimeLocation.timeZone, dateTimeLocation.daylightSaving);

							// Day number plus the fraction of a day: (hours * 60 +
							// minutes) / 1440, where 1440 is the number of minutes in a day. The
							// hour and minute are the local ones even though the day, month and
							// year come from the UTC conversion.
							sol2eq_ecl_J = currentUTCTime.Day + (dateTimeLocation.localHr * 60 + dateTimeLocation.localMin) / 1440.0d;
							sol2eq_ecl_M = currentUTCTime.Month;
							sol2eq_ecl_Y = currentUTCTime.Year;
							// The time of observation (T) is given the same value as J, so both
							// date inputs to CometCalc describe the same moment. For example, UTC
							// day 14 with local 21:36 gives 14 + 1296/1440 = 14.9.
							sol2eq_ecl_T = currentUTCTime.Day + (dateTimeLocation.localHr * 60 + dateTimeLocation.localMin) / 1440.0d;
							sol2eq_ecl_Tmonth = currentUTCTime.Month;
							sol2eq_ecl_Tyear = currentUTCTime.Year;

							// get the comets position
							comets.CometCalc(i, omega, w, Tp, Tmonth, Tyear, qval, equinoxDay, equinoxMonth, equinoxYear, sol2eq_ecl_J, sol2eq_ecl_M, sol2eq_ecl_Y, sol2eq_ecl_T, sol2eq_ecl_Tmonth, sol2eq_ecl_Tyear, ref dummyia, ref dummyib, ref radiusVector, ref geoEclipticLong, ref geoEclipticLat, ref earthDistanceAU,
								ref RAcurrentObj, ref Dcurrentobj, ref solarElongation);


							// CometCalc returns the comet's RA and Dec, which are converted here
							// like any catalogue position.
							EvroRio.RADecToAltAzType.RADecResult radecResult = radec.RADecToAltAz(RAcurrentObj, Dcurrentobj, dateTimeLocation.longitudeDegrees, dateTimeLocation.latitudeRads, dateTimeLocation.localDay, dateTimeLocation.localMonth, dateTimeLocation.localYear,
							dateTimeLocation.localTime, dateTimeLocation.daylightSaving, dateTimeLocation.timeZone);

							if (radecResult.Alt > 0.0d)
							{
								var (Xpos, YPos) = calcPlanesphereXYfromAltAZ(radecResult.Alt, radecResult.Az);
								// Comets are always drawn without size or magnitude styling,
								// whatever chkDisplaySizeMagDSO says.
								gdco.DrawDSO(ObneFen.DrawConstObject.DSOCatalogue.Comet, "CMT", false, Xpos, YPos, (float)-99.0d, -99, "");
								DSOobject.Initialize();            // Clear all old values

								calc.DecimalToHMS(RAcurrentObj, ref rHours, ref rMinutes, ref secRA);
								// The declination degrees and minutes land in iRA and iDecl. The
								// two pairs of strings are then formatted the same way as for the
								// Sun.
								calc.DecimalToHMS(Dcurrentobj, ref iRA, ref iDecl, ref secDec);
								// The designation-and-name text is used both as the entry's name
								// and as its description field.
								DSOobject = currentDSOobject.setCometValues(ChartObjectsDataSets.CatalogueType.comet, Xpos, YPos, rowView.DesignationAndName, rHours.ToString("00", CultureInfo.InvariantCulture) + ":" + rMinutes.ToString("00", CultureInfo.InvariantCulture), iRA.ToString("00", CultureInfo.InvariantCulture) + ":" + iDecl.ToString("00", CultureInfo.InvariantCulture), rowView.DesignationAndName, "", "", "", RAcurrentObj, Dcurrentobj);
								gChartObjects.Add(DSOobject);
								gGraphics.VALRILINCurrentX = Xpos + 10;
								gGraphics.VALRILINCurrentY = YPos - 10;
								gGraphics.ValrilinPrintText(rowView.DesignationAndName, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
							}
						}
					}
				}

				if (chkDisplayNGCBest.Checked == true)
				{
					// The loop bound is NGCFinest.Total, and entries are read from index 1.
					for (int i = 1, loopTo1 = ChartObjectsDataSets.NGCFinest.Total; i <= loopTo1; i++)
					{
						// An entry is shown if it has a Caldwell number and the Caldwell setting
						// is on, if it has a Messier number and the Messier setting is on, or if
						// it has neither number. For example, an entry with only a Messier number
						// is skipped when NGCBestDisplayMessier is false.
						if ((ChartObjectsDataSets.NGCFinest.pos[i].CaldwellNbr.Length > 0 & globalSettings.NGCBestDisplayCaldwell) || (ChartObjectsDataSets.NGCFinest.pos[i].MsrNbr.Length > 0 & globalSettings.NGCBestDisplayMessier) || (ChartObjectsDataSets.NGCFinest.pos[i].CaldwellNbr.Length == 0 & ChartObjectsDataSets.NGCFinest.pos[i].MsrNbr.Length == 0))
						{
							ra = ChartObjectsDataSets.NGCFinest.pos[i].RA;
							dec = ChartObjectsDataSets.NGCFinest.pos[i].Dec;
							EvroRio.RADecToAltAzType.RADecResult radecResult = radec.RADecToAltAz(ra, dec, dateTimeLocation.longitudeDegrees, dateTimeLocation.latitudeRads, dateTimeLocation.localDay, dateTimeLocation.localMonth, dateTimeLocation.localYear,
								dateTimeLocation.localTime, dateTimeLocation.daylightSaving, dateTimeLocation.timeZone);
							if (radecResult.Alt > 0.0d)
							{
								var (Xpos, YPos) = calcPlanesphereXYfromAltAZ(radecResult.Alt, radecResult.Az);
								gdco.DrawDSO(ObneFen.DrawConstObject.DSOCatalogue.NGCFinest, ChartObjectsDataSets.NGCFinest.pos[i].chartObjectType, chkDisplaySizeMagDSO.Checked, Xpos, YPos, (float)ChartObjectsDataSets.NGCFinest.pos[i].Magnitude, ChartObjectsDataSets.NGCFinest.pos[i].maxSizeArcMins, "");
								DSOobject = currentDSOobject.setValues(ChartObjectsDataSets.CatalogueType.NGCFinest, i, Xpos, YPos);
								gChartObjects.Add(DSOobject);
								gGraphics.VALRILINCurrentX = Xpos + 10;
								gGraphics.VALRILINCurrentY = YPos - 10;
								// Only "N" gives the NGC prefix; any other value is labelled IC.
								if (ChartObjectsDataSets.NGCFinest.pos[i].ngcoric == "N")
								{
									gGraphics.ValrilinPrintText("NGC " + ChartObjectsDataSets.NGCFinest.pos[i].id, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
								}
								else
								{
									gGraphics.ValrilinPrintText("IC " + ChartObjectsDataSets.NGCFinest.pos[i].id, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
								}
							}
						}
					}

				}

				if (chkDisplayNGC.Checked == true)
				{
					// This is the full NGC2020-1
					string ngcType;
					// This is the full NGC 2021 table, so the filter below decides which of its
					// many entries are converted and drawn.
					int totalObjects = ChartObjectsDataSets.NGC2021.Total;
					for (int i = 1, loopTo3 = totalObjects; i <= loopTo3; i++)
					{
						// ChkNGC2021Filter judges magnitude, X/Y size, status and type against the
						// NGC settings: filter on or off, size and brightness thresholds,
						// unknown-value exclusions, and per-type switches. Only objects that pass
						// are converted to Alt/Az.
						if (ngc2021.ChkNGC2021Filter(ChartObjectsDataSets.NGC2021.pos[i].VMAG, ChartObjectsDataSets.NGC2021.pos[i].Xsize, ChartObjectsDataSets.NGC2021.pos[i].Ysize, ChartObjectsDataSets.NGC2021.pos[i].Status, ChartObjectsDataSets.NGC2021.pos[i].chartObjectType,
							globalSettings.NGCFilterActive, globalSettings.NGCShowIfSmallerThan, globalSettings.NGCShowIfDimmerThan, globalSettings.NGCExcludeUnknownBrightness,
							globalSettings.NGCBrightThreshold, globalSettings.NGCExcludeUnknownSize, globalSettings.NGCSizeThreshold, globalSettings.NGCShowStars, globalSettings.NGCShowGC,
							globalSettings.NGCShowGAL, globalSettings.NGCShowNEB, globalSettings.NGCShowOC, globalSettings.NGCShowPN, globalSettings.NGCShowOther))
						{
							ra = ChartObjectsDataSets.NGC2021.pos[i].RA;
							dec = ChartObjectsDataSets.NGC2021.pos[i].Dec;
							EvroRio.RADecToAltAzType.RADecResult radecResult = radec.RADecToAltAz(ra, dec, dateTimeLocation.longitudeDegrees, dateTimeLocation.latitudeRads, dateTimeLocation.localDay, dateTimeLocation.localMonth, dateTimeLocation.localYear,
								dateTimeLocation.localTime, dateTimeLocation.daylightSaving, dateTimeLocation.timeZone);
							if (radecResult.Alt > 0.0d)
							{
								var (Xpos, YPos) = calcPlanesphereXYfromAltAZ(radecResult.Alt, radecResult.Az);
								// maxSizeArcMins is rounded here before drawing, because DrawDSO
								// takes a whole-number size.
								gdco.DrawDSO(ObneFen.DrawConstObject.DSOCatalogue.NGC2021, ChartObjectsDataSets.NGC2021.pos[i].chartObjectType, chkDisplaySizeMagDSO.Checked, Xpos, YPos, (float)ChartObjectsDataSets.NGC2021.pos[i].VMAG, (int)Math.Round(ChartObjectsDataSets.NGC2021.pos[i].maxSizeArcMins), "");
								DSOobject = currentDSOobject.setValues(ChartObjectsDataSets.CatalogueType.NGC2021, i, Xpos, YPos);
								gChartObjects.Add(DSOobject);
								gGraphics.VALRILINCurrentX = Xpos + 10;
								gGraphics.VALRILINCurrentY = YPos - 10;
								if (ChartObjectsDataSets.NGC2021.pos[i].NGCorIC == "N")
								{
									ngcType = "NGC " + ChartObjectsDataSets.NGC2021.pos[i].no.ToString(CultureInfo.InvariantCulture);
								}
								else
								{
									ngcType = "IC " + ChartObjectsDataSets.NGC2021.pos[i].no.ToString(CultureInfo.InvariantCulture);
								}
								gGraphics.ValrilinPrintText(ngcType, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
							}
						}
					}
				}
			}
			catch (Exception exConstellationObjects)
			{
				EvroRio.AwbMsg.MsgFatal(exConstellationObjects.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		private void drawMoon()
		{
			try
			{
				// MoonXYZ supplies RA and Dec. WhereIsMoon supplies phase, age and rise/set text,
				// and both work from the same picker-derived date and location.
				ValroMex.MoonPoistion MoonXYZ = new ValroMex.MoonPoistion();
				ValroMex.Moon WhereIsMoon = new ValroMex.Moon();

				GetDateTimeLocation.CurrDateTimeLatLong dateTimeLocation = GetDateTimeLocation.GetCurrentDateTimeLatLong(dtpDateLocal.Value, dtpTimeLocal.Value);

				// calculate sky position of moon
				double MoonRA = 0.0d;
				double MoonDec = 0.0d;
				double MoonX = 0.0d;
				double MoonDistanceFromEarth = 0.0d;


				// MoonX and MoonDistanceFromEarth are filled by reference but not used afterwards.
				// The local date, hour and minute come from the pickers.
				MoonXYZ.CalcMoonRADec(dateTimeLocation.localDate, dateTimeLocation.localHr, dateTimeLocation.localMin, dateTimeLocation.timeZone, dateTimeLocation.daylightSaving, dateTimeLocation.latitudeDegrees, dateTimeLocation.longitudeDegrees, ref MoonRA, ref MoonDec, ref MoonX, ref MoonDistanceFromEarth);

				EvroRio.RADecToAltAzType.RADecResult radecResult = radec.RADecToAltAz(MoonRA, MoonDec, dateTimeLocation.longitudeDegrees, dateTimeLocation.latitudeRads, dateTimeLocation.localDay, dateTimeLocation.localMonth, dateTimeLocation.localYear,
					dateTimeLocation.localTime, dateTimeLocation.daylightSaving, dateTimeLocation.timeZone);

				// The last argument is a constant 0. The returned data drives both the chart
				// symbol and the side panel.
				ValroMex.Moon.MoonData currentMoonData = WhereIsMoon.CalcMoonData(dateTimeLocation.localDay, dateTimeLocation.localMonth, dateTimeLocation.localYear, dateTimeLocation.timeZone, dateTimeLocation.daylightSaving, dateTimeLocation.latitudeDegrees, dateTimeLocation.longitudeDegrees, 0);

				// If the Moon is below the horizon these stay at 0, and the chart entry added at
				// the end is then recorded at pixel (0, 0).
				int Xpos = 0;
				int YPos = 0;

				if (radecResult.Alt > 0.0d)
				{
					(Xpos, YPos) = calcPlanesphereXYfromAltAZ(Convert.ToSingle(radecResult.Alt, CultureInfo.InvariantCulture), Convert.ToSingle(radecResult.Az, CultureInfo.InvariantCulture));
					// The chart symbol is drawn at scale 0.5 using the rounded phase percentage
					// and the age in days.
					gdco.DrawMoon(Xpos, YPos, (int)Math.Round(currentMoonData.phasePcnt), (float)currentMoonData.ageDays, 0.5f);
				}
				// The separate Moon panel is repainted every call whether or not the Moon is up.
				// It is filled black, the Moon is drawn at (75, 50) at scale 1, and three text
				// rows are written 18 pixels apart at y = 100, 118 and 136.
				gMoonGraphics.ValrilinFillRectangle(0, 0, picMoonPresence.Width, picMoonPresence.Height, Color.Black);
				gMoondco.DrawMoon(75, 50, (int)Math.Round(currentMoonData.phasePcnt), (float)currentMoonData.ageDays, 1f);
				gMoonGraphics.ValrilinPrintText(currentMoonData.riseSetEvents.pMoonRiseSetMsg, 5, 100, globalSettings.ColourChartObjectText, globalSettings.FontChartGridAxisLabels);
				gMoonGraphics.ValrilinPrintText("Phase: " + Convert.ToInt32(currentMoonData.phasePcnt).ToString(CultureInfo.InvariantCulture) + "%", 5, 118, globalSettings.ColourChartObjectText, globalSettings.FontChartGridAxisLabels);
				gMoonGraphics.ValrilinPrintText("Age: " + currentMoonData.ageDays.ToString("00.0", CultureInfo.InvariantCulture) + " days", 5, 136, globalSettings.ColourChartObjectText, globalSettings.FontChartGridAxisLabels);
				// Assigning the bitmap is what makes the repainted panel appear in the picture
				// box.
				picMoonPresence.Image = gMoonBmp;

				ChartObjectsDataSets.AllChartObjects DSOobject = default(ChartObjectsDataSets.AllChartObjects);
				DSOobject.Initialize();

				int Hours = 0;
				int Mins = 0;
				double Secs = 0d;
				int DecDeg = 0;
				int DecMin = 0;
				double DecSec = 0d;
				calc.DecimalToHMS(MoonRA, ref Hours, ref Mins, ref Secs);
				calc.DecimalToHMS(MoonDec, ref DecDeg, ref DecMin, ref DecSec);
				// Apart from the rise/set message and the phase, which go into the description,
				// the entry is built like the Sun's.
				DSOobject = currentDSOobject.setMoonValues(ChartObjectsDataSets.CatalogueType.Moon, Xpos, YPos, "Moon", Hours.ToString("00", CultureInfo.InvariantCulture) + ":" + Mins.ToString("00", CultureInfo.InvariantCulture), DecDeg.ToString("00", CultureInfo.InvariantCulture) + ":" + DecMin.ToString("00", CultureInfo.InvariantCulture), currentMoonData.riseSetEvents.pMoonRiseSetMsg + "  Phase: " + Convert.ToInt32(currentMoonData.phasePcnt).ToString(CultureInfo.InvariantCulture) + "%", "", "", "", MoonRA, MoonDec);

				gChartObjects.Add(DSOobject);
			}
			catch (Exception exMoon)
			{
				EvroRio.AwbMsg.MsgFatal(exMoon.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		
		/// <summary>
		/// Wraps the shared projection routine by passing the current rotation, the planisphere
		/// radius and the centre point. On an exception it shows the error and returns (0, 0), so
		/// the caller plots at the image origin instead of failing.
		/// </summary>
		public (int Xpos, int Ypos) calcPlanesphereXYfromAltAZ(double pAlt, double pAz)
		{
			try
			{
				int Xpos = 0;
				int Ypos = 0;
				calcPlanesphere.calcPlanesphereXYfromAltAZ(pAlt, pAz, ref Xpos, ref Ypos, gRotationDegrees, gPlanesphereRadius, gPlanesphereCp.X, gPlanesphereCp.Y);
				return (Xpos, Ypos);
			}
			catch (Exception exAzAlt)
			{
				EvroRio.AwbMsg.MsgFatal(exAzAlt.Message, MethodBase.GetCurrentMethod().Name);
				return (0, 0);
			}
		}

		public void keyExit()
		{
			try
			{
				// Closing the form is wrapped so that any exception raised during close is
				// reported rather than propagated.
				this.Close();
			}
			catch (Exception exClose)
			{
				EvroRio.AwbMsg.MsgFatal(exClose.Message, MethodBase.GetCurrentMethod().Name);
			}
		}


		private void starNameLimit_Click(object sender, EventArgs e)
		{
			try
			{
				// Any change to the star naming limit triggers a full chart redraw.
				drawChart();
			}
			catch (Exception exStarNameLimit)
			{
				EvroRio.AwbMsg.MsgFatal(exStarNameLimit.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		private void starMagLimit_Click(object sender, EventArgs e)
		{
			try
			{
				// A change to the magnitude limit likewise triggers a full redraw.
				drawChart();
			}
			catch (Exception exStarMag)
			{
				EvroRio.AwbMsg.MsgFatal(exStarMag.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		private void cmdReset_Click(object sender, EventArgs e)
		{
			try
			{
				// Clearing the rotation restores the planisphere's default orientation for the
				// next projection.
				gRotationDegrees = 0;

				// Formatting the current time and parsing it back gives the present moment
				// truncated to whole seconds. For example, 21:36:07.842 becomes 21:36:07.
				DateTime dt = DateTime.ParseExact(DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) + " " + DateTime.Now.ToString("HH:mm:ss", CultureInfo.InvariantCulture), "dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture);
				// The date picker gets today's date at midnight, and the time picker gets the
				// truncated current time.
				dtpDateLocal.Value = DateTime.Now.Date;
				dtpTimeLocal.Value = dt;

				// The MDI parent's Sun and Moon display is refreshed for the newly set date.
				astro.My.MyProject.Forms.frmMDI.ShowMDITodaysSunAndMoon(dtpDateLocal.Value);

				dtpDateLocal.Focus();
			}
			catch (Exception exReset)
			{
				EvroRio.AwbMsg.MsgFatal(exReset.Message, MethodBase.GetCurrentMethod().Name);
			}
		}
	}
}
