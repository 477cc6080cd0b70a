/*
 * Draws the layers of the alt-az sky chart: constellation names, figures and borders, the Messier,
 * Caldwell, NGC/IC and observing-list objects, the planets, Sun and Moon, and the celestial
 * equator, ecliptic and poles. For each position, calcXYfromRADec turns RA/Dec into screen x/y
 * plus alt/az. isAltAzInProectionView then decides whether the item is drawn through gGraphics or
 * gdco. Most drawn objects are also appended to gChartObjects with their screen position, and
 * constellation label positions are kept in gConstPos. Line layers depend on the pen position held
 * in gGraphics.VALRILINCurrentX/Y, and every method reports any exception through AwbMsg.MsgFatal,
 * which ends that layer at the failing entry.
 */
#nullable disable
using RalroMex;
using static RalroMex.ChartObjectsDataSets;
using ObneFen;
using EvroRio;
using ValroMex;
using DalnoLor;
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Windows.Forms;

namespace astro;

public partial class FrmChartAltAzView : Form
{
    /// <summary>
    /// Writes each visible constellation name near its mid RA/Dec. It also stores the label's
    /// screen position and a rounded altitude and azimuth in gConstPos under the same 1-based index
    /// as the constellations array.
    /// </summary>
    private void drawConstellationNames()
    {
        int outX = 0;
        int outY = 0;
        double zone;
        int d;
        int m;
        int y;
        int h;
        int n;
        int s;
        double decimalTime;
        double alt = 0;
        double az = 0;
        try
        {
            // TotalHours turns the user's offset into fractional hours, so an offset of +10:30
            // becomes 10.5.
            double timeZone = globalSettings.UserTZ.TotalHours;
            int daylightSaving = 0;
            // Daylight saving is passed on as 1 or 0, decided by the selected date and time in the
            // user's time zone.
            if (globalSettings.UserTZInfo.IsDaylightSavingTime(dtpDateLocal.Value.Date + dtpTimeLocal.Value.TimeOfDay))
                daylightSaving = 1;
            // The constellation tables are 1-based, so the loop runs from 1 to totalConst
            // inclusive and index 0 is never read.
            for (int i = 1, loopTo = ChartObjectsDataSets.totalConst; i <= loopTo; i++)
            {
                calcXYfromRADec(ChartObjectsDataSets.constellations[i].MidRA, ChartObjectsDataSets.constellations[i].MidDec, ref outX, ref outY, ref alt, ref az);
                if (isAltAzInProectionView(az, alt))
                {
                    // The label is moved TEXT_OFF pixels right and TEXT_OFF pixels up from the
                    // point, because screen y grows downward.
                    gGraphics.VALRILINCurrentX = outX + TEXT_OFF;
                    gGraphics.VALRILINCurrentY = outY - TEXT_OFF;
                    // gConstPos keeps the unshifted point rather than the label origin.
                    gConstPos[i].X = outX;
                    gConstPos[i].Y = outY;
                    gGraphics.ValrilinPrintText(ChartObjectsDataSets.constellations[i].Name, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartConstNames, globalSettings.FontChartConstellationName);
                    // Despite its name, zone holds the observer's latitude converted to radians,
                    // which RADecToAltAz takes in the place after longitude.
                    zone = gCalc.DegreesToRads(gObserversLatitude);
                    d = dtpDateLocal.Value.Day;
                    m = dtpDateLocal.Value.Month;
                    y = dtpDateLocal.Value.Year;
                    h = dtpTimeLocal.Value.Hour;
                    n = dtpTimeLocal.Value.Minute;
                    s = dtpTimeLocal.Value.Second;
                    // Date and time come from two separate pickers: day, month and year from the
                    // date picker, and hour, minute and second from the time picker.
                    decimalTime = gCalc.HmsToDecimal(h, n, s);
                    RADecToAltAzType.RADecResult result = gradec.RADecToAltAz(ChartObjectsDataSets.constellations[i].MidRA, ChartObjectsDataSets.constellations[i].MidDec, gObserversLongitude, zone, d, m, y, decimalTime, daylightSaving, timeZone);

                    // Alt and Az are stored as whole degrees, so 45.5 rounds to 46 under
                    // Math.Round's default banker's rounding and 44.5 rounds to 44.
                    gConstPos[i].Alt = (int)Math.Round(result.Alt);
                    gConstPos[i].Az = (int)Math.Round(result.Az);
                }
            }
        }
        catch (Exception ex)
        {
            // The method name is read through reflection so the message names the layer that
            // failed.
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    /// <summary>
    /// Draws the constellation stick figures as a polyline that is broken whenever a new figure
    /// starts. Each point either moves the pen or draws a line from the pen's current position.
    /// </summary>
    private void drawConstellationShapes()
    {
        int i;
        int outX = 0;
        int outY = 0;
        // Holds the code of the figure being drawn. Starting it empty forces the first visible
        // point to be a move instead of a line.
        string ConstCode = "";
        double alt = 0.0d;
        double az = 0.0d;
        try
        {
            for (i = 1; i <= ChartObjectsDataSets.totalConstFigPts; i++)
            {
                calcXYfromRADec(ChartObjectsDataSets.constFigure[i].Ra, ChartObjectsDataSets.constFigure[i].Dec, ref outX, ref outY, ref az, ref alt);
                if (isAltAzInProectionView(alt, az))
                {
                    // A new stroke starts when the point is the first of its sequence or belongs
                    // to another constellation. The null-coalescing treats null and empty codes as
                    // equal, and the non-short-circuit | evaluates both tests. A point outside the
                    // view neither draws nor moves the pen, so the next visible point of the same
                    // figure is joined to the last visible one.
                    if ((ChartObjectsDataSets.constFigure[i].seq == 1) | (ConstCode ?? "") != (ChartObjectsDataSets.constFigure[i].ConstCode ?? ""))
                    {
                        gGraphics.VALRILINCurrentX = outX;
                        gGraphics.VALRILINCurrentY = outY;
                        ConstCode = ChartObjectsDataSets.constFigure[i].ConstCode;
                    }
                    else
                        gGraphics.ValrilinDrawLineTo(outX, outY, globalSettings.ColourChartConstShapes, 1, DashStyle.Solid, (float[])null);
                }
            }
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    /// <summary>
    /// Draws the Messier objects and their "M n" labels, and records each visible one in
    /// gChartObjects for later lookup by screen position.
    /// </summary>
    private void drawMessier()
    {
        int i, outX = 0, outY = 0;
        double alt = 0, az = 0;
        try
        {
            // The bound is the fixed count 110, with entries read at indices 1 to 110 of the
            // messier array.
            for (i = 1; i <= 110; i++)
            {
                calcXYfromRADec(ChartObjectsDataSets.messier[i].RA, ChartObjectsDataSets.messier[i].Dec, ref outX, ref outY, ref alt, ref az);
                if (isAltAzInProectionView(az, alt))
                {
                    // The last two values give DrawDSO the magnitude and the largest size in arc
                    // minutes. The checkbox decides whether DrawDSO uses them.
                    gdco.DrawDSO(DrawConstObject.DSOCatalogue.Messier, ChartObjectsDataSets.messier[i].chartObjectType, chkDisplaySizeMagDSO.Checked, outX, outY, Convert.ToSingle(ChartObjectsDataSets.messier[i].Mag), ChartObjectsDataSets.messier[i].maxSizeArcMins, "");
                    gGraphics.VALRILINCurrentX = outX + TEXT_OFF;
                    gGraphics.VALRILINCurrentY = outY - TEXT_OFF;
                    gGraphics.ValrilinPrintText("M " + ChartObjectsDataSets.messier[i].no.ToString(CultureInfo.InvariantCulture), gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                    // setValues keeps only the catalogue type, the array index and the screen
                    // point, so any later lookup has to go back to the messier array through i.
                    newObject = currentDSOobject.setValues(CatalogueType.Messier, i, outX, outY);
                    gChartObjects.Add(newObject);
                }
            }
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    /// <summary>
    /// Draws the eight planets from planetData at the chosen date, with their names as labels, and
    /// adds each visible one to gChartObjects.
    /// </summary>
    private void drawPlanets()
    {
        double alt = 0, az = 0;
        int d, m, y, h, n, s;
        int outX = 0, outY = 0;
        // This local instance hides the gCalc member within this method.
        Calculatiions gCalc = new Calculatiions();
        try
        {
            double timeZone = globalSettings.UserTZ.TotalHours;
            int daylightSaving = 0;
            if (globalSettings.UserTZInfo.IsDaylightSavingTime(dtpDateLocal.Value.Date + dtpTimeLocal.Value.TimeOfDay))
                daylightSaving = 1;
            double latitude = globalSettings.UserLatitude;
            double longitude = globalSettings.UserLongitude;
            // Runs once before the loop. The loop then reads RA, Dec, Mag, Size and pname for
            // indices 1 to 8 from planetData.
            gPlanets.CalcPlanetPositions(dtpDateLocal.Value, timeZone, daylightSaving, latitude, longitude);
            for (int i = 1; i <= 8; i++)
            {
                d = dtpDateLocal.Value.Day;
                m = dtpDateLocal.Value.Month;
                y = dtpDateLocal.Value.Year;
                h = dtpTimeLocal.Value.Hour;
                n = dtpTimeLocal.Value.Minute;
                s = dtpTimeLocal.Value.Second;
                double decimalTime = gCalc.HmsToDecimal(h, n, s);
                double lat = gCalc.DegreesToRads(gObserversLatitude);
                calcXYfromRADec(ChartObjectsDataSets.planetData.RA[i], ChartObjectsDataSets.planetData.Dec[i], ref outX, ref outY, ref az, ref alt);
                // Here alt and az are rounded to whole degrees before the view test, unlike the
                // other layers, which pass the doubles.
                if (isAltAzInProectionView((int)Math.Round(alt), (int)Math.Round(az)))
                {
                    // Every planet uses the same "PLT" object type, and its Size is rounded to an
                    // int for the size value.
                    gdco.DrawDSO(DrawConstObject.DSOCatalogue.Planets, "PLT", chkDisplaySizeMagDSO.Checked, outX, outY, Convert.ToSingle(ChartObjectsDataSets.planetData.Mag[i]), (int)Math.Round(ChartObjectsDataSets.planetData.Size[i]), "");
                    gGraphics.VALRILINCurrentX = outX + TEXT_OFF;
                    gGraphics.VALRILINCurrentY = outY - TEXT_OFF;
                    gGraphics.ValrilinPrintText(ChartObjectsDataSets.planetData.pname[i], gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                    newObject = currentDSOobject.setValues(CatalogueType.Planet, i, outX, outY);
                    gChartObjects.Add(newObject);
                }
            }
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    /// <summary>
    /// Draws the loaded Caldwell entries with "C n" labels and records each visible one under
    /// CatalogueType.Caldwell.
    /// </summary>
    private void drawCaldwell()
    {
        int i;
        int outX = 0;
        int outY = 0;
        new currentDSOobject();
        double alt = 0;
        double az = 0;
        try
        {
            // CaldwellNbrLoaded bounds the loop, so only entries that were loaded are drawn, from
            // index 1 upward.
            for (i = 1; i <= ChartObjectsDataSets.CaldwellNbrLoaded; i++)
            {
                var loopTo = ChartObjectsDataSets.caldwell[i];
                calcXYfromRADec(loopTo.RA, loopTo.Dec, ref outX, ref outY, ref alt, ref az);
                if (isAltAzInProectionView(az, alt))
                {
                    gdco.DrawDSO(DrawConstObject.DSOCatalogue.Caldwell, ChartObjectsDataSets.caldwell[i].chartObjectType, chkDisplaySizeMagDSO.Checked, outX, outY, Convert.ToSingle(ChartObjectsDataSets.caldwell[i].Mag), ChartObjectsDataSets.caldwell[i].maxSizeArcMins, "");
                    gGraphics.VALRILINCurrentX = outX + TEXT_OFF;
                    gGraphics.VALRILINCurrentY = outY - TEXT_OFF;
                    gGraphics.ValrilinPrintText("C " + ChartObjectsDataSets.caldwell[i].no.ToString(CultureInfo.InvariantCulture), gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                    newObject = currentDSOobject.setValues(CatalogueType.Caldwell, i, outX, outY);
                    gChartObjects.Add(newObject);
                }
            }
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    /// <summary>
    /// Draws the NGCFinest list. Entries that also carry a Caldwell or Messier number are shown
    /// only when the matching setting is on.
    /// </summary>
    private void drawNGCFinest()
    {
        int outX = 0, outY = 0;
        double alt = 0, az = 0;
        try
        {
            int loopTo = ChartObjectsDataSets.NGCFinest.Total;
            for (int i = 1, loopTo1 = loopTo; i <= loopTo1; i++)
            {
                // An entry passes if it has a Caldwell number and NGCBestDisplayCaldwell is on, or
                // if it has a Messier number and NGCBestDisplayMessier is on, or if it has
                // neither. An entry with only a Messier number and NGCBestDisplayMessier off makes
                // all three tests false, so it is skipped.
                if ((ChartObjectsDataSets.NGCFinest.pos[i].CaldwellNbr.Length > 0 & globalSettings.NGCBestDisplayCaldwell) | (ChartObjectsDataSets.NGCFinest.pos[i].MsrNbr.Length > 0 & globalSettings.NGCBestDisplayMessier) | (ChartObjectsDataSets.NGCFinest.pos[i].CaldwellNbr.Length == 0 & ChartObjectsDataSets.NGCFinest.pos[i].MsrNbr.Length == 0))
                {
                    calcXYfromRADec(ChartObjectsDataSets.NGCFinest.pos[i].RA, ChartObjectsDataSets.NGCFinest.pos[i].Dec, ref outX, ref outY, ref alt, ref az);
                    if (isAltAzInProectionView(az, alt))
                    {
                        gdco.DrawDSO(DrawConstObject.DSOCatalogue.NGCFinest, ChartObjectsDataSets.NGCFinest.pos[i].chartObjectType, chkDisplaySizeMagDSO.Checked, outX, outY, Convert.ToSingle(ChartObjectsDataSets.NGCFinest.pos[i].Magnitude), ChartObjectsDataSets.NGCFinest.pos[i].maxSizeArcMins, "");
                        gGraphics.VALRILINCurrentX = outX + TEXT_OFF;
                        gGraphics.VALRILINCurrentY = outY - TEXT_OFF;
                        // An ngcoric value of exactly "N" gives an "NGC " prefix. Any other value,
                        // including empty, gives "IC ".
                        if (ChartObjectsDataSets.NGCFinest.pos[i].ngcoric == "N")
                            gGraphics.ValrilinPrintText("NGC " + ChartObjectsDataSets.NGCFinest.pos[i].id, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                        else
                            gGraphics.ValrilinPrintText("IC " + ChartObjectsDataSets.NGCFinest.pos[i].id, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                        newObject = currentDSOobject.setValues(CatalogueType.NGCFinest, i, outX, outY);
                        gChartObjects.Add(newObject);
                    }
                }
            }
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    /// <summary>
    /// Draws the user's observing-list objects, labelled "OBL: " plus their designation, and
    /// records each visible one under CatalogueType.observationListObject.
    /// </summary>
    private void drawMyObjects()
    {
        int x = 0, y = 0;
        double alt = 0, az = 0;
        try
        {
            int Loop1 = 1;
            int Loop2 = ChartObjectsDataSets.ObsListNbrLoaded;
            for (int i = Loop1; i <= Loop2; i++)
            {
                var loopTo = ChartObjectsDataSets.ObsListObjects[i];
                TypeObservationListObjects newMyObjList = loopTo;
                TypeObservationListObjects ObsListObjects = ChartObjectsDataSets.ObsListObjects[i];
                calcXYfromRADec(ChartObjectsDataSets.ObsListObjects[i].RA, ChartObjectsDataSets.ObsListObjects[i].Dec, ref x, ref y, ref az, ref alt);
                if (isAltAzInProectionView(alt, az))
                {
                    gdco.DrawDSO(DrawConstObject.DSOCatalogue.ObservingList, ChartObjectsDataSets.ObsListObjects[i].chartObjectType, chkDisplaySizeMagDSO.Checked, x, y, Convert.ToSingle(ChartObjectsDataSets.ObsListObjects[i].Mag), ChartObjectsDataSets.ObsListObjects[i].maxSizeArcMins, "");
                    gGraphics.VALRILINCurrentX = x + TEXT_OFF;
                    // Unlike the other layers, this label stays level with the object and is only
                    // moved right by TEXT_OFF.
                    gGraphics.VALRILINCurrentY = y;
                    gGraphics.ValrilinPrintText("OBL: " + ChartObjectsDataSets.ObsListObjects[i].designation, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                    // The stored index i refers back into ObsListObjects, which is 1-based like
                    // the other tables.
                    newObject = currentDSOobject.setValues(CatalogueType.observationListObject, i, x, y);
                    gChartObjects.Add(newObject);
                }
            }
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    /// <summary>
    /// Draws the NGC/IC catalogue entries that pass the user's NGC filter settings and labels each
    /// one "NGC n" or "IC n".
    /// </summary>
    private void drawNGCandICobjects()
    {
        int i;
        int outX = 0;
        int outY = 0;
        EvroRio.NGC2021 NGC2021 = new EvroRio.NGC2021();
        double alt = 0;
        double az = 0;
        string s;
        try
        {
            for (i = 1; i <= ChartObjectsDataSets.NGC2021.Total; i++)
            {
                // Filtering happens before projection, so rejected entries never reach
                // calcXYfromRADec. The filter receives the entry's magnitude, sizes, status and
                // type together with every NGC display setting.
                if (NGC2021.ChkNGC2021Filter(ChartObjectsDataSets.NGC2021.pos[i].VMAG, ChartObjectsDataSets.NGC2021.pos[i].Xsize, ChartObjectsDataSets.NGC2021.pos[i].Ysize, ChartObjectsDataSets.NGC2021.pos[i].Status, ChartObjectsDataSets.NGC2021.pos[i].chartObjectType, globalSettings.NGCFilterActive, globalSettings.NGCShowIfSmallerThan, globalSettings.NGCShowIfDimmerThan, globalSettings.NGCExcludeUnknownBrightness, globalSettings.NGCBrightThreshold, globalSettings.NGCExcludeUnknownSize, globalSettings.NGCSizeThreshold, globalSettings.NGCShowStars, globalSettings.NGCShowGC, globalSettings.NGCShowGAL, globalSettings.NGCShowNEB, globalSettings.NGCShowOC, globalSettings.NGCShowPN, globalSettings.NGCShowOther))
                {
                    calcXYfromRADec(ChartObjectsDataSets.NGC2021.pos[i].RA, ChartObjectsDataSets.NGC2021.pos[i].Dec, ref outX, ref outY, ref alt, ref az);
                    if (isAltAzInProectionView(az, alt))
                    {
                        // maxSizeArcMins is rounded to an int here before being passed to DrawDSO.
                        gdco.DrawDSO(DrawConstObject.DSOCatalogue.NGC2021, ChartObjectsDataSets.NGC2021.pos[i].chartObjectType, chkDisplaySizeMagDSO.Checked, outX, outY, Convert.ToSingle(ChartObjectsDataSets.NGC2021.pos[i].VMAG), (int)Math.Round(ChartObjectsDataSets.NGC2021.pos[i].maxSizeArcMins), "");
                        gGraphics.VALRILINCurrentX = outX + TEXT_OFF;
                        gGraphics.VALRILINCurrentY = outY - TEXT_OFF;
                        // NGCorIC equal to "N" selects the NGC prefix, and any other value selects
                        // IC. The number is formatted with the invariant culture.
                        if (ChartObjectsDataSets.NGC2021.pos[i].NGCorIC == "N")
                            s = "NGC " + ChartObjectsDataSets.NGC2021.pos[i].no.ToString(CultureInfo.InvariantCulture);
                        else
                            s = "IC " + ChartObjectsDataSets.NGC2021.pos[i].no.ToString(CultureInfo.InvariantCulture);
                        gGraphics.ValrilinPrintText(s, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                        newObject = currentDSOobject.setValues(CatalogueType.NGC2021, i, outX, outY);
                        gChartObjects.Add(newObject);
                    }
                }
            }
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    /// <summary>
    /// Marks the celestial equator as separate dots at declination 0. It does not draw a joined
    /// line.
    /// </summary>
    private void drawCelestialEquator()
    {
        try
        {
            double az = 0.0D, alt = 0.0D;
            int outX = 0, outY = 0;
            // RA steps by a tenth of an hour, so the dots sit 1.5 degrees apart around the circle.
            for (double ra = 0.0D; ra <= 23.9D; ra += 0.1D)
            {
                calcXYfromRADec(ra, 0.0D, ref outX, ref outY, ref alt, ref az);
                // A dot is plotted only when the az value that calcXYfromRADec wrote back is
                // positive. No isAltAzInProectionView test is used here.
                if (az > 0.0D)
                    gGraphics.ValrilinDrawPoint(outX, outY, globalSettings.ColourChartCelestialEquatorLine, globalSettings.chartCelestialEquatorDotSize);
            }
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    /// <summary>
    /// Draws the ecliptic as a closed dashed line through the Sun's noon positions at sampled dates
    /// across the chart year.
    /// </summary>
    private void drawEcliptic()
    {
        try
        {
            double timeZone = globalSettings.UserTZ.TotalHours;
            int daylightSaving = 0;
            // Latitude is converted to radians for RADecToAltAz, while longitude is passed in
            // degrees.
            double latitude = gCalc.DegreesToRads(globalSettings.UserLatitude);
            int d = dtpDateLocal.Value.Day;
            int m = dtpDateLocal.Value.Month;
            int y = dtpDateLocal.Value.Year;
            int h = dtpTimeLocal.Value.Hour;
            int n = dtpTimeLocal.Value.Minute;
            int s = dtpTimeLocal.Value.Second;
            double decimalTime = gCalc.HmsToDecimal(h, n, s);
            int outX = 0;
            int outY = 0;
            double longDgr = 0d;
            double ra = 0d;
            double dec = 0d;
            double alt = 0d;
            double az = 0d;
            Sun sun = new Sun();
            int ptIndx = 0;
            if (globalSettings.UserTZInfo.IsDaylightSavingTime(dtpDateLocal.Value.Date + dtpTimeLocal.Value.TimeOfDay))
                daylightSaving = 1;
            // The outer loop runs over months 1 to 12, and the inner value takes days 1, 6, 11,
            // 16, 21 and 26. This gives 72 dates at 12:00 and the same order of day, month and
            // year as drawSun's SunRADec call.
            for (int yr = 1; yr <= 12; yr++)
            {
                for (int mth = 1; mth <= 26; mth += 5)
                {
                    // mid day
                    sun.SunRADec(mth, yr, y, 12, 0, globalSettings.UserTZ.TotalHours, daylightSaving, ref ra, ref dec, ref longDgr);
                    // This conversion uses the chart's own date and time, not the sampled date,
                    // because the line is the Sun's yearly path as the sky stands at the chosen
                    // moment.
                    RADecToAltAzType.RADecResult result = gradec.RADecToAltAz(ra, dec, globalSettings.UserLongitude, latitude, d, m, y, decimalTime, daylightSaving, timeZone);
                    az = (int)Math.Round(result.Az);
                    calcXYfromRADec(ra, dec, ref outX, ref outY, ref az, ref result.Alt);
                    // Points fill gSunEclipticPts from index 0 to 71 in date order.
                    gSunEclipticPts[ptIndx] = new Point(outX, outY);
                    ptIndx = ptIndx + 1;
                }
                // Copies point 0 to the next free slot without advancing ptIndx, so each month
                // overwrites it. After the last month, index 72 equals index 0 and the curve
                // closes, which needs the array to have at least 73 elements.
                gSunEclipticPts[ptIndx] = new Point((Size)gSunEclipticPts[0]);
            }

            // draw lines
            using (var p = new Pen(globalSettings.ColourChartEclipticLine, 1.0f))
            {
                // configure a line
                gGraphics.GraphicsObject.SmoothingMode = SmoothingMode.HighQuality;
                p.DashStyle = DashStyle.Dash;
                // A tension of 0 makes DrawCurve join the points with straight segments.
                gGraphics.GraphicsObject.DrawCurve(p, gSunEclipticPts, 0f);
            }
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    /// <summary>
    /// Marks the north and south celestial poles, at RA 0 and Dec +90 and -90, when each lies above
    /// the horizon.
    /// </summary>
    private void drawCelestialPoles()
    {
        try
        {
            int outX = 0, outY = 0;
            // GetCurrentDateTimeLatLong bundles the picker date and time with the observer's
            // location, time zone and daylight-saving flag into one value for the calls below.
            GetDateTimeLocation.CurrDateTimeLatLong currLocation = GetDateTimeLocation.GetCurrentDateTimeLatLong(dtpDateLocal.Value, dtpTimeLocal.Value);
            RADecToAltAzType.RADecResult result = gradec.RADecToAltAz(0.0D, 90.0D, currLocation.longitudeDegrees, currLocation.latitudeRads, currLocation.localDay, currLocation.localMonth, currLocation.localYear, currLocation.localTime, currLocation.daylightSaving, currLocation.timeZone);
            // The fields of result are passed by ref, so the Alt tested next is the value left
            // there by calcXYfromRADec.
            calcXYfromRADec(0.0D, 90.0D, ref outX, ref outY, ref result.Az, ref result.Alt);
            if (result.Alt > 0.0d)
                gdco.DrawCelestialPole(outX, outY, "NCP", 15);
            result = gradec.RADecToAltAz(0.0D, -90.0D, currLocation.longitudeDegrees, currLocation.latitudeRads, currLocation.localDay, currLocation.localMonth, currLocation.localYear, currLocation.localTime, currLocation.daylightSaving, currLocation.timeZone);
            calcXYfromRADec(0.0D, -90.0D, ref outX, ref outY, ref result.Az, ref result.Alt);
            // The south pole is shown only under the same positive-altitude test as the north
            // pole, so at most one is normally drawn for an observer off the equator.
            if (result.Alt > 0.0d)
                gdco.DrawCelestialPole(outX, outY, "SCP", 15);
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    /// <summary>
    /// Draws the Sun at its noon position for the chosen date and records it in gChartObjects. The
    /// record carries its coordinates, rise and set text, magnitude and apparent size.
    /// </summary>
    private void drawSun()
    {
        try
        {
            double timeZone = globalSettings.UserTZ.TotalHours;
            int daylightSaving = 0;
            double lat = gCalc.DegreesToRads(globalSettings.UserLatitude);
            int d = dtpDateLocal.Value.Day;
            int m = dtpDateLocal.Value.Month;
            int y = dtpDateLocal.Value.Year;
            int h = dtpTimeLocal.Value.Hour;
            int n = dtpTimeLocal.Value.Minute;
            int s = dtpTimeLocal.Value.Second;
            double decimalTime = gCalc.HmsToDecimal(h, n, s);
            double alt = 0.0D;
            int outX = 0;
            int outY = 0;
            double longDgr = 0.0D;
            double ra = 0.0D;
            double dec = 0.0D;
            double az = 0.0D;
            Sun sun = new Sun();
            TimeZoneInfo localZone = TimeZoneInfo.FindSystemTimeZoneById(globalSettings.UserTZInfo.Id);
            if (globalSettings.UserTZInfo.IsDaylightSavingTime(dtpDateLocal.Value.Date + dtpTimeLocal.Value.TimeOfDay))
                daylightSaving = 1;
            // Rebuilds the picker date and time as one DateTime by formatting and parsing with a
            // fixed invariant pattern, so the user's culture cannot change the field order.
            DateTime dtLocal = DateTime.ParseExact(dtpDateLocal.Value.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) + " " + dtpTimeLocal.Value.ToString("HH:mm:ss", CultureInfo.InvariantCulture), "dd/MM/yyyy HH:mm:ss", CultureInfo.InvariantCulture);
            TimeZoneInfo.ConvertTimeToUtc(dtLocal, localZone);
            // SunRiseSet must run before the record is built, because RiseStrHorizon and
            // SetStrHorizon are read from it there.
            sun.SunRiseSet(dtLocal, daylightSaving, globalSettings.UserTZ.TotalHours, globalSettings.UserLongitude, globalSettings.UserLatitude);
            // The position is taken at 12:00 local on the chosen day, not at the picker time,
            // while the alt-az conversion below uses the picker time.
            sun.SunRADec(dtLocal.Day, dtLocal.Month, dtLocal.Year, 12, 0, globalSettings.UserTZ.TotalHours, daylightSaving, ref ra, ref dec, ref longDgr);
            RADecToAltAzType.RADecResult result = gradec.RADecToAltAz(ra, dec, globalSettings.UserLongitude, lat, d, m, y, decimalTime, daylightSaving, timeZone);
            az = (int)Math.Round(result.Az);
            calcXYfromRADec(ra, dec, ref outX, ref outY, ref az, ref alt);
            // The non-short-circuit | means the Sun is also drawn outside the view whenever
            // SolarSystemShowPlanetsAndSunBelowHorizon is on.
            if (isAltAzInProectionView(alt, result.Az) | globalSettings.SolarSystemShowPlanetsAndSunBelowHorizon)
                gdco.DrawSun(outX, outY);
            gGraphics.ValrilinPrintText("Sun", outX + 15, outY - 10, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
            int RAh = 0;
            int RAm = 0;
            double RAs = 0.0D;
            int Dech = 0;
            int Decm = 0;
            double Decs = 0.0D;
            // The same routine splits declination into degrees and minutes. The "00" format pads
            // each part, so parts 5 and 3 become "05:03".
            gCalc.DecimalToHMS(ra, ref RAh, ref RAm, ref RAs);
            gCalc.DecimalToHMS(dec, ref Dech, ref Decm, ref Decs);

            // add to chartObjects list
            newObject = currentDSOobject.setSunValues(CatalogueType.Star, outX, outY, "Sun", RAh.ToString("00", CultureInfo.InvariantCulture) + ":" + RAm.ToString("00", CultureInfo.InvariantCulture), Dech.ToString("00", CultureInfo.InvariantCulture) + ":" + Decm.ToString("00", CultureInfo.InvariantCulture), "Sun Rise: " + sun.RiseStrHorizon + ", set: " + sun.SetStrHorizon, (-26.74d).ToString(), "31'27 - 32'32", "", ra, dec);
            // The entry is added even when the Sun was not drawn.
            gChartObjects.Add(newObject);
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    /// <summary>
    /// Draws the Moon with its phase and age when it is above the horizon. It then adds a Moon
    /// record to gChartObjects in every case, holding its coordinates and a rise/set and phase
    /// message.
    /// </summary>
    private void drawMoon()
    {
        try
        {
            MoonPoistion moonPos = new MoonPoistion();
            Moon moonData = new Moon();
            Moon.MoonData moonDat;
            GetDateTimeLocation.CurrDateTimeLatLong currLocation = GetDateTimeLocation.GetCurrentDateTimeLatLong(dtpDateLocal.Value, dtpTimeLocal.Value);
            double moonRA = 0, moonDec = 0, moonRADec = 0, lngDgr = 0;
            // Hour and minute are narrowed to Int16 for CalcMoonRADec. The Moon's RA and Dec come
            // back through the ref arguments.
            moonPos.CalcMoonRADec(currLocation.localDate, Convert.ToInt16(currLocation.localHr), Convert.ToInt16(currLocation.localMin), currLocation.timeZone, currLocation.daylightSaving, currLocation.latitudeDegrees, currLocation.longitudeDegrees, ref moonRA, ref moonDec, ref moonRADec, ref lngDgr);
            RADecToAltAzType.RADecResult result = gradec.RADecToAltAz(moonRA, moonDec, currLocation.longitudeDegrees, currLocation.latitudeRads, currLocation.localDay, currLocation.localMonth, currLocation.localYear, currLocation.localTime, currLocation.daylightSaving, currLocation.timeZone);
            moonDat = moonData.CalcMoonData(currLocation.localDay, currLocation.localMonth, currLocation.localYear, currLocation.timeZone, currLocation.daylightSaving, currLocation.latitudeDegrees, currLocation.longitudeDegrees, 0.0d);
            int outX = 0, outY = 0;
            double az = 0, alt = 0;
            // Drawing is gated first on the altitude from RADecToAltAz. When that altitude is not
            // positive, outX and outY stay 0, and the record below is added at that point.
            if (result.Alt > 0.0d)
            {
                calcXYfromRADec(moonRA, moonDec, ref outX, ref outY, ref az, ref alt);
                // Inside the altitude gate, the view test or the below-horizon setting decides the
                // drawing. The phase percentage is rounded to an int.
                if (isAltAzInProectionView(alt, az) | globalSettings.SolarSystemShowPlanetsAndSunBelowHorizon)
                    gdco.DrawMoon(outX, outY, (int)Math.Round(moonDat.phasePcnt), Convert.ToSingle(moonDat.ageDays), 0.5f);
            }
            AllChartObjects newChartObject;
            newChartObject = default;
            newChartObject.Initialize();
            int RAh = 0;
            int RAm = 0;
            double RAs = 0;
            int Dech = 0;
            int Decm = 0;
            double Decs = 0;
            gCalc.DecimalToHMS(moonRA, ref RAh, ref RAm, ref RAs);
            gCalc.DecimalToHMS(moonDec, ref Dech, ref Decm, ref Decs);
            // The phase in the message is converted with Convert.ToInt32, which also rounds half
            // to even, so 49.5 shows as 50.
            newChartObject = currentDSOobject.setMoonValues(CatalogueType.Moon, outX, outY, "Moon", RAh.ToString("00", CultureInfo.InvariantCulture) + ":" + RAm.ToString("00", CultureInfo.InvariantCulture), Dech.ToString("00", CultureInfo.InvariantCulture) + ":" + Decm.ToString("00", CultureInfo.InvariantCulture), moonDat.riseSetEvents.pMoonRiseSetMsg + "  Phase: " + Convert.ToInt32(moonDat.phasePcnt).ToString(CultureInfo.InvariantCulture) + "%", "", "", "", moonRA, moonDec);

            // add to chartObjects list
            gChartObjects.Add(newChartObject);
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    /// <summary>
    /// Draws constellation boundaries as dashed outlines. Each outline is closed back to its first
    /// visible point when the next one starts.
    /// </summary>
    private void drawConstellationBorders()
    {
        int outX = 0;
        int outY = 0;
        int startOutX = 0;
        int startOutY = 0;
        string ConstCode = "";
        double alt = 0.0d;
        double az = 0.0d;
        try
        {
            ConstCode = "";
            int loopTo = ChartObjectsDataSets.TotalBoundaryPts;
            for (int i = 1; i <= loopTo; i++)
            {
                calcXYfromRADec(ChartObjectsDataSets.ConstBoundaryPoints[i].Ra, ChartObjectsDataSets.ConstBoundaryPoints[i].Dec, ref outX, ref outY, ref az, ref alt);
                if (isAltAzInProectionView(alt, az))
                {
                    // A change of code starts a new outline. Point 16 of "SER" also starts one,
                    // which splits that code's boundary into two outlines.
                    if ((ChartObjectsDataSets.ConstBoundaryPoints[i].const_code ?? "") != (ConstCode ?? "") | (ChartObjectsDataSets.ConstBoundaryPoints[i].const_code == "SER" & ChartObjectsDataSets.ConstBoundaryPoints[i].seq == 16))
                    {
                        // Before moving on, the previous outline is closed by a line back to its
                        // stored start. The empty-code check skips this for the very first
                        // outline.
                        if (!string.IsNullOrEmpty(ConstCode))
                            gGraphics.ValrilinDrawLineTo(startOutX, startOutY, globalSettings.ColourChartConstBorderLine, 1, DashStyle.Dash, null);
                        gGraphics.VALRILINCurrentX = outX;
                        gGraphics.VALRILINCurrentY = outY;
                        // The start point is remembered so the closing line can be drawn when the
                        // next outline begins.
                        startOutX = outX;
                        startOutY = outY;
                        ConstCode = ChartObjectsDataSets.ConstBoundaryPoints[i].const_code;
                    }
                    else
                        gGraphics.ValrilinDrawLineTo(outX, outY, globalSettings.ColourChartConstBorderLine, 1, DashStyle.Dash, null);
                }
            }
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }
}
