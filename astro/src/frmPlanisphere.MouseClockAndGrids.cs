/*
 * Handles the pointer and clock on the planisphere form and draws its background grids. A pointer
 * move pans the chart on a left drag, turns the pointer position into altitude/azimuth and RA/Dec,
 * hit-tests chart objects in a small box around it, and fills the object picture panel. The draw
 * methods paint onto gGraphics: first the cleared background and outer circle, then the RA/Dec,
 * axis and alt/az layers. drawPlanesphereCircle sets gPlanesphereRadius, which the pointer maths
 * and drawAltAzGrid read. So it must run before them after any size change. The timer keeps the
 * date and time pickers at the current moment.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Reflection;
using System.Timers;
using System.Windows.Forms;
using RalroMex;
using static RalroMex.ChartObjectsDataSets;
using ObneFen;
using EvroRio;
using astro.My;

namespace astro;

public partial class frmPlanisphere : Form
{
    /// <summary>
    /// Runs on every pointer move. It pans if the left button is down, then updates the alt/az and
    /// RA/Dec readouts and the object under the pointer. Any exception goes to AwbMsg.MsgFatal with
    /// this method's name, and the handler returns without rethrowing.
    /// </summary>
    private void picConstVis_MouseMove(object sender, MouseEventArgs e)
    {

        int intLowX;
        int intHighX;
        int intLowY;
        int intHighY;

        double dblAlt=0.0;
        double dblAz=0.0;
        double dblRA=0.0;
        double dblDec=0.0;

        int RAh=0;
        int RAm=0;
        double RAs=0.0;
        int DecD=0;
        int DecM=0;
        double DecS=0.0;

        int xx;
        int yy;
        GetDateTimeLocation.CurrDateTimeLatLong currDateTimeLatLong;

        try
        {
            // The wheel goes to the focused control, and a picture box is focused only when
            // told to: the chart takes the focus while the pointer is over it, so the wheel zooms.
            picPlanisphere.Focus();

            // ===================================================
            // move chart
            // ===================================================
            var loc = e;
            // The drag displacement since gLeftMouseDown is added to gImgMouseClickPos, not to the
            // current offset, so repeated move events don't pile up. Example: base offset
            // (-100,-50), press at (300,200), pointer now at (320,190) gives offset (-80,-60).
            if (loc.Button == MouseButtons.Left)
            {
                var p = loc.Location;
                var intMouseXchange = p.X - gLeftMouseDown.X;
                var intMouseYchange = p.Y - gLeftMouseDown.Y;
                this.gImgCurrOffset.X = this.gImgMouseClickPos.X + intMouseXchange;
                this.gImgCurrOffset.Y = this.gImgMouseClickPos.Y + intMouseYchange;
                // Refresh repaints at once rather than waiting for the next paint message, so the
                // chart follows the pointer during the drag.
                picPlanisphere.Refresh();
            }


            // ===================================================
            // check for point on polygon and display alt / Az
            // ===================================================
            xx = e.X;
            yy = e.Y;
            // Turns control coordinates into bitmap coordinates. Both branches work out xx -
            // offset: with offset -80 and e.X 200 the first gives 200 + 80 = 280, and with offset
            // 30 the second gives 170. The Y test below does the same.
            if (this.gImgCurrOffset.X < 0)
            {
                xx = xx + Math.Abs(this.gImgCurrOffset.X);
            }
            else
            {
                xx = xx - this.gImgCurrOffset.X;
            }
            if (this.gImgCurrOffset.Y < 0)
            {
                yy = yy + Math.Abs(this.gImgCurrOffset.Y);
            }
            else
            {
                yy = yy - this.gImgCurrOffset.Y;
            }

            // The bitmap point is read against the chart centre, radius and rotation.
            // gPlanesphereRadius must already hold the value from the last drawPlanesphereCircle
            // call.
            calcPlanesphere.calcAltAzFromXY(xx, yy, this.gPlanesphereCp.X, this.gPlanesphereCp.Y, this.gPlanesphereRadius, this.gRotationDegrees, ref dblAlt, ref dblAz);

            // "+00;-00" rounds to whole degrees and always shows a sign, and "000" pads the
            // azimuth. Altitude 34.6 and azimuth 7.2 show as "+35 / 007".
            txtAltAz.Text = dblAlt.ToString("+00;-00", CultureInfo.InvariantCulture) + " / " + dblAz.ToString("000", CultureInfo.InvariantCulture);

            // now get RA and Dec from Alt and Az
            currDateTimeLatLong = GetDateTimeLocation.GetCurrentDateTimeLatLong(dtpDateLocal.Value, dtpTimeLocal.Value);

            calcPlanesphere.calcRADecFromAltAz(dblAlt, dblAz,
                                               currDateTimeLatLong.latitudeDegrees, currDateTimeLatLong.longitudeDegrees,
                                               currDateTimeLatLong.localDate, currDateTimeLatLong.localTime,
                                               currDateTimeLatLong.daylightSaving, currDateTimeLatLong.timeZone,
                                               ref dblRA, ref dblDec);

            // The converted position is kept in form fields, so it outlives this event.
            gCurrRA = dblRA;
            gCurrDec = dblDec;
            // The same helper splits both declination degrees and RA hours.
            calc.DecimalToHMS(dblDec, ref DecD, ref DecM, ref DecS);
            calc.DecimalToHMS(dblRA, ref RAh, ref RAm, ref RAs);
            // The sign comes from dblDec and not from DecD. A declination between 0 and -1 degree
            // has a whole-degree part of 0, and an int zero carries no sign, so -0.5 would
            // otherwise print as "+00". Seconds are dropped from the display.
            txtRADec.Text = RAh.ToString("00", CultureInfo.InvariantCulture) +
                            ":" +
                            RAm.ToString("00", CultureInfo.InvariantCulture) +
                            " / " +
                            (dblDec < 0 ? "-" : "+") + Math.Abs(DecD).ToString("00", CultureInfo.InvariantCulture) +
                            ":" +
                            DecM.ToString("00", CultureInfo.InvariantCulture);

            // Clears the current object before the hit test, so a miss leaves no stale catalogue
            // type or number behind.
            currentDSOobject.constCode = "";
            currentDSOobject.chartCatalogueType = ChartObjectsDataSets.CatalogueType.noObject;
            currentDSOobject.nbr = "";
            currentDSOobject.fullDescription = "";

            txtItemDescription.Text = "No object currently under mouse pointer";

            // A 10-by-10 pixel box around the pointer, in the same offset-corrected coordinates as
            // xx and yy. The object positions are compared against these bounds.
            intLowX = xx - 5;
            intHighX = xx + 5;
            intLowY = yy - 5;
            intHighY = yy + 5;
            // On a hit the cursor becomes a cross and the picture panel is rebuilt. On a miss only
            // the cursor changes, so the panel keeps showing the last object found.
            if (checkForMouseObject(intLowX, intHighX, intLowY, intHighY))
            {
                picPlanisphere.Cursor = Cursors.Cross;
                showCurrentObjectImage();
            }
            else
            {
                picPlanisphere.Cursor = Cursors.Arrow;
            }

        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
        }
    }

    /// <summary>
    /// Fills the object picture group from currentDSOobject, using its catalogue type to pick the
    /// image set and build the title. checkForMouseObject must have filled currentDSOobject first.
    /// </summary>
    private void showCurrentObjectImage()
    {
        Image Img = null;
        var objExists = false;
        var objName = "";
        var objMagAndSize = "";

        // When the picture group is hidden no image is looked up at all.
        if (!gbObjectImage.Visible)
            return;
        try
        {
            // Every image lookup is keyed by nbr. Only the image type changes from one catalogue
            // to the next.
            switch (currentDSOobject.chartCatalogueType)
            {
                case ChartObjectsDataSets.CatalogueType.Caldwell:
                    Img = objectImages.getImage(currentDSOobject.nbr, objectImages.imageType.caldwell);
                    objName = "C " + currentDSOobject.nbr + ": " + currentDSOobject.commonName;
                    objMagAndSize = currentDSOobject.magAndSize;
                    objExists = true;
                    break;

                case ChartObjectsDataSets.CatalogueType.Messier:
                    Img = objectImages.getImage(currentDSOobject.nbr, objectImages.imageType.messier);
                    objName = "M " + currentDSOobject.nbr + ": " + currentDSOobject.commonName;
                    objMagAndSize = currentDSOobject.magAndSize;
                    objExists = true;
                    break;

                // For NGC2021 the NGCorIC value "N" selects the NGC set, and any other value,
                // including empty, selects IC. Unlike NGCFinest, the title here leaves out the
                // common name.
                case ChartObjectsDataSets.CatalogueType.NGC2021:
                    if (currentDSOobject.NGCorIC == "N")
                    {
                        Img = objectImages.getImage(currentDSOobject.nbr, objectImages.imageType.ngc);
                        objName = "NGC " + currentDSOobject.nbr;
                        objMagAndSize = currentDSOobject.magAndSize;
                        objExists = true;
                    }
                    else
                    {
                        Img = objectImages.getImage(currentDSOobject.nbr, objectImages.imageType.ic);
                        objName = "IC " + currentDSOobject.nbr;
                        objMagAndSize = currentDSOobject.magAndSize;
                        objExists = true;
                    }

                    break;

                case ChartObjectsDataSets.CatalogueType.NGCFinest:
                    Img = objectImages.getImage(currentDSOobject.nbr, currentDSOobject.NGCorIC == "N" ? objectImages.imageType.ngc : objectImages.imageType.ic);
                    objName = (currentDSOobject.NGCorIC == "N" ? "NGC " : "IC ") + currentDSOobject.nbr + ": " + currentDSOobject.commonName;
                    objMagAndSize = currentDSOobject.magAndSize;
                    objExists = true;
                    break;

                // The planet code is upper-cased with the invariant culture before lookup.
                // objExists stays false, so the branch below discards the fetched image and clears
                // the picture box.
                case ChartObjectsDataSets.CatalogueType.Planet:
                    Img = objectImages.getImage(currentDSOobject.nbr.ToUpper(CultureInfo.InvariantCulture), objectImages.imageType.planet);
                    objName = "Planet " + currentDSOobject.nbr;
                    objExists = false;
                    break;

                case ChartObjectsDataSets.CatalogueType.Star:
                    objName = "Star " + currentDSOobject.nbr;
                    objExists = false;
                    break;

                case ChartObjectsDataSets.CatalogueType.Quasar:
                    objName = "Quasar " + currentDSOobject.nbr;
                    objExists = false;
                    break;

                case ChartObjectsDataSets.CatalogueType.observationListObject:
                    objName = "Observation list";
                    objExists = false;
                    break;

                case ChartObjectsDataSets.CatalogueType.comet:
                    objName = "Comet " + currentDSOobject.fullDescription;
                    objExists = false;
                    break;

                case ChartObjectsDataSets.CatalogueType.constellation:

                    break;

                //No catalogue
                case ChartObjectsDataSets.CatalogueType.noObject:

                    break;
            }

            // For types with no picture the title goes to _gbDSOImage, while the picture branch
            // titles gbObjectImage. constellation and noObject reach here with empty name and
            // magnitude text.
            if (!objExists)
            {
                // Img and the picture box are cleared together, so no earlier object's picture
                // stays on screen under a new title.
                _gbDSOImage.Text = objName;
                LblImgMagSize.Text = objMagAndSize;
                LblNoImageAvailable.Visible = true;
                Img = null;
                picObjectImage.Image = null;
            }
            else
            {
                LblNoImageAvailable.Visible = false;
                gbObjectImage.Text = objName;
                LblImgMagSize.Text = objMagAndSize;
                // The picture box gets whatever getImage returned for this number and type.
                picObjectImage.Image = Img;
            }
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
        }
    }


    /// <summary>
    /// Scans gChartObjects in order, and the first object whose Xpos/YPos falls inside the
    /// inclusive box wins. Its fields are copied into currentDSOobject and its description and
    /// coordinates go into the text boxes. Returns true on a hit. It returns false on a miss, or
    /// after reporting an exception.
    /// </summary>
    private bool checkForMouseObject(int lxLow, int lxHigh, int lyLow, int lyHigh)
    {
        var found = false;
        // Resets the current object first, so a miss leaves noObject and empty strings.
        // showCurrentObjectImage then treats that as nothing to show.
        currentDSOobject.constCode = "";
        currentDSOobject.chartCatalogueType = ChartObjectsDataSets.CatalogueType.noObject;
        currentDSOobject.nbr = "";
        currentDSOobject.fullDescription = "";
        currentDSOobject.magAndSize = "";

        try
        {
            // When several objects sit inside the box, their order in gChartObjects decides which
            // one is picked.
            foreach (var c in gChartObjects)
            {
                // The non-short-circuit & evaluates every term.
                if (((AllChartObjects)c).Xpos >= lxLow & ((AllChartObjects)c).Xpos <= lxHigh & ((AllChartObjects)c).YPos >= lyLow & ((AllChartObjects)c).YPos <= lyHigh)
                {
                    txtItemDescription.Text = ((AllChartObjects)c).oneLineDescription;
                    // Both strings are cut only when both are longer than the cut length, to match
                    // the short readout from the pointer. "12:34:56" becomes "12:34" and
                    // "+12:34:56" becomes "+12:34". If either is shorter, both are shown in full.
                    if (((AllChartObjects)c).RAstr.Length > 5 && ((AllChartObjects)c).Decstr.Length > 6)
                    {
                        txtRADec.Text = ((AllChartObjects)c).RAstr.Substring(0, 5) + " / " + ((AllChartObjects)c).Decstr.Substring(0, 6);
                    }
                    else
                    {
                        txtRADec.Text = ((AllChartObjects)c).RAstr + " / " + ((AllChartObjects)c).Decstr;
                    }

                    // Copies every field that the picture panel and other readers of
                    // currentDSOobject use. Any field left out here would keep the value from an
                    // earlier hit.
                    currentDSOobject.NGCorIC = ((AllChartObjects)c).NGCorIC;
                    currentDSOobject.constCode = ((AllChartObjects)c).constCode;
                    currentDSOobject.constFullName = ((AllChartObjects)c).ConstFullName;
                    currentDSOobject.commonName = ((AllChartObjects)c).commonName;
                    currentDSOobject.chartCatalogueType = ((AllChartObjects)c).type;
                    currentDSOobject.nbr = ((AllChartObjects)c).code;
                    currentDSOobject.fullDescription = ((AllChartObjects)c).fullDescription;
                    currentDSOobject.mag = ((AllChartObjects)c).mag;
                    currentDSOobject.size = ((AllChartObjects)c).size;
                    currentDSOobject.chartObjectType = ((AllChartObjects)c).chartObjectType;
                    currentDSOobject.raStr = ((AllChartObjects)c).RAstr;
                    currentDSOobject.decStr = ((AllChartObjects)c).Decstr;
                    currentDSOobject.raDouble = ((AllChartObjects)c).RA;
                    currentDSOobject.decDouble = ((AllChartObjects)c).Dec;
                    currentDSOobject.magAndSize = ((AllChartObjects)c).magAndSize;
                    txtItemDescription.Text = ((AllChartObjects)c).oneLineDescription;
                    found = true;
                    // Stops at the first match, so later overlapping objects are never looked at.
                    break;
                }
            }
            if (!found)
            {
                txtItemDescription.Text = "No object currently under mouse pointer";
            }
            return found;
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            return false;
        }
    }


    /// <summary>
    /// Moves both pickers to the current moment on each tick. Each picker gets its own DateTime.Now
    /// reading.
    /// </summary>
    private void tmrNow_Tick(object sender, EventArgs e)
    {
        try
        {
            // A redraw makes each object drawn the current one in turn, so it waits while the
            // right-click menu, which acts on the current object, is open.
            if (RightClickMenu.Visible)
                return;
            dtpDateLocal.Value = DateTime.Now;
            dtpTimeLocal.Value = DateTime.Now;
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
        }
    }

    /// <summary>
    /// Clears the whole drawing surface to the chart background and draws the outer circle. It sets
    /// gPlanesphereRadius, which the later grid layers and the pointer conversion depend on, so it
    /// has to run first in a redraw.
    /// </summary>
    private void drawPlanesphereCircle()
    {
        try
        {
            gGraphics.ValrilinClear(globalSettings.ColourChartBackground);
            // The bitmap's shorter side sets the radius. gBmp decides which side that is, while
            // gBitmapVirtualSize gives the length. Example: virtual height 1000 and
            // gPlanesphereMargin 50 give 500 - 50 = 450. Math.Round rounds halves to even, so
            // 450.5 becomes 450.
            if (gBmp.Height < gBmp.Width)
            {
                gPlanesphereRadius = Convert.ToInt32(Math.Round((double)gBitmapVirtualSize.Y / 2 - gPlanesphereMargin));
            }
            else
            {
                gPlanesphereRadius = Convert.ToInt32(Math.Round(gBitmapVirtualSize.X / 2.0 - gPlanesphereMargin));
            }

            gGraphics.ValrilinDrawCircle(gPlanesphereCp.X, gPlanesphereCp.Y, gPlanesphereRadius, globalSettings.ColourChartGridAxisLines);
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);

        }
    }

    /// <summary>
    /// Draws the equatorial grid through radec.RADecToAltAz for the picker date, time and location.
    /// It marks the poles, then draws hour lines, declination circles, declination labels and RA
    /// labels, in that order. Each point is plotted only when its altitude is above the horizon.
    /// </summary>
    private void drawRADecGrid()
    {
        try
        {
            // One buffer is reused for every curve. An hour line adds at most 89 points (-88 to 88
            // in steps of 2) and a declination circle at most 49, well inside 500.
            var points = new Point[500];
            var nPointsNum = 0;
            var currDateTimeLatLong = GetDateTimeLocation.GetCurrentDateTimeLatLong(dtpDateLocal.Value, dtpTimeLocal.Value);
            // stepMajor is the number of RA hours between hour lines, and stepMinor the number of
            // degrees between declination circles. The second zoom test runs after the first, so
            // when both hold, the finer 0.25 h / 2 degree values stand.
            var stepMajor = 1.0;
            var stepMinor = 15.0;
            if (globalSettings.StarChartAutoIncreaseGridOnHighZoom & gZoomAmount > 8.0)
            {
                stepMajor = 0.5;
                stepMinor = 5.0;
            }

            if (globalSettings.StarChartAutoIncreaseGridOnHighZoom & gZoomAmount > gZoomDrawVeryFineGrid)
            {
                stepMajor = 0.25;
                stepMinor = 2.0;
            }

            // i takes only -90 and 90, the celestial poles. A pole gets a small cross and a signed
            // label only when it is above the horizon.
            for (var i = -90; i <= 90; i += 180)
            {
                var res = radec.RADecToAltAz(0.0, i, currDateTimeLatLong.longitudeDegrees, currDateTimeLatLong.latitudeRads,
                                             currDateTimeLatLong.localDay, currDateTimeLatLong.localMonth, currDateTimeLatLong.localYear, currDateTimeLatLong.localTime, currDateTimeLatLong.daylightSaving, currDateTimeLatLong.timeZone);
                var p = calcPlanesphereXYfromAltAZ(res.Alt, res.Az);
                if (res.Alt > 0)
                {
                    gGraphics.ValrilinDrawLine(p.Item1 - 5, p.Item2, p.Item1 + 5, p.Item2, globalSettings.ColourChartGridAltAzLines);
                    gGraphics.ValrilinDrawLine(p.Item1, p.Item2 - 5, p.Item1, p.Item2 + 5, globalSettings.ColourChartGridAltAzLines);
                    gGraphics.ValrilinPrintText(i.ToString("+00;-00", CultureInfo.InvariantCulture) + globalConsts.gDeg, gGraphics.VALRILINCurrentX + 2, gGraphics.VALRILINCurrentY - 5, Color.FromArgb(128, globalSettings.ColourChartGridAltAzLines), globalSettings.FontChartGridAltAzLabels);
                }
            }

            var latStep = 2.0;
            double i2;
            // stepMajor is always positive here, so the test reduces to i2 <= 23.5. The default 1
            // h step draws 24 lines (0 to 23), and 0.5 h draws 48 (0 to 23.5).
            for (i2 = 0.0; stepMajor >= 0.0 ? i2 <= 23.5 : i2 >= 23.5; i2 = i2 + stepMajor)
            {
                // Each hour line runs from -88 to +88 declination in 2-degree steps, stopping
                // short of the poles.
                for (var j = -90.0 + latStep; j <= (double)(90 - 2); j += 2.0)
                {
                    var res = radec.RADecToAltAz(i2, j, currDateTimeLatLong.longitudeDegrees, currDateTimeLatLong.latitudeRads,
                                                 currDateTimeLatLong.localDay, currDateTimeLatLong.localMonth, currDateTimeLatLong.localYear, currDateTimeLatLong.localTime, currDateTimeLatLong.daylightSaving, currDateTimeLatLong.timeZone);
                    if (res.Alt > 0)
                    {
                        var p = calcPlanesphereXYfromAltAZ(res.Alt, res.Az);
                        points[nPointsNum].X = p.Item1;
                        points[nPointsNum++].Y = p.Item2;
                    }
                }

                // A curve needs more than 2 points. Fewer are dropped, so that they are not joined
                // into the next line's curve. The count passed is nPointsNum - 2.
                if (nPointsNum > 2)
                {
                    gGraphics.ValrilinDrawCurve(points, Color.FromArgb(128, globalSettings.ColourChartGridRADecLines), nPointsNum - 2, 1, 0.5f);
                }
                // Resets the count so the next line starts at the front of the buffer instead of
                // adding to this one.
                nPointsNum = 0;
            }

            nPointsNum = 0;
            // Declination circles run from -90 + stepMinor to 90 - stepMinor. The default 15 gives
            // 11 circles, from -75 to +75 with the equator included.
            for (i2 = -90.0 + stepMinor; stepMinor >= 0.0 ? i2 <= 90.0 - stepMinor : i2 >= 90.0 - stepMinor; i2 = i2 + stepMinor)
            {
                // RA runs from 0 to 24 h in half-hour steps (latStep / 4). Both ends are included,
                // so a circle wholly above the horizon starts and ends at the same place.
                for (var j = 0.0; j <= 24.0; j += latStep / 4.0)
                {
                    var res = radec.RADecToAltAz(j, i2, currDateTimeLatLong.longitudeDegrees, currDateTimeLatLong.latitudeRads,
                                                 currDateTimeLatLong.localDay, currDateTimeLatLong.localMonth, currDateTimeLatLong.localYear, currDateTimeLatLong.localTime, currDateTimeLatLong.daylightSaving, currDateTimeLatLong.timeZone);
                    if (res.Alt > 0)
                    {
                        var p = calcPlanesphereXYfromAltAZ(res.Alt, res.Az);
                        points[nPointsNum].X = p.Item1;
                        points[nPointsNum++].Y = p.Item2;
                    }
                }

                if (nPointsNum > 2)
                {
                    gGraphics.ValrilinDrawCurve(points, Color.FromArgb(128, globalSettings.ColourChartGridRADecLines), nPointsNum - 2, 1, 0.5f);
                }
                nPointsNum = 0;
            }

            var labelSkip = 0;
            // Puts one declination label per hour step on each circle. The label sits half a step
            // along in RA so it falls between hour lines.
            for (i2 = -90.0 + stepMinor; stepMinor >= 0.0 ? i2 <= 90.0 - stepMinor : i2 >= 90.0 - stepMinor; i2 += stepMinor)
            {
                for (var j = 0.0; stepMajor >= 0.0 ? j <= 23.5 : j >= 23.5; j = j + stepMajor)
                {
                    // Inside ±75 degrees every label is drawn. Beyond that, labelSkip counts 1 to
                    // 5 through skipped labels and resets to 0 on the sixth, so only one in six is
                    // drawn. The counter carries across circles. Only the finer grids (±85, ±88)
                    // reach this branch.
                    if (!(i2 < -75.0 | i2 > 75.0))
                        labelSkip = 0;
                    else if (labelSkip++ > 4)
                        labelSkip = 0;

                    if (labelSkip != 0)
                        continue;

                    var res = radec.RADecToAltAz(j + stepMajor / 2.0, i2, currDateTimeLatLong.longitudeDegrees, currDateTimeLatLong.latitudeRads,
                                                 currDateTimeLatLong.localDay, currDateTimeLatLong.localMonth, currDateTimeLatLong.localYear, currDateTimeLatLong.localTime, currDateTimeLatLong.daylightSaving, currDateTimeLatLong.timeZone);
                    // Only labels below the horizon are skipped here, so a point at exactly 0
                    // degrees altitude is still labelled.
                    if (res.Alt < 0)
                        continue;

                    var p = calcPlanesphereXYfromAltAZ(res.Alt, res.Az);
                    gGraphics.VALRILINCurrentX = p.Item1;
                    gGraphics.VALRILINCurrentY = p.Item2;
                    gGraphics.ValrilinPrintText(i2.ToString("+00;-00", CultureInfo.InvariantCulture) + globalConsts.gDeg, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, Color.FromArgb(128, globalSettings.ColourChartGridRADecLines), globalSettings.FontChartGridRADecLabels);
                }
            }

            // lonMax caps the declination at which RA hour labels are placed: 75 degrees by
            // default and 80 on either finer grid.
            var lonMax = 75;
            if (globalSettings.StarChartAutoIncreaseGridOnHighZoom & gZoomAmount > 8.0)
            {
                lonMax = 80;
            }

            if (globalSettings.StarChartAutoIncreaseGridOnHighZoom & gZoomAmount > gZoomDrawVeryFineGrid)
            {
                lonMax = 80;
            }

            for (var j = 0.0; stepMajor >= 0.0 ? j <= 23.5 : j >= 23.5; j = j + stepMajor)
            {
                // With stepMinor 15, j2 runs -85, -70, … 80, and labels are placed at j2 + 7.5.
                // The lonMax test checks j2, not the shifted declination, so -85 and 80 are
                // dropped.
                for (var j2 = -85.0; stepMinor >= 0.0 ? j2 <= 85.0 : j2 >= 85.0; j2 = j2 + stepMinor)
                {
                    var res = radec.RADecToAltAz(j + 0.0, j2 + stepMinor / 2.0, currDateTimeLatLong.longitudeDegrees, currDateTimeLatLong.latitudeRads,
                                                 currDateTimeLatLong.localDay, currDateTimeLatLong.localMonth, currDateTimeLatLong.localYear, currDateTimeLatLong.localTime, currDateTimeLatLong.daylightSaving, currDateTimeLatLong.timeZone);
                    if (res.Alt <= 0 || !(Math.Abs(j2) <= lonMax))
                        continue;

                    var p = calcPlanesphereXYfromAltAZ(res.Alt, res.Az);
                    gGraphics.VALRILINCurrentX = p.Item1;
                    gGraphics.VALRILINCurrentY = p.Item2;
                    // "00.0" shows the hour with one decimal, so 5.5 prints as "05.5 hr".
                    gGraphics.ValrilinPrintText(j.ToString("00.0", CultureInfo.InvariantCulture) + " hr", gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, Color.FromArgb(128, globalSettings.ColourChartGridRADecLines), globalSettings.FontChartGridRADecLabels);
                }
            }
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
        }
    }

    /// <summary>
    /// Draws the horizon frame: optional N-S and E-W lines through the chart with altitude labels,
    /// azimuth ticks and degree labels around the horizon, and the four compass words. Label
    /// positions are nudged by gRotationDegrees.
    /// </summary>
    private void drawAxis()
    {
        try
        {
            // Above zoom 8 the azimuth labels come three times as often, at a third of the default
            // interval.
            var lineInterval = Convert.ToInt32(gZoomAmount > 8.0 ? gAzLineDegreesIntervalDefault / 3 : gAzLineDegreesIntervalDefault);
            int defaultAltDegrees;
            (int, int) p2;
            (int, int) p3;
            (int, int) p;
            (int, int) p4;
            (int, int) p5;
            (int, int) p6;

            int Az;
            int alt;
            (int, int) p7;
            if (chkDisplayAxisGrid.Checked)
            {
                // Both cross lines join opposite azimuths at altitude -1 rather than 0.
                p5 = calcPlanesphereXYfromAltAZ(-1.0, 0.0);
                p6 = calcPlanesphereXYfromAltAZ(-1.0, 180.0);
                gGraphics.ValrilinDrawLine(p5.Item1, p5.Item2, p6.Item1, p6.Item2, Color.FromArgb(128, globalSettings.ColourChartGridAxisLines));
                p2 = calcPlanesphereXYfromAltAZ(-1.0, 90.0);
                p3 = calcPlanesphereXYfromAltAZ(-1.0, 270.0);
                gGraphics.ValrilinDrawLine(p2.Item1, p2.Item2, p3.Item1, p3.Item2, Color.FromArgb(128, globalSettings.ColourChartGridAxisLines));
                gGraphics.ValrilinPrintText("90" + globalConsts.gDeg, gPlanesphereCp.X, gPlanesphereCp.Y, Color.FromArgb(128, globalSettings.ColourChartGridAltAzLines), globalSettings.FontChartGridAltAzLabels);
                // Puts altitude labels 10 to 80 along azimuths 0, 90, 180 and 270, eight on each.
                Az = 0;
                while (Az <= 270)
                {
                    for (alt = 10; alt <= 80; alt += 10)
                    {
                        p7 = calcPlanesphereXYfromAltAZ(alt, Az);
                        gGraphics.ValrilinPrintText(alt.ToString(CultureInfo.InvariantCulture) + globalConsts.gDeg, p7.Item1, p7.Item2, Color.FromArgb(128, globalSettings.ColourChartGridAltAzLines), globalSettings.FontChartGridAltAzLabels);
                    }

                    Az += 90;
                }
            }

            var i2 = 0;
            // Ticks run from 1 degree above to 1 degree below the horizon (0.5 when zoomed), with
            // the label at -4 (-2 when zoomed). Azimuths go from 0 to 345 in steps of
            // lineInterval.
            while (lineInterval >= 0 ? i2 <= 345 : i2 >= 345)
            {
                (int,int) ps;
                (int,int) pe1;
                if (gZoomAmount > 8.0)
                {
                    ps = calcPlanesphereXYfromAltAZ(0.5, i2);
                    pe1 = calcPlanesphereXYfromAltAZ(-0.5, i2);
                }
                else
                {
                    ps = calcPlanesphereXYfromAltAZ(1.0, i2);
                    pe1 = calcPlanesphereXYfromAltAZ(-1.0, i2);
                }

                gGraphics.ValrilinDrawLine(ps.Item1, ps.Item2, pe1.Item1, pe1.Item2, Color.FromArgb(128, globalSettings.ColourChartGridAxisLines));
                (int,int) pos;
                if (gZoomAmount > 8.0)
                {
                    pos = calcPlanesphereXYfromAltAZ(-2.0, i2);
                }
                else
                {
                    pos = calcPlanesphereXYfromAltAZ(-4.0, i2);
                }

                gGraphics.VALRILINCurrentX = pos.Item1;
                gGraphics.VALRILINCurrentY = pos.Item2;
                // A label to the left of the chart centre is moved 20 pixels further left.
                if (gGraphics.VALRILINCurrentX < gPlanesphereCp.X)
                {
                    gGraphics.VALRILINCurrentX = gGraphics.VALRILINCurrentX - 20;
                }

                gGraphics.ValrilinPrintText(i2.ToString(CultureInfo.InvariantCulture) + globalConsts.gDeg, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartGridAxisLines, globalSettings.FontChartGridAxisLabels);
                i2 += lineInterval;
            }

            // The compass words sit 10 degrees below the horizon, or 4 when zoomed in.
            defaultAltDegrees = Convert.ToInt32(gZoomAmount > 8.0 ? -4 : -10);
            p = calcPlanesphereXYfromAltAZ(defaultAltDegrees, 0.0);
            gGraphics.VALRILINCurrentX = p.Item1;
            gGraphics.VALRILINCurrentY = p.Item2;
            // Each compass word gets its own offset by rotation range. Example: at rotation 0,
            // NORTH and SOUTH move 30 pixels left and WEST moves 10 right.
            if (gRotationDegrees == 0)
            {
                gGraphics.VALRILINCurrentX = gGraphics.VALRILINCurrentX - 30;
            }

            if (gRotationDegrees > 0 & gRotationDegrees < 180)
            {
                gGraphics.VALRILINCurrentX = gGraphics.VALRILINCurrentX - gPlanesphereMargin;
            }

            gGraphics.ValrilinPrintText("NORTH", gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, Color.FromArgb(128, globalSettings.ColourChartGridAxisLines), gNESWFont);
            p2 = calcPlanesphereXYfromAltAZ(defaultAltDegrees, 90.0);
            gGraphics.VALRILINCurrentX = p2.Item1;
            gGraphics.VALRILINCurrentY = p2.Item2;
            // EAST moves 10 pixels right when the rotation is strictly between 90 and 270.
            // Otherwise it moves 50 left.
            if (gRotationDegrees > 90 & gRotationDegrees < 270)
            {
                gGraphics.VALRILINCurrentX = gGraphics.VALRILINCurrentX + 10;
            }
            else
            {
                gGraphics.VALRILINCurrentX = gGraphics.VALRILINCurrentX - 50;
            }

            gGraphics.ValrilinPrintText("EAST", gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, Color.FromArgb(128, globalSettings.ColourChartGridAxisLines), gNESWFont);
            p3 = calcPlanesphereXYfromAltAZ(defaultAltDegrees, 180.0);
            gGraphics.VALRILINCurrentX = p3.Item1;
            gGraphics.VALRILINCurrentY = p3.Item2;
            if (gRotationDegrees == 0)
            {
                gGraphics.VALRILINCurrentX = gGraphics.VALRILINCurrentX - 30;
            }

            if (gRotationDegrees > 180 & gRotationDegrees < 360)
            {
                gGraphics.VALRILINCurrentX = gGraphics.VALRILINCurrentX - gPlanesphereMargin;
            }

            gGraphics.ValrilinPrintText("SOUTH", gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, Color.FromArgb(128, globalSettings.ColourChartGridAxisLines), gNESWFont);
            p4 = calcPlanesphereXYfromAltAZ(defaultAltDegrees, 270.0);
            gGraphics.VALRILINCurrentX = p4.Item1;
            gGraphics.VALRILINCurrentY = p4.Item2;
            if (gRotationDegrees == 0)
            {
                gGraphics.VALRILINCurrentX = gGraphics.VALRILINCurrentX + 10;
            }

            if (gRotationDegrees > 90 & gRotationDegrees < 270)
            {
                gGraphics.VALRILINCurrentX = gGraphics.VALRILINCurrentX - 50;
            }

            gGraphics.ValrilinPrintText("WEST", gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, Color.FromArgb(128, globalSettings.ColourChartGridAxisLines), gNESWFont);
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
        }
    }

    /// <summary>
    /// Draws the horizon grid: a cross at the zenith, altitude circles, azimuth spokes, then
    /// altitude and azimuth labels thinned by zoom. Above zoom 8 it adds 80 and 85 degree labels.
    /// It reads gPlanesphereRadius, so drawPlanesphereCircle must have run first.
    /// </summary>
    private void drawAltAzGrid()
    {
        try
        {

            int i2;
            var altStep = gAltCircleDegreesInterval;
            var azStep = gAzLineDegreesInterval;
            // A circle's radius is altitude × gPlanesphereMargin × radius / 5400. Example: radius
            // 450, margin 60 and altitude 30 give 30 × 60 × 450 / 5400 = 150 pixels.
            var scaleFactor = gPlanesphereRadius / 5400.0; /* scaling factor to convert degrees to screen pixels */
            // Zoomed in with auto-grid on, the steps become fixed at 5 degrees of altitude and 10
            // of azimuth, whatever the settings hold.
            if (globalSettings.StarChartAutoIncreaseGridOnHighZoom && gZoomAmount > 8.0)
            {
                altStep = 5;
                azStep = 10;
            }

            gGraphics.ValrilinDrawLine(gPlanesphereCp.X - 5, gPlanesphereCp.Y, gPlanesphereCp.X + 5, gPlanesphereCp.Y, globalSettings.ColourChartGridAltAzLines);
            gGraphics.ValrilinDrawLine(gPlanesphereCp.X, gPlanesphereCp.Y - 5, gPlanesphereCp.X, gPlanesphereCp.Y + 5, globalSettings.ColourChartGridAltAzLines);
            gGraphics.ValrilinPrintText("90" + globalConsts.gDeg, gGraphics.VALRILINCurrentX + 2, gGraphics.VALRILINCurrentY - 5, globalSettings.ColourChartGridAltAzLines, globalSettings.FontChartGridAltAzLabels);
            var last = 90 - altStep;
            // Circles are drawn from altStep up to 90 - altStep, which leaves out both 0 and 90.
            for (i2 = altStep; altStep >= 0 ? i2 <= last : i2 >= last; i2 += altStep)
            {
                gGraphics.ValrilinDrawCircle(gPlanesphereCp.X, gPlanesphereCp.Y, Convert.ToInt32(Math.Round(i2 * gPlanesphereMargin * scaleFactor)), Color.FromArgb(128, globalSettings.ColourChartGridAltAzLines));
            }

            // Spokes run from altitude 80 (85 when zoomed) down to 0, every azStep degrees from 0
            // to 355.
            for (i2 = 0; azStep >= 0 ? i2 <= 355 : i2 >= 355; i2 += azStep)
            {
                (int,int) ps;
                if (gZoomAmount > 8.0)
                {
                    ps = calcPlanesphereXYfromAltAZ(85.0, i2);
                }
                else
                {
                    ps = calcPlanesphereXYfromAltAZ(80.0, i2);
                }

                var p = calcPlanesphereXYfromAltAZ(0.0, i2);
                gGraphics.ValrilinDrawLine(ps.Item1, ps.Item2, p.Item1, p.Item2, Color.FromArgb(128, globalSettings.ColourChartGridAltAzLines));
            }

            // Unzoomed, first flips at every azimuth, so only every other position gets an
            // altitude label. first2 flips once per ring, and azimuth labels need both flags.
            // Zoomed in, both stay true and every label is drawn. Neither kind is drawn on the
            // 80-degree ring.
            var first = true;
            var first2 = true;
            for (i2 = altStep; altStep >= 0 ? i2 <= 80 : i2 >= 80; i2 += altStep)
            {
                for (var j = 0; azStep >= 0 ? j <= 355 : j >= 355; j += azStep)
                {
                    var p = calcPlanesphereXYfromAltAZ(i2, j + azStep / 2.0);
                    gGraphics.VALRILINCurrentX = p.Item1;
                    gGraphics.VALRILINCurrentY = p.Item2;
                    if (first & i2 < 80)
                    {
                        gGraphics.ValrilinPrintText(i2.ToString("00", CultureInfo.InvariantCulture) + globalConsts.gDeg, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, Color.FromArgb(128, globalSettings.ColourChartGridAltAzLines), globalSettings.FontChartGridAltAzLabels);
                    }

                    if (first2 & first & i2 < 80)
                    {
                        var p2 = calcPlanesphereXYfromAltAZ(i2 + altStep / 2.0, j);
                        gGraphics.VALRILINCurrentX = p2.Item1;
                        gGraphics.VALRILINCurrentY = p2.Item2;
                        gGraphics.ValrilinPrintText(j.ToString("000", CultureInfo.InvariantCulture) + globalConsts.gDeg, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, Color.FromArgb(128, globalSettings.ColourChartGridAltAzLines), globalSettings.FontChartGridAltAzLabels);
                    }

                    first = Convert.ToBoolean(gZoomAmount > 8.0 || !first);
                }

                first2 = Convert.ToBoolean(gZoomAmount > 8.0 || !first2);
            }

            // Only the zoomed view goes on, to label 80 and 85 degrees, which the loop above never
            // labels.
            if (!(gZoomAmount > 8.0))
                return;

            for (var j = 0; j <= 270; j += 90)
            {
                for (var k = 80; k <= 85; k += 5)
                {
                    // These labels sit half an azimuth step past each cardinal direction, like the
                    // altitude labels above.
                    var p = calcPlanesphereXYfromAltAZ(k, j + azStep / 2.0);
                    gGraphics.VALRILINCurrentX = p.Item1;
                    gGraphics.VALRILINCurrentY = p.Item2;
                    gGraphics.ValrilinPrintText(k.ToString("00", CultureInfo.InvariantCulture) + globalConsts.gDeg, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, Color.FromArgb(128, globalSettings.ColourChartGridAltAzLines), globalSettings.FontChartGridAltAzLabels);
                }
            }
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
        }
    }
}
