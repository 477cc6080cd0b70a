/*
 * Draws catalogue stars, quasars, G2V stars, double stars, variable stars and constellation figure
 * lines onto the chart through gGraphics, and handles the mouse and find actions on that chart.
 * Each draw method filters a 1-based catalogue array by the visible RA/Dec window and magnitude,
 * draws a symbol and often a label, and appends an AllChartObjects record with its pixel position
 * to gChartObjects. Mouse-move handling turns the pointer into RA/Dec and alt/az, then hit-tests
 * gChartObjects and copies the match into the shared currentDSOobject. showCurrentObjectImage
 * reads currentDSOobject, so it gives useful output only after a hit test has filled it. Every
 * method catches its own exceptions and reports them through AwbMsg.MsgFatal with the method name.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Windows.Forms;
using static astro.constDataItems;
using static RalroMex.ChartObjectsDataSets;
using static ObneFen.DrawConstObject;
using EvroRio;
using RalroMex;
using DalnoLor;
using static EvroRio.RADecToAltAzType;

namespace astro
{
    public partial class frmConstellationsView : System.Windows.Forms.Form
    {


        /// <summary>
        /// Draws each loaded bright quasar that falls inside the RA/Dec window and is no fainter
        /// than pMagMax, records it for hit testing, labels it with name and magnitude, and counts
        /// the drawn ones in QuasarCt.
        /// </summary>
        private void drawQuasars(double pRaMin, double pRAMax, double pDecMin, double pDecMax, int pMagMax)
        {
            double RA, Dec, mag;
            int lx = 0, ly = 0;
            AllChartObjects myAllChartObjects = default;
            try
            {
                // The counter is zeroed on every call, so it holds only the quasars drawn in this
                // pass.
                QuasarCt = 0;
                // The array is read from index 1 to brightQuasarsNbrLoaded, so index 0 is never
                // used.
                for (int lp = 1, loopTo = brightQuasarsNbrLoaded; lp <= loopTo; lp++)
                {
                    // The magnitude is stored as text and parsed with the invariant culture, so
                    // "15.3" reads as 15.3 whatever the user's locale. An entry that cannot be
                    // parsed throws, and the catch below then ends the whole loop.
                    mag = Convert.ToDouble(brightQuasars[lp].mag, CultureInfo.InvariantCulture);
                    RA = brightQuasars[lp].RA;
                    Dec = brightQuasars[lp].Dec;
                    if (isRAandDecInRange(RA, Dec, pRaMin, pRAMax, pDecMin, pDecMax) & mag <= pMagMax)
                    {
                        // lx and ly are passed by ref and this call leaves the object's pixel
                        // position in them, which the next line stores. Convert.ToInt32 rounds
                        // halves to even, so magnitude 14.5 becomes 14 and 15.5 becomes 16.
                        drawConstellationObject(DSOCatalogue.Quasar, "QSR", RA, Dec, ref lx, ref ly, Convert.ToInt32(mag), -99, "");
                        myAllChartObjects = currentDSOobject.setValues(CatalogueType.Quasar, lp, lx, ly);
                        gChartObjects.Add(myAllChartObjects);
                        // The label is placed 12 pixels right of and 12 pixels above the symbol.
                        gGraphics.VALRILINCurrentX = lx + 12;
                        gGraphics.VALRILINCurrentY = ly - 12;
                        gGraphics.ValrilinPrintText("Qsr " + brightQuasars[lp].ObjectName + " m" + brightQuasars[lp].mag, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);

                        QuasarCt += 1;
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Draws the G2V stars inside the RA/Dec window that are no fainter than pMagMax, records
        /// each one, labels it with its magnitude, and counts them in StarsG2VCt.
        /// </summary>
        private void drawG2VStars(double pRaMin, double pRAMax, double pDecMin, double pDecMax, int pMagMax)
        {
            double RA, Dec, mag;
            AllChartObjects myAllChartObjects = default;
            int lx = 0, ly = 0;
            try
            {
                StarsG2VCt = 0;
                for (int lp = 1, loopTo = G2VStarsTotal; lp <= loopTo; lp++)
                {
                    mag = ChartObjectsDataSets.G2VStars[lp].Mag;
                    RA = ChartObjectsDataSets.G2VStars[lp].RA;
                    Dec = ChartObjectsDataSets.G2VStars[lp].Dec;
                    if (isRAandDecInRange(RA, Dec, pRaMin, pRAMax, pDecMin, pDecMax) & mag <= pMagMax)
                    {
                        drawConstellationObject(ObneFen.DrawConstObject.DSOCatalogue.Stars, "G2V", RA, Dec, ref lx, ref ly, Convert.ToInt32(mag), -99, "");
                        myAllChartObjects = currentDSOobject.setValues(CatalogueType.G2Vstar, lp, lx, ly);
                        gChartObjects.Add(myAllChartObjects);
                        gGraphics.VALRILINCurrentX = lx + 12;
                        gGraphics.VALRILINCurrentY = ly - 12;
                        // The magnitude is printed with the invariant culture so the decimal
                        // separator is always a dot.
                        gGraphics.ValrilinPrintText("G2V Mag " + ChartObjectsDataSets.G2VStars[lp].Mag.ToString(CultureInfo.InvariantCulture), gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                        StarsG2VCt += 1;
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Draws the main star catalogue. A star is drawn if it is in the window and no fainter
        /// than pMagMax, and either showStars is ticked or showStars is off while
        /// showSkyScanAlignmentStars is on and the star is flagged "Y". Names are drawn down to
        /// pMagNamesMax, and alignment stars get an extra label.
        /// </summary>
        private void drawStars(double pRaMin, double pRAMax, double pDecMin, double pDecMax, int pMagMax, int pMagNamesMax)
        {
            double RA, Dec;
            string sname = "";
            double mag;
            AllChartObjects myAllChartObjects = default;
            int lx = 0, ly = 0;
            try
            {
                StarsCt = 0;
                for (int lp = 1, loopTo = starsMag9.TotalStars; lp <= loopTo; lp++)
                {
                    mag = starsMag9.pos[lp].MagVisual;
                    RA = starsMag9.pos[lp].RA;
                    Dec = starsMag9.pos[lp].Dec;
                    // The trimmed name is used only when names are shown, so the alignment label
                    // below is just " ALIGN" when names are off.
                    if (showStarNames.Checked == true)
                    {
                        sname = starsMag9.pos[lp].Name.Trim();
                    }
                    else
                    {
                        sname = "";
                    }

                    // With C# precedence this reads as (inRange & bright) && (showStars |
                    // (!showStars & alignOption & flag "Y")). When showStars is off, only flagged
                    // alignment stars pass.
                    if (isRAandDecInRange(RA, Dec, pRaMin, pRAMax, pDecMin, pDecMax) & mag <= pMagMax && showStars.Checked | !showStars.Checked & showSkyScanAlignmentStars.Checked & starsMag9.pos[lp].skyscanAlignYN == "Y")
                    {
                        // The spectral type is passed on so the symbol drawing can use it. The
                        // bright-star label "BS" marks this catalogue.
                        drawConstellationObject(ObneFen.DrawConstObject.DSOCatalogue.Stars, "BS", RA, Dec, ref lx, ref ly, Convert.ToInt32(mag), -99, starsMag9.pos[lp].SpectralType);
                        myAllChartObjects = currentDSOobject.setValues(CatalogueType.Star, lp, lx, ly);
                        gChartObjects.Add(myAllChartObjects);
                        // A name is drawn only if names are shown, the star is at least as bright
                        // as pMagNamesMax and the trimmed name is not empty. For example, with
                        // pMagNamesMax 3, a magnitude 4.2 star keeps its symbol but gets no name.
                        if ((showStarNames.Checked) & mag <= pMagNamesMax & sname.Length > 0)
                        {
                            // named star
                            gGraphics.VALRILINCurrentX = myAllChartObjects.Xpos + 12;
                            gGraphics.VALRILINCurrentY = myAllChartObjects.YPos - 12;
                            gGraphics.ValrilinPrintText(sname, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                        }
                        // This label goes to the same offset as the name label, so when both apply
                        // the " ALIGN" text is printed over the name. This counter is added to but
                        // not zeroed in this method.
                        if ((showSkyScanAlignmentStars.Checked) & starsMag9.pos[lp].skyscanAlignYN == "Y")
                        {
                            gGraphics.VALRILINCurrentX = myAllChartObjects.Xpos + 12;
                            gGraphics.VALRILINCurrentY = myAllChartObjects.YPos - 12;
                            gGraphics.ValrilinPrintText(sname + " ALIGN", gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                            SkyScanAlignStarsCt += 1;
                        }
                        StarsCt += 1;
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Tests whether a position lies in a declination band and an RA range that may wrap past 0
        /// hours. When pRAmin &lt; pRAmax the RA must lie between them. When pRAmin &gt; pRAmax the
        /// range wraps, so with min 22 and max 2, RA 23 and RA 1 pass and RA 12 fails. Equal bounds
        /// match nothing.
        /// </summary>
        private static bool isRAandDecInRange(double pRA, double pDec, double pRAmin, double pRAmax, double pDecmin, double pDecmax)
        {
            try
            {
                var inRange = false;
                // Both bounds are inclusive. The non-short-circuit & and | evaluate every
                // comparison, and & binds tighter than |, which keeps the two RA cases apart.
                if ((pDec >= pDecmin & pDec <= pDecmax) & (pRAmin < pRAmax & pRA >= pRAmin & pRA <= pRAmax | (pRAmin > pRAmax & (pRA >= pRAmin | pRA <= pRAmax))))
                {
                    inRange = true;
                }
                return inRange;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
                return false;
            }
        }

        /// <summary>
        /// Draws every double star inside the RA/Dec window, with no magnitude limit and no label,
        /// and counts them in BestDoubleStarsCt.
        /// </summary>
        private void drawBestDoubleStars(double pRaMin, double pRAMax, double pDecMin, double pDecMax)
        {
            double RA, Dec, mag = 0;
            AllChartObjects myAllChartObjects = default;
            int lx = 0, ly = 0;
            try
            {
                BestDoubleStarsCt = 0;
                for (int lp = 1, loopTo = doubleStarsTotal; lp <= loopTo; lp++)
                {
                    RA = doubleStars[lp].RA;
                    Dec = doubleStars[lp].Dec;

                    if (isRAandDecInRange(RA, Dec, pRaMin, pRAMax, pDecMin, pDecMax))
                    {
                        BestDoubleStarsCt += 1;
                        // Only the first component's magnitude sets the symbol size.
                        mag = doubleStars[lp].Mag1;
                        drawConstellationObject(ObneFen.DrawConstObject.DSOCatalogue.Stars, "DS", RA, Dec, ref lx, ref ly, Convert.ToInt32(mag), -99, "");
                        myAllChartObjects = currentDSOobject.setValues(CatalogueType.DoubleStar, lp, lx, ly);
                        gChartObjects.Add(myAllChartObjects);
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Draws the GCVS variable stars whose maximum magnitude is no fainter than pMagMax and
        /// which lie inside the window. It labels them with their catalogue name when star names
        /// are shown and counts them in GCVSCt.
        /// </summary>
        private void drawGCVSVStars(double pRaMin, double pRAMax, double pDecMin, double pDecMax, int pMagMax)
        {
            double RA, Dec, mag = 0;
            AllChartObjects myAllChartObjects = default;
            int lx = 0, ly = 0;
            try
            {
                GCVSCt = 0;
                for (int lp = 1, loopTo = GCVSStars.TotalStars; lp <= loopTo; lp++)
                {
                    // The magnitude test comes first, so faint variables skip the RA/Dec test
                    // entirely.
                    mag = GCVSStars.pos[lp].varMaxMag;
                    if (mag <= pMagMax)
                    {
                        RA = GCVSStars.pos[lp].RA;
                        Dec = GCVSStars.pos[lp].Dec;

                        if (isRAandDecInRange(RA, Dec, pRaMin, pRAMax, pDecMin, pDecMax))
                        {
                            GCVSCt += 1;
                            drawConstellationObject(ObneFen.DrawConstObject.DSOCatalogue.Stars, "VS", RA, Dec, ref lx, ref ly, Convert.ToInt32(mag), -99, "");
                            myAllChartObjects = currentDSOobject.setValues(CatalogueType.GCVSVarStar, lp, lx, ly);
                            gChartObjects.Add(myAllChartObjects);
                            if ((showStarNames.Checked))
                            {
                                // named stars and variable stars
                                gGraphics.VALRILINCurrentX = myAllChartObjects.Xpos + 12;
                                gGraphics.VALRILINCurrentY = myAllChartObjects.YPos - 12;
                                gGraphics.ValrilinPrintText(GCVSStars.pos[lp].Name, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                            }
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
        /// Draws the figure lines of one constellation by scanning every figure point and using
        /// those whose code matches pConstCode. A point with seq 1 moves the pen without drawing,
        /// and each later point draws a line from the previous pen position. The points of one
        /// polyline must therefore appear in array order, starting with seq 1.
        /// </summary>
        private void drawConstFigure(string pConstCode)
        {
            int lCurrX = 0, lCurrY = 0;
            try
            {
                double pRA, pDec;
                int loopTo = totalConstFigPts;
                for (int lp = 1; lp <= loopTo; lp++)
                {
                    // The ?? "" makes a null code equal to an empty one.
                    if ((constFigure[lp].ConstCode ?? "") == (pConstCode ?? ""))
                    {
                        // The seq values are only checked for 1. Any other value, including an
                        // out-of-order one, just continues the current line.
                        int pSeq = constFigure[lp].seq;

                        pRA = constFigure[lp].Ra;
                        pDec = constFigure[lp].Dec;
                        // get the x and y locations
                        calcXYfromRADec(pRA, pDec, ref lCurrX, ref lCurrY, gBitmapVirtualSize.Y, gBitmapVirtualSize.X, gCurrConst);
                        // now do it
                        if (pSeq == 1)
                        {
                            // Setting the current position is what starts a new polyline.
                            // ValrilinDrawLineTo in the else branch draws from here.
                            gGraphics.VALRILINCurrentX = lCurrX;
                            gGraphics.VALRILINCurrentY = lCurrY;
                        }
                        else
                        {
                            gGraphics.ValrilinDrawLineTo(lCurrX, lCurrY, globalSettings.ColourChartConstShapes);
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
        /// Marks every key press as handled, so typed characters never reach this control.
        /// </summary>
        private void starMag_KeyPress(object sender, KeyPressEventArgs e)
        {
            e.Handled = true;
        }

        /// <summary>
        /// Starts a drag. It records where the left button went down and the image offset at that
        /// moment, which MouseMove uses as the fixed base for the drag.
        /// </summary>
        private void picConstVis_MouseDown(object sender, MouseEventArgs e)
        {
            try
            {
                MouseEventArgs mLocal = e;

                if (mLocal.Button == MouseButtons.Left)
                {
                    // While the flag is set, further left presses do not move the anchor, so a
                    // drag keeps its first starting point.
                    if (!gLeftMousePressed)
                    {
                        gLeftMousePressed = true;
                        gLeftMouseClickPos = mLocal.Location;
                        gImgMouseLeftClickOffset.X = gImgCurrOffset.X;
                        gImgMouseLeftClickOffset.Y = gImgCurrOffset.Y;
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Runs on every pointer move. It pans the image during a left-button drag, shows the
        /// RA/Dec and alt/az under the pointer, and hit-tests drawn objects within 5 pixels to set
        /// the cursor and optionally the object image.
        /// </summary>
        private void picConstVis_MouseMove(object sender, MouseEventArgs e)
        {
            int lMoveOffsetX, lMoveOffsetY;
            int lxLow, lxHigh;
            int lyLow, lyHigh;
            double lXX = 0, lYY = 0;
            int lHH = 0, lMM = 0;
            double lSS = 0;
            int lDegs = 0, lMins = 0;
            double lSecs = 0;
            try
            {
                // The current object is cleared first, so after a move over empty sky nothing
                // stays selected.
                currentDSOobject.constCode = "";
                currentDSOobject.chartCatalogueType = CatalogueType.noObject;
                currentDSOobject.nbr = "";
                currentDSOobject.fullDescription = "";
                MouseEventArgs mLocal = e;
                if (mLocal.Button == MouseButtons.Left)
                {
                    Point zCurr = mLocal.Location;
                    // calculate the current offset due to the drag
                    lMoveOffsetX = zCurr.X - gLeftMouseClickPos.X;
                    lMoveOffsetY = zCurr.Y - gLeftMouseClickPos.Y;

                    // keep account of the new offset
                    // after the drag, keep track of where the bitmap has ended up
                    // THIS IS THE NEW CENTRING OF THE BITMAP
                    gImgCurrOffset.X = gImgMouseLeftClickOffset.X + lMoveOffsetX;
                    gImgCurrOffset.Y = gImgMouseLeftClickOffset.Y + lMoveOffsetY;
                    picConstVis.Refresh();
                }

                // whatever zoom level / drag we are at, calculate the local x and y to suit
                int lcurrMouseX = e.X;
                int lcurrMouseY = e.Y;

                // adjust the mouse position by the current offset scaled by the zoom,
                // for a negative offset we add, for a positive one we subtract
                if (gImgCurrOffset.X < 0)
                {
                    // Both branches compute mouse minus offset times zoom. For X 300, offset -40
                    // and zoom 1.5, the negative branch gives 300 + 60 = 360, the same as 300 -
                    // (-40 × 1.5).
                    lcurrMouseX = (int)Math.Round(lcurrMouseX + Math.Abs(gImgCurrOffset.X) * gZoomAmount);
                }
                else
                {
                    lcurrMouseX = (int)Math.Round(lcurrMouseX - gImgCurrOffset.X * gZoomAmount);
                }

                if (gImgCurrOffset.Y < 0)
                {
                    lcurrMouseY = (int)Math.Round(lcurrMouseY + Math.Abs(gImgCurrOffset.Y) * gZoomAmount);
                }
                else
                {
                    lcurrMouseY = (int)Math.Round(lcurrMouseY - gImgCurrOffset.Y * gZoomAmount);
                }
                // lXX receives RA in decimal hours and lYY receives declination in decimal
                // degrees. Both are then split into whole units, minutes and seconds.
                calcRAandDecFromXY(lcurrMouseX, lcurrMouseY, ref lXX, ref lYY, gCurrConst, gBitmapVirtualSize.X, gBitmapVirtualSize.Y);
                calc.DecimalToHMS(lXX, ref lHH, ref lMM, ref lSS);
                // The same HMS split is reused for declination. The sign is taken from lYY itself,
                // because the split puts it only on the whole degrees, which are 0 between 0 and
                // -1 degree.
                calc.DecimalToHMS(lYY, ref lDegs, ref lMins, ref lSecs);
                // Only hours:minutes and degrees:minutes are shown, each zero-padded to two
                // digits. The degrees are printed as Math.Abs because the sign is written
                // separately.
                txtRADec.Text = lHH.ToString("00", CultureInfo.InvariantCulture) + ":" + lMM.ToString("00", CultureInfo.InvariantCulture) + " / " + (lYY < 0 ? "-" : "+") + Math.Abs(lDegs).ToString("00", CultureInfo.InvariantCulture) + ":" + lMins.ToString("00", CultureInfo.InvariantCulture);
                // The unformatted RA and Dec are kept in form-level fields for other code to use.
                gCurrRA = lXX;
                gCurrDec = lYY;
                // calculate the altaz
                GetDateTimeLocation.CurrDateTimeLatLong bigT = GetDateTimeLocation.GetCurrentDateTimeLatLong(DateTime.Now, DateTime.Now);
                EvroRio.RADecToAltAzType.RADecResult altAz = radectoaltaz.RADecToAltAz(lXX, lYY, bigT.longitudeDegrees, bigT.latitudeRads, bigT.localDay, bigT.localMonth, bigT.localYear, bigT.localTime, bigT.daylightSaving, bigT.timeZone);
                // The format "+00;-00" always prints a sign and rounds altitude to whole degrees.
                // Azimuth is padded to three digits, for example 7 becomes 007.
                txtAltAz.Text = altAz.Alt.ToString("+00;-00", CultureInfo.InvariantCulture) + " / " + altAz.Az.ToString("000", CultureInfo.InvariantCulture);

                // determine if onto an object
                lxLow = lcurrMouseX - 5;
                lxHigh = lcurrMouseX + 5;
                lyLow = lcurrMouseY - 5;
                lyHigh = lcurrMouseY + 5;
                if (checkForMouseObject(lxLow, lxHigh, lyLow, lyHigh) == true)
                {
                    picConstVis.Cursor = Cursors.Cross;
                    // if displaying an object image then update the object image
                    if (chkDisplayObjectImage.Checked == true)
                    {
                        showCurrentObjectImage();
                    }
                }
                else
                {
                    picConstVis.Cursor = Cursors.Default;
                    // With nothing under the pointer, only the group box title is reset. The
                    // previously shown image stays until the next hit.
                    gbDSOImage.Text = "Object Image";
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Fills the object image panel from currentDSOobject. Only Caldwell, Messier and NGC/IC
        /// entries set found and so show an image. Every other type shows a description, the
        /// no-image label and an empty picture box.
        /// </summary>
        private void showCurrentObjectImage()
        {
            Image currOjectImg = null;
            bool found = false;
            string fullDesc = "";
            string MagAndSize = "";
            try
            {
                switch (currentDSOobject.chartCatalogueType)
                {
                    case CatalogueType.Caldwell:
                        {
                            currOjectImg = objectImages.getImage(currentDSOobject.nbr, objectImages.imageType.caldwell);
                            fullDesc = "Caldwell " + currentDSOobject.nbr;
                            MagAndSize = currentDSOobject.magAndSize;
                            found = true;
                            break;
                        }
                    case CatalogueType.Messier:
                        {
                            currOjectImg = objectImages.getImage(currentDSOobject.nbr, objectImages.imageType.messier);
                            fullDesc = "Messier " + currentDSOobject.nbr;
                            MagAndSize = currentDSOobject.magAndSize;
                            found = true;
                            break;
                        }
                    case CatalogueType.NGC2021:
                    case CatalogueType.NGCFinest:
                        {
                            // Any value other than "N", including an empty one, is treated as IC.
                            if (currentDSOobject.NGCorIC == "N")
                            {
                                currOjectImg = objectImages.getImage(currentDSOobject.nbr, objectImages.imageType.ngc);
                                fullDesc = "NGC " + currentDSOobject.nbr;
                                MagAndSize = currentDSOobject.magAndSize;
                                found = true;
                            }
                            else
                            {
                                currOjectImg = objectImages.getImage(currentDSOobject.nbr, objectImages.imageType.ic);
                                fullDesc = "IC " + currentDSOobject.nbr;
                                MagAndSize = currentDSOobject.magAndSize;
                                found = true;
                            }
                            break;
                        }

                    case CatalogueType.Planet:
                        {
                            // The planet code is upper-cased before the lookup. Because found
                            // stays false, the result is replaced by null below.
                            currOjectImg = objectImages.getImage(currentDSOobject.nbr.ToUpper(CultureInfo.InvariantCulture), objectImages.imageType.planet);
                            fullDesc = "Planet " + currentDSOobject.nbr;
                            found = false;
                            break;
                        }
                    case CatalogueType.Star:
                        {
                            fullDesc = "Star " + currentDSOobject.nbr;
                            found = false;
                            break;
                        }
                    case CatalogueType.Quasar:
                        {
                            fullDesc = "Quasar " + currentDSOobject.nbr;
                            found = false;
                            break;
                        }
                    case CatalogueType.observationListObject:
                        {
                            fullDesc = "Observation list";
                            found = false;
                            break;
                        }
                    case CatalogueType.comet:
                        {
                            fullDesc = "Comet " + currentDSOobject.fullDescription;
                            found = false;
                            break;
                        }

                    default:
                        {
                            fullDesc = "Unknown";
                            found = false;
                            break;
                        }
                }
                // MagAndSize is still empty for the types without images, so the magnitude/size
                // label is cleared for them.
                if (found == false)
                {
                    gbDSOImage.Text = fullDesc;
                    LblImgMagSize.Text = MagAndSize;
                    LblNoImageAvailable.Visible = true;
                    currOjectImg = null;
                    picObjectImage.Image = null;
                }
                else
                {
                    LblNoImageAvailable.Visible = false;
                    gbDSOImage.Text = fullDesc;
                    LblImgMagSize.Text = MagAndSize;
                    picObjectImage.Image = currOjectImg;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Converts a pointer position to RA and Dec, picking the polar or rectangular projection
        /// from gCurrConst.drawShape. A null drawShape counts as rectangular. Both paths also pass
        /// gEndOfDragOffset.
        /// </summary>
        private void calcRAandDecFromXY(int pMouseX, int pmouseY, ref double pRA, ref double pDec, constDataItems.currConst pCurrConst, int pBitmapVirtualWidth, int pBitmapVirtualHeight)
        {
            try
            {
                // The rectangular conversion is given the virtual size less 150 pixels in each
                // direction, while the polar conversion gets the full virtual size.
                int pBitmapVisibleWidth = pBitmapVirtualWidth - 150;
                int pBitmapVisibleHeight = pBitmapVirtualHeight - 150;
                if ((gCurrConst.drawShape ?? "") == "POLAR")
                {
                    plr.calcRAandDecFromPolarXY(pMouseX, pmouseY, ref pRA, ref pDec, pCurrConst, pBitmapVirtualWidth, pBitmapVirtualHeight, gEndOfDragOffset.X, gEndOfDragOffset.Y);
                }
                else
                {
                    rct.calcRAandDecFromRectXY(pMouseX, pmouseY, ref pRA, ref pDec, pCurrConst, pBitmapVisibleWidth, pBitmapVisibleHeight, gEndOfDragOffset.X, gEndOfDragOffset.Y);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Scans gChartObjects for a drawn object whose stored pixel position lies inside the given
        /// inclusive box, copies it into currentDSOobject, shows its description and RA/Dec, and
        /// returns true on a hit.
        /// </summary>
        private bool checkForMouseObject(int lxLow, int lxHigh, int lyLow, int lyHigh)
        {
            bool result = false;
            // mouse is moving without the left button
            // means you may point to an object and get its description
            // so display in the textbox, otherwise, leave te info about the currently executing object
            currentDSOobject.constCode = "";
            currentDSOobject.chartCatalogueType = CatalogueType.noObject;
            currentDSOobject.nbr = "";
            currentDSOobject.fullDescription = "";
            currentDSOobject.magAndSize = "";
            try
            {
                txtItemDescription.Text = "No object currently under mouse pointer";
                // Objects are scanned in the order they were drawn, and each hit overwrites the
                // previous one. Among overlapping stars, the last one added wins.
                foreach (AllChartObjects obj in gChartObjects)
                {
                    if (obj.Xpos >= lxLow && obj.Xpos <= lxHigh && obj.YPos >= lyLow && obj.YPos <= lyHigh)
                    {
                        txtItemDescription.Text = obj.oneLineDescription;
                        // On a hit this replaces the pointer's computed RA/Dec text with the
                        // object's own catalogue strings.
                        txtRADec.Text = obj.RAstr + " / " + obj.Decstr;
                        currentDSOobject.NGCorIC = obj.NGCorIC;
                        currentDSOobject.constCode = obj.constCode;
                        currentDSOobject.constFullName = obj.ConstFullName;
                        currentDSOobject.commonName = obj.commonName;
                        currentDSOobject.chartCatalogueType = obj.type;

                        currentDSOobject.nbr = obj.code;
                        currentDSOobject.fullDescription = obj.fullDescription;
                        currentDSOobject.mag = obj.mag;
                        currentDSOobject.size = obj.size;
                        currentDSOobject.chartObjectType = obj.chartObjectType;
                        currentDSOobject.raStr = obj.RAstr;
                        currentDSOobject.decStr = obj.Decstr;
                        currentDSOobject.raDouble = obj.RA;
                        currentDSOobject.decDouble = obj.Dec;
                        currentDSOobject.magAndSize = obj.magAndSize;
                        result = true;

                        txtItemDescription.Text = obj.oneLineDescription;
                        // A hit on a Caldwell, Messier, NGC, asteroid or observation-list object
                        // stops the scan. Such an object keeps the selection even if a star lies
                        // on top of it. The observation-list test appears twice, which has no
                        // effect.
                        if (obj.type == CatalogueType.Caldwell | obj.type == CatalogueType.Messier | obj.type == CatalogueType.observationListObject | obj.type == CatalogueType.NGC2021 | obj.type == CatalogueType.NGCFinest | obj.type == CatalogueType.asteroid | obj.type == CatalogueType.observationListObject)
                        {
                            break;
                        }
                    }
                }
                if (result == false)
                {
                    txtItemDescription.Text = "No object currently under mouse pointer";
                }
                return result;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
            // Reached only after an exception has been reported, so the caller then treats the
            // pointer as over nothing.
            return false;
        }
        /// <summary>
        /// Opens the object list for the current constellation as a modal dialog. The using block
        /// disposes it when it closes.
        /// </summary>
        private void btnListObjects_Click(object sender, EventArgs e)
        {
            try
            {
                // list the objects
                frmConstViewObjectList frm = new frmConstViewObjectList();
                using (frm)
                {
                    frm.constCode = gCurrConst.code;
                    frm.constname = gCurrConst.name;
                    frm.ShowDialog();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the find dialog modally, selects the grid row of the constellation that holds the
        /// found object, reports the result, and flashes a target at the object's RA/Dec.
        /// </summary>
        private void btnFindObject_Click(object sender, EventArgs e)
        {
            try
            {
                // call up the find object dialog box
                FrmChartFindOrGotoObj frm = new FrmChartFindOrGotoObj();
                using (frm)
                {
                    frm.CallingMode = "FIND";
                    frm.ShowDialog();

                    // if a valid object was located then goto it
                    if (!string.IsNullOrEmpty(frm.findObjectConst))
                    {
                        // Every row is checked, so if several rows match, the last one becomes
                        // current. Setting CurrentCell to column 1 is how the row is selected.
                        foreach (DataGridViewRow row in dgvConstellations.Rows)
                        {
                            if ((row.Cells["ConstCode"].Value.ToString() ?? "") == (frm.findObjectConst ?? ""))
                            {
                                dgvConstellations.CurrentCell = row.Cells[1];
                            }
                        }
                    }
                    // This message and the flash run whether or not the dialog returned a
                    // constellation.
                    AwbMsg.MsgOK(frm.findObjecttype + " " + frm.findObjectNbr + " is in constellation " + frm.findObjectConst, "");
                    showFindLocation(frm.findObjectRA, frm.findObjectDec);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Flashes a target at an RA/Dec position after resetting the zoom. Each of the 5 rounds
        /// draws three red circles (radius 10, 30, 50) and a 120-pixel cross, waits 100 ms, then
        /// draws them again in white and waits 100 ms.
        /// </summary>
        private void showFindLocation(double pRA, double pDec)
        {
            try
            {
                int x = 0, y = 0;
                // The zoom is reset first so the computed pixel position matches the unzoomed
                // bitmap.
                ResetZoom();
                int flashCt = 5;
                int loopTo = flashCt;
                for (int ct = 1; ct <= loopTo; ct++)
                {
                    calcXYfromRADec(pRA, pDec, ref x, ref y, gBitmapVirtualSize.Y, gBitmapVirtualSize.X, gCurrConst);
                    gGraphics.ValrilinDrawCircle(x, y, 10, Color.Red, DashStyle.Solid);
                    gGraphics.ValrilinDrawCircle(x, y, 30, Color.Red, DashStyle.Solid);
                    gGraphics.ValrilinDrawCircle(x, y, 50, Color.Red, DashStyle.Solid);
                    gGraphics.ValrilinDrawLine(x - 60, y, x + 60, y, Color.Red);
                    gGraphics.ValrilinDrawLine(x, y - 60, x, y + 60, Color.Red);
                    picConstVis.Refresh();
                    // Thread.Sleep runs on the UI thread, so the form does not respond for about
                    // one second (5 × 200 ms). The Refresh calls are what make each colour visible
                    // before the pause.
                    System.Threading.Thread.Sleep(100);
                    gGraphics.ValrilinDrawCircle(x, y, 10, Color.White, DashStyle.Solid);
                    gGraphics.ValrilinDrawCircle(x, y, 30, Color.White, DashStyle.Solid);
                    gGraphics.ValrilinDrawCircle(x, y, 50, Color.White, DashStyle.Solid);
                    gGraphics.ValrilinDrawLine(x - 60, y, x + 60, y, Color.White);
                    gGraphics.ValrilinDrawLine(x, y - 60, x, y + 60, Color.White);
                    picConstVis.Refresh();
                    System.Threading.Thread.Sleep(100);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

    }
}
