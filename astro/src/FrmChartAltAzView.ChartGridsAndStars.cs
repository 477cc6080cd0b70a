/*
 * Draws the alt-az sky chart onto an off-screen bitmap and converts between sky coordinates and
 * bitmap pixels. drawChart clears the bitmap and its hit list, then calls each enabled layer in a
 * fixed order, so later layers paint over earlier ones, and it refreshes the picture box last.
 * Every plotted object goes through calcXYfromRADec, which turns RA/Dec into altitude and azimuth
 * and then into pixels through AltAzToStereoXY. A plotted object is kept only if
 * isAltAzInProectionView accepts it, and that test reads the azimuth range that setFOVrange
 * stores. All drawing shares the projection radius, the virtual bitmap size, the zenith row and
 * the pan offsets, so grid lines, objects and the reverse conversion in StereoXYToAltAz line up.
 * createBitmap must have run before any drawing, because it hands the same bitmap to both drawing
 * helpers.
 */
using System;
using System.Windows.Forms;

namespace astro
{
    public partial class FrmChartAltAzView : Form
    {
        /// <summary>
        /// Rebuilds the whole chart from scratch on each call. Nothing drawn before is kept, and
        /// every enabled layer is projected again for the date, time and observer currently in the
        /// pickers.
        /// </summary>
        private void drawChart(bool pEndOfDragOp = false)
        {
            try
            {
                // once window is loaded, changing textbox dateLocal will cause redraw and the text when entering code
                // is not yet assigned at the start 
                if (dtpDateLocal.Text.Length == 0)
                    return;

                if (gLoading)
                    return;

                // Both sides of the single | are always evaluated. The accepted range is 1900 to
                // 2100 inclusive, so 2100 is allowed and 2101 stops the redraw with a message.
                if (dtpDateLocal.Value.Year < 1900 | dtpDateLocal.Value.Year > 2100)
                {
                    EvroRio.AwbMsg.MsgOK("Date must be between years " + 1900.ToString(System.Globalization.CultureInfo.InvariantCulture) + " and " + 2100.ToString(System.Globalization.CultureInfo.InvariantCulture), "");
                    return;
                }

                // The cursor is set to 0 before drawing and back to 1 afterwards. The finally
                // block below resets it even when a layer throws.
                EvroRio.FieldValidation.UtlChangeCursor(0);

                // gChartObjects is the list that each layer appends its plotted objects to, with
                // their pixel positions, so it must be emptied before redrawing or stale positions
                // from the previous view would stay in it.
                gChartObjects.Clear();
                // This records the radius the chart is about to be drawn with. zoom divides the
                // new radius by this value to work out how far the origin has to move.
                gDrawnStereoSphereRadius = gStereoSphereRadius;
                gGraphics.ValrilinClear(globalSettings.ColourChartBackground);
                if (chkDisplayObjectImage.Checked)
                {
                    gbObjectImage.Visible = true;
                }
                else
                {
                    gbObjectImage.Visible = false;
                }

                // When black-on-white is ticked, the object painter is switched to black-on-white
                // colours and the shared colour settings follow the same checkbox. The settings
                // call runs in both cases, so unticking it restores the current colours.
                if (chkDisplayBlackOnWhite.Checked)
                {
                    gdco.SetBlackOnWhiteColours();
                }

                globalSettings.setBWOrCurrentColours(chkDisplayBlackOnWhite.Checked);
                // The alt-az grid is drawn first so every other layer paints over it. It also sets
                // high-quality smoothing on the shared graphics object, and that setting stays for
                // all later layers.
                drawAltAzGrid();
                if (showRADecGrid.Checked)
                {
                    drawRaDecGrid();
                } 

                // option to show align stars if not showing stars
                if (showStars.Checked | menuDisplaySkyScanAlignStars.Checked)
                {
                    drawStars();
                }

                if (menuDisplayG2VStars.Checked)
                {
                    drawG2Vstars();
                } 

                if (menuDisplayQuasars.Checked)
                {
                    drawQuasars();
                } 

                if (menuDisplayConstNames.Checked)
                { 
                    drawConstellationNames();
                } 

                if (showConstShape.Checked)
                {
                    drawConstellationShapes();
                } 

                if (btnShowMessier.Checked)
                {
                    drawMessier();
                } 

                if (btnShowCaldwell.Checked)
                {
                    drawCaldwell();
                } 

                if (btnShowNGC.Checked)
                {
                    drawNGCandICobjects();
                }

                if (btnShowNGCBest.Checked)
                {
                    drawNGCFinest();
                } 

                if (btnShowMyObjects.Checked)
                {
                    drawMyObjects();
                } 

                if (showConstBorder.Checked)
                {
                    drawConstellationBorders();
                }

                if (showPlanets.Checked)
                {
                    drawPlanets();
                }

                if (btnShowEcliptic.Checked)
                {
                    drawEcliptic();
                }

                if (_menuDisplayCelestialPoles.Checked)
                {
                    drawCelestialPoles();
                }

                if (menuDisplayCelestialEquator.Checked)
                {
                    drawCelestialEquator();
                }

                if (btnShowSun.Checked)
                {
                    drawSun();
                }

                if (btnShowMoon.Checked)
                {
                    drawMoon();
                }

                // The single & evaluates both operands, so isConnected is called even when showing
                // the mount position is turned off.
                if (globalSettings.ASCOMShowMountPosition & scopeCtl.isConnected())
                {
                    // The last scope position is copied to locals, updated by getScopeXYposition,
                    // and written back. The updated gLastScopePos is what the marker is drawn at.
                    int argpX1 = gLastScopePos.X;
                    int argpY1 = gLastScopePos.Y;
                    getScopeXYposition(ref argpX1, ref argpY1);
                    gLastScopePos.X = argpX1;
                    gLastScopePos.Y = argpY1;
                    scopeCtl.drawScopePosition(gGraphics, gLastScopePos.X, gLastScopePos.Y, globalSettings.ASCOMmountDisplayType, globalSettings.ASCOMmountDisplaySize, globalSettings.ASCOMmountDisplayLineSize, globalSettings.ASCOMmountDisplayColour);
                }

                // All layers have drawn into the bitmap, not the screen, so nothing appears until
                // the picture box is refreshed here.
                picAltAzChart.Refresh();
                EvroRio.FieldValidation.UtlChangeCursor(1);
            }
            catch (Exception ex)
            {
                // Any exception in a layer ends the whole redraw. The layers already drawn stay in
                // the bitmap but are not shown, because the refresh above is skipped.
                EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
            finally
            {
                // set back to default
                EvroRio.FieldValidation.UtlChangeCursor(1);
            }
        }

        /// <summary>
        /// Replaces the drawing surface. The old bitmap is disposed and the new one is handed to
        /// both gdco and gGraphics, so objects and grid lines land on the same image. Call this
        /// before drawChart and whenever the surface size changes.
        /// </summary>
        private void createBitmap(int pWidth, int pHeight)
        {
            // creates an blank bitmap the will hold the draw image.
            // may contain stars and other object and be much larger than the view area 
            // to allow for scrolling etc
            try
            {
                if (gbmp is not null)
                {
                    gbmp.Dispose();
                }

                // The format is 32-bit premultiplied ARGB. pWidth and pHeight set the real bitmap
                // size, which may be much larger than the visible area.
                gbmp = new System.Drawing.Bitmap(pWidth, pHeight, System.Drawing.Imaging.PixelFormat.Format32bppPArgb);
                gdco.SetGraphicsObject(gbmp, globalSettings.getDSOdrawingSizes());
                gGraphics.SetGraphicsObject(gbmp);
                // The zenith row comes from gBitmapVirtualSize.Y, not from pHeight, so the virtual
                // size must already hold the intended value when this runs. Example: a virtual
                // height of 2000 and a margin of 100 put the row at 1900.
                g90DegreeAltYPos = gBitmapVirtualSize.Y - g90DegreeYmargin;
            }
            catch (Exception ex)
            {
                EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Plots each loaded bright quasar that is no fainter than the quasar magnitude limit and
        /// is in view. Each one gets a symbol, a "Qsr name mMag" label and an entry in
        /// gChartObjects with its catalogue index.
        /// </summary>
        private void drawQuasars()
        {
            int I;
            double lXRADEC, lXDEC;
            var currRA = 0.0d;
            var currAlt = 0.0d;
            int currX = 0;
            int currY = 0;

            try
            {
                // object to hold all data about object!
                RalroMex.ChartObjectsDataSets.AllChartObjects newObject = default;
                // Called once, before the loop, with the chart's date and time pickers.
                GetDateTimeLocation.GetCurrentDateTimeLatLong(dtpDateLocal.Value, dtpTimeLocal.Value);
                {
                    // The quasar table is read from index 1 up to and including the loaded count,
                    // so index 0 is never plotted.
                    int withBlock = RalroMex.ChartObjectsDataSets.brightQuasarsNbrLoaded;
                    for (I = 1; I <= withBlock; I++)
                    {
                        // Magnitudes are stored as text and parsed with the invariant culture, so
                        // a decimal point is expected whatever the user's locale.
                        if (Convert.ToSingle(RalroMex.ChartObjectsDataSets.brightQuasars[I].mag, System.Globalization.CultureInfo.InvariantCulture) <= globalSettings.DSOQuasarsToMag)
                        {
                            // read from db, could be different if Spring / Autumn equinox has been calculated
                            lXRADEC = RalroMex.ChartObjectsDataSets.brightQuasars[I].RA;
                            lXDEC = RalroMex.ChartObjectsDataSets.brightQuasars[I].Dec;
                            // calcXYfromRADec returns the azimuth in its fifth argument and the
                            // altitude in its sixth, so currAlt receives the azimuth and currRA
                            // the altitude here.
                            calcXYfromRADec(lXRADEC, lXDEC, ref currX, ref currY, ref currAlt, ref currRA);
                            // currRA, which holds the altitude, goes in the altitude slot. The
                            // extra test on the unrounded altitude drops objects that rounding let
                            // through: -0.4 rounds to 0 and passes the view test, but fails currRA
                            // > 0.
                            if (isAltAzInProectionView((int)Math.Round(currRA), (int)Math.Round(currAlt)) && currRA > 0)
                            {
                                gdco.DrawDSO(ObneFen.DrawConstObject.DSOCatalogue.Quasar, "QSR", chkDisplaySizeMagDSO.Checked, currX, currY, Convert.ToSingle(RalroMex.ChartObjectsDataSets.brightQuasars[I].mag, System.Globalization.CultureInfo.InvariantCulture));
                                // The stored catalogue type and index let a later lookup find the
                                // quasar's full record from its position on the chart.
                                newObject = currentDSOobject.setValues(RalroMex.ChartObjectsDataSets.CatalogueType.Quasar, I, currX, currY);
                                gChartObjects.Add(newObject);
                                // The label sits TEXT_OFF pixels right of and above the symbol.
                                // The pen position is set first because the print call is given it
                                // as its coordinates.
                                gGraphics.VALRILINCurrentX = newObject.Xpos + TEXT_OFF;
                                gGraphics.VALRILINCurrentY = newObject.YPos - TEXT_OFF;
                                gGraphics.ValrilinPrintText("Qsr " + RalroMex.ChartObjectsDataSets.brightQuasars[I].ObjectName + " m" + RalroMex.ChartObjectsDataSets.brightQuasars[I].mag, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                            } 
                        } 
                    }
                }
            }
            catch (Exception ex)
            {
                EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Draws the equatorial grid in three passes. The first draws hour-circle lines of constant
        /// RA, the second draws declination circles, and the third writes declination labels at
        /// grid crossings. Each pass projects sky points through calcXYfromRADec, so the grid turns
        /// with date, time and observer.
        /// </summary>
        private void drawRaDecGrid()
        {
            int X, Y;
            double I;
            int currRAhour = 0, currRAmin = 0;
            double currRAsec = 0d;
            bool drawnRaDecLineLabel;
            try
            {
                X = 0;
                Y = 0;
                drawnRaDecLineLabel = default;
                double alt = 0d;
                double az = 0d;
                // By default there is one hour line per RA hour, traced in 2-degree declination
                // steps. Zoomed beyond 3 with auto-increase on, there is a line every half hour
                // traced in 1-degree steps, which doubles the lines and the points per line.
                double raDecInc = 1d;
                int gridIncreaseStep = 2;
                if (gZoomAmount > 3d & globalSettings.StarChartAutoIncreaseGridOnHighZoom)
                {
                    raDecInc = 0.5d;
                    gridIncreaseStep = 1;
                }

                // draw dec from -75 to +75
                // draw RA from 0 ... 23
                for (I = 0d; raDecInc >= 0d ? I <= 23d : I >= 23d; I += raDecInc)
                {
                    // Resetting the flag for each hour line allows exactly one RA label per line.
                    drawnRaDecLineLabel = false;
                    // dec
                    for (int dec = -75; gridIncreaseStep >= 0 ? dec <= 75 : dec >= 75; dec += gridIncreaseStep)
                    {
                        // Declination here is the int loop variable. az and alt receive the true
                        // azimuth and the altitude of that point.
                        calcXYfromRADec(I, dec, ref X, ref Y, ref az, ref alt);
                        // The first point of each line sets the pen position. After that, each
                        // point either draws to itself or just moves there, so segments below the
                        // horizon leave gaps instead of crossing the chart.
                        if (dec == -75)
                        {
                            // MOVE to start point 
                            gGraphics.VALRILINCurrentX = X;
                            gGraphics.VALRILINCurrentY = Y;
                        }

                        // A segment is drawn only when its end point is above the horizon,
                        // whatever its start. Otherwise the pen just moves, so the next visible
                        // point starts a fresh segment from here.
                        if (alt > 0)
                        {
                            gGraphics.ValrilinDrawLineTo(X, Y, System.Drawing.Color.FromArgb(128, globalSettings.ColourChartGridRADecLines));
                            gGraphics.VALRILINCurrentX = X;
                            gGraphics.VALRILINCurrentY = Y;
                        }
                        else
                        {
                            gGraphics.VALRILINCurrentX = X;
                            gGraphics.VALRILINCurrentY = Y;
                        }

                        // only write once, close to the horizon
                        if (alt >= 0d & alt < 5d & !drawnRaDecLineLabel)
                        {
                            gGraphics.VALRILINCurrentX = X;
                            gGraphics.VALRILINCurrentY = Y;
                            gCalc.DecimalToHMS(I, ref currRAhour, ref currRAmin, ref currRAsec);
                            gGraphics.ValrilinPrintText(currRAhour.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + ":" + currRAmin.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + " Hr", gGraphics.VALRILINCurrentX - 20, gGraphics.VALRILINCurrentY, System.Drawing.Color.FromArgb(128, globalSettings.ColourChartGridRADecLines), globalSettings.FontChartGridRADecLabels);
                            drawnRaDecLineLabel = true;
                        }
                    } // for dec
                } // for ra 

                // DEC START
                int decInc = 15;
                // Declination circles are spaced 15 degrees apart by default, at -75, -60 … 75,
                // which makes 11 circles. Zoomed, they are 10 degrees apart. Each circle is traced
                // in 0.2-hour RA steps, or 0.1 when zoomed.
                double raInc = 0.2d;
                if (gZoomAmount > 3d & globalSettings.StarChartAutoIncreaseGridOnHighZoom)
                {
                    decInc = 10;
                    raInc = 0.1d;
                } 

                for (double dec = -75, loopTo2 = 75; decInc >= 0 ? dec <= loopTo2 : dec >= loopTo2; dec += decInc)
                {
                    // The RA step is added repeatedly as a double, so the values only approximate
                    // exact multiples of the step on the way to 24.
                    for (double ra = 0.0d, loopTo3 = 24d; raInc >= 0d ? ra <= loopTo3 : ra >= loopTo3; ra += raInc)
                    {
                        // The pen starts each circle at its own first point.
                        calcXYfromRADec(ra, dec, ref X, ref Y, ref az, ref alt);
                        // ra is exactly 0.0 only on the first step of each circle, so this is
                        // where the pen is moved to the start of the circle.
                        if (ra == 0d)
                        {
                            // MOVE to start point 
                            gGraphics.VALRILINCurrentX = X;
                            gGraphics.VALRILINCurrentY = Y;
                        } 
                        
                        if (alt > 0)
                        {
                            gGraphics.ValrilinDrawLineTo(X, Y, System.Drawing.Color.FromArgb(128, globalSettings.ColourChartGridRADecLines));
                            gGraphics.VALRILINCurrentX = X;
                            gGraphics.VALRILINCurrentY = Y;
                        }
                        else
                        {
                            gGraphics.VALRILINCurrentX = X;
                            gGraphics.VALRILINCurrentY = Y;
                        }
                    } // ra 
                } // dec

                // draw dec from -75 to +75 on next small RA arc
                int recInc = 15;
                // The labels use their own spacing: 15-degree declination rows at 1-hour RA steps
                // by default, or 10-degree rows at 0.5-hour steps when zoomed. A label is written
                // at every crossing that is not below the horizon.
                double decInc2 = 1d;
                if (gZoomAmount > 3d & globalSettings.StarChartAutoIncreaseGridOnHighZoom)
                {
                    recInc = 10;
                    decInc2 = 0.5d;
                } 

                // The step is positive, so the loop runs upward from -75 to 75.
                for (double dec = -75, loopTo4 = 75; recInc >= 0 ? dec <= loopTo4 : dec >= loopTo4; dec += recInc)
                {
                    for (double ra = 0.0d, loopTo5 = 23d; decInc2 >= 0d ? ra <= loopTo5 : ra >= loopTo5; ra += decInc2)
                    {
                        calcXYfromRADec(ra, dec, ref X, ref Y, ref az, ref alt);
                        if (alt >= 0d)
                        {
                            gGraphics.VALRILINCurrentX = X;
                            gGraphics.VALRILINCurrentY = Y;
                            string lblTxt;
                            // Beyond zoom 1 the label also gives the RA, for example "+30° / 04:00
                            // Hr". Otherwise it gives only the declination, for example "-15°".
                            // The label sits 25 pixels left of the crossing.
                            if (gZoomAmount > 1d)
                            {
                                gCalc.DecimalToHMS(ra, ref currRAhour, ref currRAmin, ref currRAsec);
                                lblTxt = dec.ToString("+00;-00", System.Globalization.CultureInfo.InvariantCulture) + globalConsts.gDeg + " / " + currRAhour.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + ":" + currRAmin.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + " Hr";
                            }
                            else
                            {
                                lblTxt = dec.ToString("+00;-00", System.Globalization.CultureInfo.InvariantCulture) + globalConsts.gDeg;
                            }

                            gGraphics.ValrilinPrintText(lblTxt, gGraphics.VALRILINCurrentX - 25, gGraphics.VALRILINCurrentY, System.Drawing.Color.FromArgb(128, globalSettings.ColourChartGridRADecLines), globalSettings.FontChartGridRADecLabels);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void drawAltAzAxis()
        {
        }

        /// <summary>
        /// Draws the alt-az grid with azimuths measured from the chart's centre line: altitude
        /// curves from 90 down to the horizon, then azimuth lines. It also draws the zenith cross,
        /// altitude labels, azimuth degrees and compass names. Every point is placed the way
        /// calcXYfromRADec places objects, so objects sit on their own grid positions.
        /// </summary>
        private void drawAltAzGrid()
        {
            try
            {
                double altitude, azimuth;
                int X = 0;
                int Y = 0;
                double currX;
                double currY;
                // This setting is left on the shared graphics object, so every layer drawn after
                // the grid is also smoothed.
                gGraphics.GraphicsObject.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality;
                int altIncrement = 10;
                int azIncrement = 10;
                // Alpha 128 makes the grid half transparent over the background. The pen is
                // released when the using block ends.
                using (var gridPen = new System.Drawing.Pen(System.Drawing.Color.FromArgb(128, globalSettings.ColourChartGridAltAzLines), 1f))
                {
                    // Grid spacing is 10 degrees, or 5 degrees when auto-increase is on and zoom
                    // is at least 5. This threshold is stricter than the RA/Dec grid's zoom above
                    // 3.
                    if (globalSettings.StarChartAutoIncreaseGridOnHighZoom && gZoomAmount >= 5d)
                    {
                        altIncrement = 5;
                        azIncrement = 5;
                    }

                    // do altitude first
                    int labelYPos = 0;
                    int labelXPos = 0;
                    // The step is negative, so the loop counts down from 90 to 0. That gives 10
                    // altitude curves at 10-degree spacing, or 19 at 5-degree spacing.
                    for (int alt = 90; -altIncrement >= 0 ? alt <= 0 : alt >= 0; alt += -altIncrement)
                    {
                        // One point per altitude step across the field of view. Example: a
                        // 240-degree view at 10-degree spacing holds 25 points, for azimuth -120
                        // to 120.
                        var Points = new System.Drawing.Point[(int)Math.Round(gFOVdegrees / (double)altIncrement) + 1];
                        int pointCounter = default;
                        // Azimuth is relative to the centre line, from -FOV/2 to +FOV/2. The point
                        // step reuses altIncrement, which always equals azIncrement here.
                        int startOffset = (int)Math.Round(-gFOVdegrees / 2d);
                        int endOffset = (int)Math.Round(gFOVdegrees / 2d);
                        for (int az = startOffset, loopTo = endOffset; altIncrement >= 0 ? az <= loopTo : az >= loopTo; az += altIncrement)
                        {
                            // Horizon i.e. altitude 0 is always the FOV radius
                            altitude = alt + 0d;
                            azimuth = az;
                            // With the projection centred on altitude 0 and relative azimuth 0,
                            // that point maps to (0,0). The bitmap X is taken from the bitmap's
                            // centre, and Y counts upward from g90DegreeAltYPos.
                            AltAzToStereoXY(altitude, azimuth, gStereoSphereRadius, ref X, ref Y);
                            // The pan offsets are applied exactly as in calcXYfromRADec. The
                            // current drag shift is subtracted and the resting offset from earlier
                            // drags and zooms is added, so grid and objects move together.
                            currX = gBitmapVirtualSize.X / 2d + X;
                            currY = g90DegreeAltYPos - Y;

                            // shift the currX and currY by the offset that the image has been moved
                            currX -= gImgCurrOffset.X;
                            currY -= gImgCurrOffset.Y;
                            currX += gEndOfDragOffset.X;
                            currY += gEndOfDragOffset.Y;

                            // draw zenith symbol at altitude 90
                            if (altitude == 90)
                            {
                                gGraphics.ValrilinDrawLine((int)Math.Round(currX - 5d), (int)Math.Round(currY), (int)Math.Round(currX + 5d), (int)Math.Round(currY), System.Drawing.Color.FromArgb(128, globalSettings.ColourChartGridAltAzLines));
                                gGraphics.ValrilinDrawLine((int)Math.Round(currX), (int)Math.Round(currY - 5d), (int)Math.Round(currX), (int)Math.Round(currY + 5d), System.Drawing.Color.FromArgb(128, globalSettings.ColourChartGridAltAzLines));
                            }

                            // The altitude number is written every second grid step of relative
                            // azimuth, at 0, ±20, ±40 … for 10-degree spacing. It is placed half a
                            // step to the right, so it sits between two points of the curve rather
                            // than on one.
                            if (az == 0 | az % (altIncrement * 2d) == 0d)
                            {
                                AltAzToStereoXY(altitude, az + altIncrement / 2d, gStereoSphereRadius, ref labelXPos, ref labelYPos);
                                labelXPos = (int)Math.Round(gBitmapVirtualSize.X / 2d + labelXPos);
                                labelYPos = g90DegreeAltYPos - labelYPos;
                                labelXPos -= gImgCurrOffset.X;
                                labelYPos -= gImgCurrOffset.Y;
                                labelXPos += gEndOfDragOffset.X;
                                labelYPos += gEndOfDragOffset.Y;
                                if (showAltAzGrid.Checked)
                                {
                                    gGraphics.ValrilinPrintText(altitude.ToString("+00;-00", System.Globalization.CultureInfo.InvariantCulture) + globalConsts.gDeg, labelXPos - 5, labelYPos - 15, System.Drawing.Color.FromArgb(128, globalSettings.ColourChartGridAltAzLines), globalSettings.FontChartGridAltAzLabels);
                                }
                            }

                            // position of degrees N E S W 
                            string gAltText = "";

                            // position of compass directions
                            if (altitude == 0 | altitude == 20 | altitude == 40 | altitude == 60)
                            {
                                // centre is at due NORTH 0 Az
                                switch (gAzDegreesCentreLine)
                                {
                                    case 0:
                                        {
                                            // due north
                                            if (azimuth < 0d)
                                            {
                                                // When facing north, a relative azimuth of -30
                                                // becomes a bearing of 330.
                                                azimuth = 360d - Math.Abs(azimuth);
                                            }

                                            gAltText = "NORTH";
                                            break;
                                        }
                                    case 90:
                                        {
                                            // centre at due east
                                            azimuth += 90d;
                                            gAltText = "EAST";
                                            break;
                                        }
                                    case 180:
                                        {
                                            // centre at due SOUTH
                                            azimuth += 180d;
                                            gAltText = "SOUTH";
                                            break;
                                        }
                                    case 270:
                                        {
                                            // centre at due WEST
                                            azimuth += 270d;
                                            gAltText = "WEST";
                                            break;
                                        }
                                }

                                // make sure between 0 and 360
                                if (azimuth < 0)
                                {
                                    // Adding the centre can push the bearing past 360: relative
                                    // 100 facing west gives 370, which this wraps to 10.
                                    azimuth = 360d + azimuth;
                                }

                                if (azimuth >= 360d)
                                {
                                    azimuth -= 360d;
                                }
                                // print the AZIMUTH angle on the horizon line, or on every line when zoomed in
                                if (altitude == 0 || gZoomAmount > 1d)
                                {
                                    gGraphics.ValrilinPrintText(azimuth.ToString("#00", System.Globalization.CultureInfo.InvariantCulture) + globalConsts.gDeg, (int)Math.Round(currX - 10d), (int)Math.Round(currY + 15d), System.Drawing.Color.FromArgb(128, globalSettings.ColourChartGridAltAzLines), globalSettings.FontChartGridAltAzLabels);
                                }

                                // On the horizon only, the name of the centre direction is written
                                // at relative azimuth 0. A cardinal name is also written wherever
                                // the true bearing lands exactly on 0, 90, 180 or 270. Only
                                // whole-degree points on the grid can match these values.
                                if (altitude == 0)
                                {
                                    if (az == 0)
                                    {
                                        gGraphics.ValrilinPrintText(gAltText, (int)Math.Round(currX - 20d), (int)Math.Round(currY + 2d), System.Drawing.Color.FromArgb(128, globalSettings.ColourChartGridAxisLines), gFont);
                                    }
                                    
                                    if (azimuth == 90)
                                    {
                                        gGraphics.ValrilinPrintText("EAST", (int)Math.Round(currX - 20d), (int)Math.Round(currY + 2d), globalSettings.ColourChartGridAxisLines, gFont);
                                    }

                                    if (azimuth == 180)
                                    {
                                        gGraphics.ValrilinPrintText("SOUTH", (int)Math.Round(currX - 20d), (int)Math.Round(currY + 2d), globalSettings.ColourChartGridAxisLines, gFont);
                                    }

                                    if (azimuth == 270)
                                    {
                                        gGraphics.ValrilinPrintText("WEST", (int)Math.Round(currX - 20d), (int)Math.Round(currY + 2d), globalSettings.ColourChartGridAxisLines, gFont);
                                    }

                                    if (azimuth == 360 | azimuth == 0)
                                    {
                                        gGraphics.ValrilinPrintText("NORTH", (int)Math.Round(currX - 20d), (int)Math.Round(currY + 2d), globalSettings.ColourChartGridAxisLines, gFont);
                                    }
                                }
                            }
                            
                            // pointCounter is the position along the curve. It advances once per
                            // azimuth step, so it matches the array size computed above.
                            Points[pointCounter] = new System.Drawing.Point((int)Math.Round(currX), (int)Math.Round(currY));
                            pointCounter++;
                        }
                        // The horizon curve is drawn even when the grid is hidden, so the ground
                        // line always shows. DrawCurve fits a smooth cardinal spline through the
                        // points.
                        if (showAltAzGrid.Checked || alt == 0)
                        {
                            gGraphics.GraphicsObject.DrawCurve(gridPen, Points);
                        }
                    }

                    // now do Azimuth lines
                    int azStartPos = (int)Math.Round(-gFOVdegrees / 2d);
                    int azEndPos = (int)Math.Round(gFOVdegrees / 2d);
                    // The azimuth lines use the same relative span as the altitude curves, stepped
                    // by azIncrement.
                    for (int az = azStartPos, loopTo2 = azEndPos; azIncrement >= 0 ? az <= loopTo2 : az >= loopTo2; az += azIncrement)
                    {
                        // Each azimuth line has 9 points, for altitude 80 down to 0 in 10-degree
                        // steps. The lines stop at 80 degrees rather than meeting at the zenith,
                        // and this spacing does not change with zoom.
                        var Points = new System.Drawing.Point[9];
                        int pointCounter = 0;
                        for (int alt = 80; alt >= 0; alt += -10)
                        {
                            altitude = alt;
                            azimuth = az;
                            AltAzToStereoXY(altitude, azimuth, gStereoSphereRadius, ref X, ref Y);
                            currX = (float)(gBitmapVirtualSize.X / 2d + X);
                            currY = g90DegreeAltYPos - Y;

                            // shift the currX and currY by the offset that the image has been moved
                            currX -= gImgCurrOffset.X;
                            currY -= gImgCurrOffset.Y;
                            currX += gEndOfDragOffset.X;
                            currY += gEndOfDragOffset.Y;
                            Points[pointCounter] = new System.Drawing.Point((int)Math.Round(currX), (int)Math.Round(currY));
                            pointCounter += 1;
                        }
                        // Unlike the horizon, the azimuth lines are drawn only when the grid
                        // option is ticked.
                        if (showAltAzGrid.Checked)
                        {
                            gGraphics.GraphicsObject.DrawCurve(gridPen, Points);
                        }
                    }

                    gridPen.Dispose();
                }
            }
            catch (Exception ex)
            {
                EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Stereographic projection centred on altitude 0 and relative azimuth 0, because the
        /// centre angles lYc and lXc are both zero. Inputs are in degrees. Outputs are rounded
        /// pixel offsets, with +X to the right of the centre line and +Y upward.
        /// </summary>
        private void AltAzToStereoXY(double pAlt, double pAz, double pStereoSphereRadius, ref int pX, ref int pY)
         {
            try
            {
                double lYc = 0d;
                double lXc = 0d;
                pAlt *= Math.PI / 180d;
                pAz *= Math.PI / 180d;
                lYc *= Math.PI / 180d;
                lXc *= Math.PI / 180d;
                // With the centre at (0,0) this reduces to k = 2R / (1 + cos alt · cos az). The
                // denominator shrinks toward 0 as a point approaches the direction directly behind
                // the centre, which sends the point far off the chart.
                double lk = 1d + Math.Sin(lYc) * Math.Sin(pAlt) + Math.Cos(lYc) * Math.Cos(pAlt) * Math.Cos(pAz - lXc);
                lk = 2d * pStereoSphereRadius / lk;
                // Examples with R = 100: alt 0 and az 90 give k = 200, so X = 200 and Y = 0. Alt
                // 90 gives k = 200 and Y = 200, so the zenith lies 2R above the origin row.
                pX = (int)Math.Round(lk * Math.Cos(pAlt) * Math.Sin(pAz - lXc));
                // Example with R = 100: alt 45 and az 0 give k = 200 / 1.7071 = 117.2, so Y =
                // 117.2 · 0.7071 = 82.8, which rounds to 83.
                pY = (int)Math.Round(lk * (Math.Cos(lYc) * Math.Sin(pAlt) - Math.Sin(lYc) * Math.Cos(pAlt) * Math.Cos(pAz - lXc)));
            }
            catch (Exception ex)
            {
                EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Places an RA (hours) / Dec (degrees) on the chart bitmap for the chart's date, time and
        /// observer. pAz returns the true azimuth and pAlt the altitude, which callers pass to
        /// isAltAzInProectionView. pX and pY are bitmap pixels, placed by the same origin, offsets
        /// and radius that drawAltAzGrid uses, so an object sits on its own alt/az grid point.
        /// </summary>
        private void calcXYfromRADec(double pRA, double pDec, ref int pX, ref int pY, ref double pAz, ref double pAlt)
        {
            try
            {
                int X = 0;
                int Y = 0;
                int daylightSaving = 0;
                // The daylight-saving flag is 1 when the user's time zone has daylight saving in
                // effect at the picked date plus time, otherwise 0.
                if (globalSettings.UserTZInfo.IsDaylightSavingTime(dtpDateLocal.Value.Date + dtpTimeLocal.Value.TimeOfDay))
                    daylightSaving = 1;
                // The time picker's hours, minutes and seconds are combined into one decimal value
                // for the conversion call.
                double decimalTime = gCalc.HmsToDecimal(dtpTimeLocal.Value.Hour, dtpTimeLocal.Value.Minute, dtpTimeLocal.Value.Second);
                // The observer latitude is passed in radians and the longitude is passed
                // unchanged. The UTC offset in hours and the 0/1 daylight flag are passed as
                // separate arguments.
                EvroRio.RADecToAltAzType.RADecResult result = gradec.RADecToAltAz(pRA, pDec, gObserversLongitude, gCalc.DegreesToRads(gObserversLatitude), dtpDateLocal.Value.Day, dtpDateLocal.Value.Month, dtpDateLocal.Value.Year, decimalTime, daylightSaving, globalSettings.UserTZ.TotalHours);
                pAlt = result.Alt;
                pAz = result.Az;
                // The projection takes the azimuth from the chart's centre line, in -180..180, so
                // that an object behind the observer lands far off the chart rather than in view.
                double relativeAz = pAz - gAzDegreesCentreLine;
                if (relativeAz > 180d)
                    relativeAz -= 360d;
                if (relativeAz < -180d)
                    relativeAz += 360d;
                // The relative azimuth is projected, but pAz still holds the true azimuth for the
                // caller.
                AltAzToStereoXY(pAlt, relativeAz, gStereoSphereRadius, ref X, ref Y);
                // This uses the same placement as drawAltAzGrid: horizontal centre of the virtual
                // bitmap plus X, zenith row minus Y, then the current drag shift removed and the
                // resting offset added.
                pX = (int)Math.Round(gBitmapVirtualSize.X / 2d + X - gImgCurrOffset.X + gEndOfDragOffset.X);
                pY = g90DegreeAltYPos - Y - gImgCurrOffset.Y + gEndOfDragOffset.Y;
            }
            catch (Exception ex)
            {
                EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Sets the azimuth range that isAltAzInProectionView lets through: gFOVdegrees split
        /// evenly about the centre line, kept in 0..359. Facing south with 240 degrees gives 60 to
        /// 300; facing north gives 240 to 120, which wraps through 0.
        /// </summary>
        private void setFOVrange()
        {
            // In C# the % operator keeps the sign of the left operand, so 360 is added before
            // taking the remainder to keep the start of the range non-negative. Example: centre 0
            // and a 240-degree view give (0 - 120 + 360) % 360 = 240.
            gAzDegreesFrom = (gAzDegreesCentreLine - gFOVdegrees / 2 + 360) % 360;
            gAzDegreesTo = (gAzDegreesCentreLine + gFOVdegrees / 2) % 360;
        }

        /// <summary>
        /// Redraws after the mouse wheel has changed gStereoSphereRadius. Every plane offset from
        /// the projection origin grows with the radius, so the origin is moved by the drag offset
        /// to keep the sky point under the pointer (pMousePosX/Y, picture box pixels) where it was.
        /// </summary>
        private void zoom(zoomDirection pDirection, int pMousePosX, int pMousePosY, double pOrigZoomAmount)
        {
            try
            {
                double scale = 1d;
                // If nothing has been drawn yet, the drawn radius is 0, the scale stays 1 and the
                // offsets do not change.
                if (gDrawnStereoSphereRadius > 0d)
                    scale = gStereoSphereRadius / gDrawnStereoSphereRadius;
                // The origin on screen: drawAltAzGrid's bitmap position plus the resting offset.
                double originX = gBitmapVirtualSize.X / 2d + gEndOfDragOffset.X;
                // The origin row is g90DegreeAltYPos. The current drag shift is left out here,
                // unlike in the drawing code.
                double originY = g90DegreeAltYPos + gEndOfDragOffset.Y;
                // A point at distance d from the origin moves to d·scale. Shifting the origin by
                // d·(1 − scale) puts it back under the pointer. Example: the radius goes from 100
                // to 150, giving scale 1.5. A pointer 100 px right of the origin shifts the origin
                // by −50, and the point lands at −50 + 150 = 100.
                gEndOfDragOffset.X += (int)Math.Round((pMousePosX - originX) * (1d - scale));
                gEndOfDragOffset.Y += (int)Math.Round((pMousePosY - originY) * (1d - scale));
                drawChart(false);
            }
            catch (Exception ex)
            {
                EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Inverse of AltAzToStereoXY with the same zero centre. It takes pixel offsets from the
        /// projection origin (+Y upward) and returns the altitude and the true azimuth in degrees,
        /// with the azimuth wrapped into the 0 to 360 range.
        /// </summary>
        private void StereoXYToAltAz(double pX, double pY, double pStereoSphereRadius, ref double pAlt, ref double pAz)
        {
            try
            {
                double Rho, C;
                double lYc = 0d;
                double lXc = 0d;
                lYc *= Math.PI / 180d;
                lXc *= Math.PI / 180d;
                // Rho is the distance from the origin in pixels, and C is the angular distance on
                // the sky: C = 2·atan(Rho / 2R). Example: Rho = 2R gives C = 90 degrees.
                Rho = (float)Math.Sqrt(pX * pX + pY * pY);
                C = (float)(2d * Math.Atan(Rho / (2d * pStereoSphereRadius)));
                // With a zero centre latitude, altitude reduces to asin(pY·sin C / Rho).
                pAlt = (float)Math.Asin(Math.Cos(C) * Math.Sin(lYc) + pY * Math.Sin(C) * Math.Cos(lYc) / Rho);
                // Math.Atan only returns −90 to +90 degrees, so the side of the sky has to be
                // recovered from the sign of pX below.
                pAz = (float)(lXc + Math.Atan(pX * Math.Sin(C) / (Rho * Math.Cos(lYc) * Math.Cos(C) - pY * Math.Sin(lYc) * Math.Sin(C))));
                pAlt *= 180d / Math.PI;
                pAz *= 180d / Math.PI;

                // correction for when you go across the centre line
                if ((pX > 0d) & (pAz < 0d))
                {
                    // A point right of centre with a negative arctangent lies behind the observer:
                    // −60 becomes 180 − 60 = 120.
                    pAz = 90d + (90d + pAz);
                }

                // A point left of centre with a positive arctangent becomes negative: 60 becomes
                // −180 + 60 = −120.
                if ((pX < 0d) & (pAz > 0d))
                {
                    pAz = -90d - (90d - pAz);
                }

                // The centre line is added back to turn the relative azimuth into a true bearing,
                // as drawAltAzGrid does for its labels. Only 0, 90, 180 and 270 are handled.
                switch (gAzDegreesCentreLine)
                {
                    case 0:
                        {
                            // due north
                            if (pAz < 0d)
                            {
                                pAz = 360d - Math.Abs(pAz);
                            }

                            break;
                        }
                    case 90:
                        {
                            // centre at due east
                            pAz += 90d;
                            break;
                        }
                    case 180:
                        {
                            // centre at due SOUTH
                            pAz += 180d;
                            break;
                        }
                    case 270:
                        {
                            // centre at due WEST
                            pAz += 270d;
                            break;
                        }
                }

                // A single wrap in each direction is enough, because the relative value lies
                // within −180 to 180 before the centre is added.
                if (pAz > 360d)
                {
                    pAz -= 360d;
                }

                if (pAz < 0d)
                {
                    pAz = 360d + pAz;
                }
            }
            catch (Exception ex)
            {
                EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Converts a sky position given as altitude and azimuth into RA/Dec for the picked date
        /// and time. It keeps the result in gCurrRA and gCurrDec and writes it to txtRADec as
        /// "HH:MM / ±DD:MM".
        /// </summary>
        private void displayRADecFromAltAz(double pAltitude, double pAzimuth)
        {
            try
            {
                double currRA = 0d;
                double currDec = 0d;

                // Seconds are included in the decimal time. The result passes through a float cast
                // before it is used.
                int currHours = dtpTimeLocal.Value.Hour;
                int currMins = dtpTimeLocal.Value.Minute;
                int currSecs = dtpTimeLocal.Value.Second;
                double currTime = (float)gCalc.HmsToDecimal(currHours, currMins, currSecs);
                // The user's UTC offset is passed on in hours, minutes included. Daylight saving
                // is a separate 0/1 flag taken for the chosen date and time.
                double currTZ = globalSettings.UserTZ.TotalHours;
                int currDS = 0;
                if (globalSettings.UserTZInfo.IsDaylightSavingTime(dtpDateLocal.Value.Date + dtpTimeLocal.Value.TimeOfDay))
                    currDS = 1;
                // This uses the stored user latitude and longitude, cast to float, and not the
                // gObserversLatitude and gObserversLongitude that calcXYfromRADec uses.
                calcRADecFromAltAz(pAltitude, pAzimuth, (float)globalSettings.UserLatitude, (float)globalSettings.UserLongitude, dtpDateLocal.Value.Date, currTime, currDS, currTZ, ref currRA, ref currDec);
                // These fields keep the full-precision decimal result. Only the text box gets the
                // rounded hours:minutes form.
                gCurrRA = currRA;
                gCurrDec = currDec;
                // display decimal coords
                int lRAhour = 0, lRAmin = 0, lDecDeg = 0, lDecMin = 0;
                double lRAsec = 0d, lDecSec = 0d;
                // DecimalToHMS is reused to split declination into degrees, minutes and seconds.
                // The sign is taken from the declination itself, so -0.5 shows as -00:30.
                gCalc.DecimalToHMS(currDec, ref lDecDeg, ref lDecMin, ref lDecSec);
                gCalc.DecimalToHMS(currRA, ref lRAhour, ref lRAmin, ref lRAsec);
                // The sign is written explicitly from currDec and the degrees are printed with
                // Math.Abs, so the sign appears once even when the whole-degree part is 0. Seconds
                // are dropped from both values.
                txtRADec.Text = lRAhour.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + ":" + lRAmin.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + " / " + (currDec < 0 ? "-" : "+") + Math.Abs(lDecDeg).ToString("00", System.Globalization.CultureInfo.InvariantCulture) + ":" + lDecMin.ToString("00", System.Globalization.CultureInfo.InvariantCulture);
            }
            catch (Exception ex)
            {
                EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Finds local sidereal time for the given date, time, time zone and daylight flag, then
        /// passes it with the altitude, azimuth and latitude to the coordinate converter. The
        /// result comes back through pRA and pDec.
        /// </summary>
        private void calcRADecFromAltAz(double pAlt, double pAz, double pLatitude, double pLongitude, DateTime pDate, double pTm, int pDS, double pTZ, ref double pRA, ref double pDec)
        {
            try
            {
                int D = pDate.Day;
                int M = pDate.Month;
                int Y = pDate.Year;
                double lSiderealTime = 0.0d;
                var lsiderealHrs = 0.0d;
                var lSiderealMins = 0.0d;
                // ConvertLocalTimeToLST fills three sidereal outputs. Of these, only lSiderealMins
                // is passed on to the converter.
                lst.ConvertLocalTimeToLST(pDS, pTZ, pLongitude, D, M, Y, pTm, ref lSiderealTime, ref lsiderealHrs, ref lSiderealMins);
                gcoord.AltAzToRaDec(pAlt, pAz, pLatitude, lSiderealMins, ref pRA, ref pDec);
            }
            catch (Exception ex)
            {
                EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Plots catalogue stars that pass the magnitude limit and are in view. In star mode every
        /// such star is drawn, and in align-only mode only those flagged "Y". Each drawn star is
        /// added to gChartObjects, and name and ALIGN labels follow their own options.
        /// </summary>
        private void drawStars()
        {
            int I;
            int currX = 0, currY = 0;
            var lAlt = 0.0d;
            var lAzim = 0.0d;
            try
            {
              
                {
                    // The star table is 1-based: index 1 up to and including TotalStars.
                    int withBlock = RalroMex.ChartObjectsDataSets.starsMag9.TotalStars;
                    for (I = 1; I <= withBlock; I++)
                    {
                        // mag here is the display value and must be checked it is within range
                        if (RalroMex.ChartObjectsDataSets.starsMag9.pos[I].MagVisual <= Convert.ToSingle(txtDisplayStarsToMag.Text))
                        {
                            // Here the fifth argument receives the azimuth and the sixth the
                            // altitude, matching calcXYfromRADec's order.
                            calcXYfromRADec(RalroMex.ChartObjectsDataSets.starsMag9.pos[I].RA, RalroMex.ChartObjectsDataSets.starsMag9.pos[I].Dec, ref currX, ref currY, ref lAzim, ref lAlt);
                            // With stars on, every star that is in view is drawn. With stars off,
                            // the align option must be on and the star's align flag must be
                            // exactly "Y".
                            if (isAltAzInProectionView(lAlt, lAzim) && (showStars.Checked | (!showStars.Checked & menuDisplaySkyScanAlignStars.Checked & RalroMex.ChartObjectsDataSets.starsMag9.pos[I].skyscanAlignYN == "Y")))
                            {
                                // The marker size comes from the visual magnitude rounded to a
                                // whole number. The spectral type is passed for colouring only
                                // when that setting is on, otherwise an empty type is passed.
                                if (globalSettings.StarsDrawUsingSpectralColour)
                                    gdco.DrawStar((int)Math.Round(RalroMex.ChartObjectsDataSets.starsMag9.pos[I].MagVisual), currX, currY, RalroMex.ChartObjectsDataSets.starsMag9.pos[I].SpectralType);
                                else
                                    gdco.DrawStar((int)Math.Round(RalroMex.ChartObjectsDataSets.starsMag9.pos[I].MagVisual), currX, currY, "");

                                // newObject is not declared in this method. The same object's
                                // position is read again for the ALIGN label below.
                                newObject = currentDSOobject.setValues(RalroMex.ChartObjectsDataSets.CatalogueType.Star, I, currX, currY);
                                gChartObjects.Add(newObject);
                                // print name of the star
                                if (showStars.Checked && RalroMex.ChartObjectsDataSets.starsMag9.pos[I].MagVisual <= Convert.ToSingle(txtDisplayStarNamesToMag.Text) & showStarNames.Checked)
                                {
                                    gGraphics.VALRILINCurrentX = currX + TEXT_OFF;
                                    gGraphics.VALRILINCurrentY = currY - TEXT_OFF;
                                    gGraphics.ValrilinPrintText(RalroMex.ChartObjectsDataSets.starsMag9.pos[I].Name, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                                } 

                                // An align star can get both its name label and an "ALIGN" label.
                                // Both are written at the same offset position.
                                if (menuDisplaySkyScanAlignStars.Checked & RalroMex.ChartObjectsDataSets.starsMag9.pos[I].skyscanAlignYN == "Y")
                                {
                                    gGraphics.VALRILINCurrentX = newObject.Xpos + TEXT_OFF;
                                    gGraphics.VALRILINCurrentY = newObject.YPos - TEXT_OFF;
                                    gGraphics.ValrilinPrintText(RalroMex.ChartObjectsDataSets.starsMag9.pos[I].Name + " ALIGN", gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                                } 
                            } 
                        } 
                    }
                }
            }
            catch (Exception ex)
            {
                EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Plots G2V stars no fainter than the configured limit, each with a G2V symbol, a "G2V Mag
        /// …" label and a gChartObjects entry typed as G2Vstar.
        /// </summary>
        private void drawG2Vstars()
        {
            int I;
            double lXRADEC, lXDEC;
            var currRA = 0.0d;
            var currAlt = 0.0d;
            int currX = 0;
            int currY = 0;

            try
            {
                // object to hold all data about object!
                RalroMex.ChartObjectsDataSets.AllChartObjects newObject = default;
                // Called once, before the loop, with the chart's date and time pickers.
                GetDateTimeLocation.GetCurrentDateTimeLatLong(dtpDateLocal.Value, dtpTimeLocal.Value);
                {
                    // The table is read from index 1 up to and including G2VStarsTotal.
                    int withBlock = RalroMex.ChartObjectsDataSets.G2VStarsTotal;
                    for (I = 1; I <= withBlock; I++)
                    {
                        // only draw when less than the max mag
                        if (RalroMex.ChartObjectsDataSets.G2VStars[I].Mag <= globalSettings.StarsG2StarMagLimit)
                        {
                            // read from db, could be different if Spring / Autumn equinox has been calculated
                            lXRADEC = (float)RalroMex.ChartObjectsDataSets.G2VStars[I].RA;
                            lXDEC = RalroMex.ChartObjectsDataSets.G2VStars[I].Dec;
                            // As in drawQuasars, currAlt receives the azimuth and currRA the
                            // altitude.
                            calcXYfromRADec(lXRADEC, lXDEC, ref currX, ref currY, ref currAlt, ref currRA);
                            // Both values are rounded to whole degrees before the view test. There
                            // is no separate horizon test here, so a rounded altitude of 0 is
                            // accepted.
                            if (isAltAzInProectionView((int)Math.Round(currRA), (int)Math.Round(currAlt)))
                            {
                                // The magnitude is rounded to a whole number before being passed
                                // as the symbol's size value, and the size-by-magnitude option is
                                // passed as false.
                                gdco.DrawDSO(ObneFen.DrawConstObject.DSOCatalogue.Stars, "G2V", false, currX, currY, (float)(int)Math.Round(RalroMex.ChartObjectsDataSets.G2VStars[I].Mag));
                                newObject = currentDSOobject.setValues(RalroMex.ChartObjectsDataSets.CatalogueType.G2Vstar, I, currX, currY);
                                gChartObjects.Add(newObject);
                                gGraphics.VALRILINCurrentX = newObject.Xpos + TEXT_OFF;
                                gGraphics.VALRILINCurrentY = newObject.YPos - TEXT_OFF;
                                gGraphics.ValrilinPrintText("G2V Mag " + RalroMex.ChartObjectsDataSets.G2VStars[I].Mag.ToString(System.Globalization.CultureInfo.InvariantCulture), gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                            } 
                        } 
                    }
                }
            }
            catch (Exception ex)
            {
                EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Returns true when the altitude is not negative and the rounded azimuth lies in the
        /// gAzDegreesFrom to gAzDegreesTo range that setFOVrange sets. That range can wrap through
        /// 0, for example 240 to 120 when facing north.
        /// </summary>
        private bool isAltAzInProectionView(double lAltitude, double lAzimuth)
        {
            // returns true or false if the Alt or Az position is within the degree bounds that the View is displaying
            // If AzAz are beyond bounds of the edges (centre is 0 deg) then it returns False.
            // This is to stop objects being printed that are not in display, they may also cause line errors because of their position
            try
            {
                // If the range check does not pass, this stays false, and that is what is
                // returned.
                var lInView = false;

                // can't be below 0 degs!
                if (lAltitude < 0d)
                    return false;

                // need to do this 360 degree circle calcs to show object if at 359 (i.e. a star close to north centre point) and 
                // the display is from 340 to 20 degrees. 
                if (gCalc.IsAngleBetween((int)Math.Round(lAzimuth), gAzDegreesFrom, gAzDegreesTo))
                    lInView = true;
                // The azimuth is rounded before the check, so 359.6 is tested as 360. Whether that
                // is in range is decided by IsAngleBetween.
                return lInView;
            }
            catch (Exception ex)
            {
                EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
                return false;
            }
        }
    }
}
