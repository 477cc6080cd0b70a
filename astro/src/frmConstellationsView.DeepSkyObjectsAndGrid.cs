/*
 * Draws the objects of one constellation chart and reports how many were drawn. Each catalogue
 * loop picks entries by constellation code or by an RA/Dec box and projects each one to bitmap
 * pixels through drawConstellationObject and calcXYfromRADec. It then prints a label beside the
 * symbol, adds a record to gChartObjects and bumps a per-catalogue counter. showObjectCounts reads
 * those counters afterwards. getBoundaryPoints fills the shared boundary arrays that
 * drawConstBoundary later reads, and the projection and grid routines choose polar or rectangular
 * drawing from gCurrConst.drawShape. Every method catches its own exceptions and reports them
 * through AwbMsg.MsgFatal instead of passing them to the caller.
 */
namespace astro
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.Globalization;
    using System.Linq;
    using System.Reflection;
    using System.Windows.Forms;
    using RalroMex;
    using ObneFen;
    using EvroRio;
    using Microsoft.VisualBasic;
    using static RalroMex.ChartObjectsDataSets;
    using Point = System.Drawing.Point;

    /// <summary>
    /// Class to display constellation details.
    /// </summary>
    public partial class frmConstellationsView : Form
    {
        /// <summary>
        /// Display object counts by showing and hiding labels as required.
        /// </summary>
        private void showObjectCounts()
        {
            // The counters shown here are the fields that the draw methods reset and increment, so
            // this should run after a redraw to show that chart's totals.
            try
            {

                // Each block ties one toggle to its label. Checked gives the upright font and an
                // enabled label; unchecked gives italics and a disabled, greyed label, but the
                // count text is still written below.
                if (showStars.Checked)
                {
                    lblCurrObjBrightStars.Font = constDataItems.ObjectLabelFontNoItalic;
                    lblCurrObjBrightStars.Enabled = true;
                }
                else
                {
                    lblCurrObjBrightStars.Font = constDataItems.ObjectLabelFontItalic;
                    lblCurrObjBrightStars.Enabled = false;
                }

                if (btnShowMessier.Checked)
                {
                    lblCurrObjMessier.Font = constDataItems.ObjectLabelFontNoItalic;
                    lblCurrObjMessier.Enabled = true;
                }
                else
                {
                    lblCurrObjMessier.Font = constDataItems.ObjectLabelFontItalic;
                    lblCurrObjMessier.Enabled = false;
                }

                if (btnShowCaldwell.Checked)
                {
                    lblCurrObjCaldwell.Font = constDataItems.ObjectLabelFontNoItalic;
                    lblCurrObjCaldwell.Enabled = true;
                }
                else
                {
                    lblCurrObjCaldwell.Font = constDataItems.ObjectLabelFontItalic;
                    lblCurrObjCaldwell.Enabled = false;
                }

                // One label reports both the full NGC count and the best-only count, so it is
                // active when either toggle is on.
                if (btnShowNGC.Checked | btnShowNGCBest.Checked)
                {
                    lblCurrObjNGC.Font = constDataItems.ObjectLabelFontNoItalic;
                    lblCurrObjNGC.Enabled = true;
                }
                else
                {
                    lblCurrObjNGC.Font = constDataItems.ObjectLabelFontItalic;
                    lblCurrObjNGC.Enabled = false;
                }

                if (btnShowMyObjects.Checked)
                {
                    lblMyObject.Font = constDataItems.ObjectLabelFontNoItalic;
                    lblMyObject.Enabled = true;
                }
                else
                {
                    lblMyObject.Font = constDataItems.ObjectLabelFontItalic;
                    lblMyObject.Enabled = false;
                }

                if (showSkyScanAlignmentStars.Checked)
                {
                    lblCurrObjectsSkyScanAlignStars.Font = constDataItems.ObjectLabelFontNoItalic;
                    lblCurrObjectsSkyScanAlignStars.Enabled = true;
                }
                else
                {
                    lblCurrObjectsSkyScanAlignStars.Font = constDataItems.ObjectLabelFontItalic;
                    lblCurrObjectsSkyScanAlignStars.Enabled = false;
                }

                if (showGCVSvariableStars.Checked)
                {
                    lblCurrObjGVCS.Font = constDataItems.ObjectLabelFontNoItalic;
                    lblCurrObjGVCS.Enabled = true;
                }
                else
                {
                    lblCurrObjGVCS.Font = constDataItems.ObjectLabelFontItalic;
                    lblCurrObjGVCS.Enabled = false;
                }

                // The magnitude text box contents are copied as typed, e.g. "Stars to mag 6.5:
                // 312". Counts use the invariant culture so the text does not depend on the user's
                // locale.
                lblCurrObjBrightStars.Text = "Stars to mag " + txtDisplayStarsToMag.Text + ": " + StarsCt.ToString(CultureInfo.InvariantCulture);
                lblCurrObjMessier.Text = "Messier: " + MessierCt.ToString(CultureInfo.InvariantCulture);
                lblCurrObjCaldwell.Text = "Caldwell: " + CaldwellCt.ToString(CultureInfo.InvariantCulture);
                lblCurrObjNGC.Text = "NGC: " + NGCCt.ToString(CultureInfo.InvariantCulture) + " Best: " + NGCFinestCt.ToString(CultureInfo.InvariantCulture);
                lblMyObject.Text = "Obs List: " + MyObjectCt.ToString(CultureInfo.InvariantCulture);
                lblCurrObjectsSkyScanAlignStars.Text = "SkyScan Align Stars: " + SkyScanAlignStarsCt.ToString(CultureInfo.InvariantCulture);
                lblCurrObjGVCS.Text = "GCVS Stars: " + GCVSCt.ToString(CultureInfo.InvariantCulture);
            }

            catch (Exception ex)
            {
                // An exception part way through leaves the labels before the failing line already
                // updated.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }

        }

        /// <summary>
        /// Method to get the constellation boundary points region 1 legacy format.
        /// </summary>
        private void getBoundaryPoints(string p_const_code)
        {
            // Boundary arrays start at this capacity and grow by 100 slots whenever the match
            // count reaches it.
            const int INITIAL_BOUNDARY_POINT_RESIZE = 450;
            // n counts matched points and is also the 1-based write index, so element 0 of each
            // array is never filled.
            int n = 0;
            int nMaxResize = INITIAL_BOUNDARY_POINT_RESIZE;
            try
            {
                // reset point counter and resize our arrays

                gConstBoundaryRAPoints = new double[nMaxResize + 1];
                gConstBoundaryDecPoints = new double[nMaxResize + 1];

                // get each point in turn and add it to our boundary line points array

                for (int i = 1, loopTo = ChartObjectsDataSets.TotalBoundaryPts; i <= loopTo; i++)
                {
                    // Null codes compare as empty strings, so a null p_const_code matches points
                    // whose code is null or empty. ConstBoundaryPoints is read from index 1 to
                    // TotalBoundaryPts inclusive.
                    if ((ChartObjectsDataSets.ConstBoundaryPoints[i].const_code ?? "") == (p_const_code ?? ""))
                    {
                        n += 1;
                        // Growth happens before slot n is written. For example, at the 450th match
                        // both arrays go from 451 to 551 elements and nMaxResize becomes 550.
                        if (n == nMaxResize)
                        {
                            nMaxResize += 100;
                            Array.Resize(ref gConstBoundaryRAPoints, nMaxResize + 1);
                            Array.Resize(ref gConstBoundaryDecPoints, nMaxResize + 1);
                        }

                        gConstBoundaryRAPoints[n] = ChartObjectsDataSets.ConstBoundaryPoints[i].Ra;
                        gConstBoundaryDecPoints[n] = ChartObjectsDataSets.ConstBoundaryPoints[i].Dec;
                    }
                }

                // resize our arrays now that we know how many there are

                Array.Resize(ref gConstBoundaryRAPoints, n + 1 + 1);
                // Together with the line above, trims both arrays to n + 2 elements. For example,
                // 37 matches leave arrays of 39 elements, with valid points at indices 1 to 37.
                Array.Resize(ref gConstBoundaryDecPoints, n + 1 + 1);
                // drawConstBoundary reads exactly this many points from index 1. Zero means no
                // point matched, and it then draws nothing.
                gConstBoundaryNbrPoints = n;

            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }

        }


        /// <summary>
        /// Method to draw Messier objects within current chart.
        /// </summary>
        private void drawMessierObjects(string p_const_code)
        {
            double raDeg, decDeg;
            string messierNo = "";
            AllChartObjects currentObj;
            currentObj = new AllChartObjects();
            int starX = 0;
            int starY = 0;

            try
            {
                // The counter is reset first, so it counts only the objects drawn by this call.
                MessierCt = 0;
                // The Messier bound is the fixed value 110, so messier is read as a 1-based array
                // with entries 1 to 110, unlike the other catalogues that use a loaded count.
                for (int i = 1; i <= 110; i++)
                {
                    if ((messier[i].constCode ?? "") == (p_const_code ?? ""))
                    {
                        raDeg = messier[i].RA;
                        decDeg = messier[i].Dec;
                        messierNo = messier[i].no.ToString(CultureInfo.InvariantCulture);
                        // drawConstellationObject writes the projected pixel position into starX
                        // and starY. The label and the chart-object record below both use that
                        // position.
                        drawConstellationObject(DrawConstObject.DSOCatalogue.Messier, messier[i].chartObjectType, raDeg, decDeg, ref starX, ref starY, messier[i].Mag, messier[i].maxSizeArcMins);
                        // Labels start 12 pixels right of the symbol on the same row. A symbol at
                        // (300, 200) puts "M 31" at (312, 200).
                        gGraphics.VALRILINCurrentX = starX + 12;
                        gGraphics.VALRILINCurrentY = starY;
                        gGraphics.ValrilinPrintText("M " + messierNo, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                        // The record stores the catalogue type, the array index i and the pixel
                        // position, which ties a point on the chart back to messier[i].
                        currentObj = currentDSOobject.setValues(CatalogueType.Messier, i, starX, starY);
                        gChartObjects.Add(currentObj);
                        MessierCt += 1;
                    }
                }
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Method to draw My Objects within a constellation
        /// </summary>
        private void drawMyObjects(string p_const_code)
        {
            double raDeg, decDeg;
            AllChartObjects currentObj;
            currentObj = new AllChartObjects();
            int starX = 0;
            int starY = 0;

            try
            {
                // Same pattern as the Messier loop, but bounded by ObsListNbrLoaded and matched on
                // the constellation field.
                MyObjectCt = 0;
                for (int i = 1, loopTo = ObsListNbrLoaded; i <= loopTo; i++)
                {
                    if ((ObsListObjects[i].constellation ?? "") == (p_const_code ?? ""))
                    {
                        raDeg = ObsListObjects[i].RA;
                        decDeg = ObsListObjects[i].Dec;
                        drawConstellationObject(DrawConstObject.DSOCatalogue.ObservingList, ObsListObjects[i].chartObjectType, raDeg, decDeg, ref starX, ref starY, ObsListObjects[i].Mag, ObsListObjects[i].maxSizeArcMins);
                        gGraphics.VALRILINCurrentX = starX + 12;
                        gGraphics.VALRILINCurrentY = starY;
                        // The label is the entry's designation text with an "OBL: " prefix instead
                        // of a catalogue number.
                        gGraphics.ValrilinPrintText("OBL: " + ObsListObjects[i].designation, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                        // Drawing uses DrawConstObject.DSOCatalogue.ObservingList, while the
                        // record uses CatalogueType.observationListObject; these are two separate
                        // enumerations.
                        currentObj = currentDSOobject.setValues(CatalogueType.observationListObject, i, starX, starY);
                        gChartObjects.Add(currentObj);
                        MyObjectCt += 1;
                    }
                }
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Method to draw Caldwell objects within current chart.
        /// </summary>
        private void drawCaldwellObjects(string p_const_code)
        {
            double raDeg, decDeg;
            string caldwellno = "";
            AllChartObjects currentObj;
            currentObj = new AllChartObjects();
            int starX = 0;
            int starY = 0;

            try
            {
                CaldwellCt = 0;
                // Caldwell entries are scanned from 1 to CaldwellNbrLoaded inclusive.
                for (int i = 1, loopTo = CaldwellNbrLoaded; i <= loopTo; i++)
                {
                    if ((caldwell[i].constCode ?? "") == (p_const_code ?? ""))
                    {
                        raDeg = caldwell[i].RA;
                        decDeg = caldwell[i].Dec;
                        caldwellno = caldwell[i].no.ToString(CultureInfo.InvariantCulture);
                        drawConstellationObject(DrawConstObject.DSOCatalogue.Caldwell, caldwell[i].chartObjectType, raDeg, decDeg, ref starX, ref starY, caldwell[i].Mag, caldwell[i].maxSizeArcMins);
                        gGraphics.VALRILINCurrentX = starX + 12;
                        gGraphics.VALRILINCurrentY = starY;
                        gGraphics.ValrilinPrintText("C " + caldwellno, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                        currentObj = currentDSOobject.setValues(CatalogueType.Caldwell, i, starX, starY);
                        gChartObjects.Add(currentObj);
                        CaldwellCt += 1;
                    }
                }
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Method to draw NGC Finest objects within current chart.
        /// </summary>
        private void drawNGCFinestObjects(string p_const_code)
        {
            double raDeg, decDeg;
            string ngcFinestNo = "";
            AllChartObjects currentObj;
            currentObj = new AllChartObjects();
            int starX = 0;
            int starY = 0;

            try
            {

                // Counts only entries that pass both the constellation test and the cross-listing
                // test below.
                NGCFinestCt = 0;

                for (int i = 1, loopTo = NGCFinest.Total; i <= loopTo; i++)
                {
                    // Since & binds tighter than |, and | tighter than &&, this reads as:
                    // constellation matches && (has Caldwell number and NGCBestDisplayCaldwell, or
                    // has Messier number and NGCBestDisplayMessier, or has neither number). For
                    // example, an entry with a Messier number, no Caldwell number and
                    // NGCBestDisplayMessier false is skipped. The non-short-circuit operators
                    // evaluate every Length.
                    if ((NGCFinest.pos[i].ConstCode ?? "") == (p_const_code ?? "") && NGCFinest.pos[i].CaldwellNbr.Length > 0 & globalSettings.NGCBestDisplayCaldwell | NGCFinest.pos[i].MsrNbr.Length > 0 & globalSettings.NGCBestDisplayMessier | NGCFinest.pos[i].CaldwellNbr.Length == 0 & NGCFinest.pos[i].MsrNbr.Length == 0)
                    {
                        raDeg = NGCFinest.pos[i].RA;
                        decDeg = NGCFinest.pos[i].Dec;
                        ngcFinestNo = NGCFinest.pos[i].id;

                        drawConstellationObject(DrawConstObject.DSOCatalogue.NGCFinest, NGCFinest.pos[i].chartObjectType, raDeg, decDeg, ref starX, ref starY, NGCFinest.pos[i].Magnitude, NGCFinest.pos[i].maxSizeArcMins);
                        gGraphics.VALRILINCurrentX = starX + 12;
                        gGraphics.VALRILINCurrentY = starY;
                        // An ngcoric value of "N" gives an "NGC " prefix; any other value,
                        // including null, gives "IC ".
                        if (NGCFinest.pos[i].ngcoric == "N")
                            gGraphics.ValrilinPrintText("NGC " + ngcFinestNo, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                        else
                            gGraphics.ValrilinPrintText("IC " + ngcFinestNo, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
                        currentObj = currentDSOobject.setValues(CatalogueType.NGCFinest, i, starX, starY);
                        gChartObjects.Add(currentObj);
                        NGCFinestCt += 1;
                    }

                }
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Method to draw NGC object lables within current chart.
        /// </summary>
        private void drawNGCandICobjects(string p_const_code)
        {
            double raDeg, decDeg;
            string ngcAndICno = "";
            AllChartObjects currentObj;
            currentObj = new AllChartObjects();
            int starX = 0;
            int starY = 0;
            // A single filter helper is created per call and reused for every entry in the loop.
            EvroRio.NGC2021 objNGC2021 = new EvroRio.NGC2021();

            try
            {

                NGCCt = 0;

                // Entries are scanned from 1 to NGC2021.Total inclusive.
                for (int i = 1, loopTo = ChartObjectsDataSets.NGC2021.Total; i <= loopTo; i++)
                {
                    if ((ChartObjectsDataSets.NGC2021.pos[i].ConstCode ?? "") == (p_const_code ?? ""))
                    {
                        raDeg = ChartObjectsDataSets.NGC2021.pos[i].RA;
                        decDeg = ChartObjectsDataSets.NGC2021.pos[i].Dec;
                        ngcAndICno = ChartObjectsDataSets.NGC2021.pos[i].no;

                        // filter to select NGC details based on qualifier type
                        if ((objNGC2021.ChkNGC2021Filter(ChartObjectsDataSets.NGC2021.pos[i].VMAG, ChartObjectsDataSets.NGC2021.pos[i].Xsize, ChartObjectsDataSets.NGC2021.pos[i].Ysize, ChartObjectsDataSets.NGC2021.pos[i].Status, ChartObjectsDataSets.NGC2021.pos[i].chartObjectType, globalSettings.NGCFilterActive, globalSettings.NGCShowIfSmallerThan, globalSettings.NGCShowIfDimmerThan, globalSettings.NGCExcludeUnknownBrightness, globalSettings.NGCBrightThreshold, globalSettings.NGCExcludeUnknownSize, globalSettings.NGCSizeThreshold, globalSettings.NGCShowStars, globalSettings.NGCShowGC, globalSettings.NGCShowGAL, globalSettings.NGCShowNEB, globalSettings.NGCShowOC, globalSettings.NGCShowPN, globalSettings.NGCShowOther)))
                        {
                            // Only entries that passed ChkNGC2021Filter reach here; it weighs the
                            // entry's magnitude, size, status and type against the NGC settings.
                            // Size is rounded to int with Math.Round's default to-even rule, so
                            // 2.5 arcmin becomes 2 and 3.5 becomes 4.
                            drawConstellationObject(DrawConstObject.DSOCatalogue.NGC2021, ChartObjectsDataSets.NGC2021.pos[i].chartObjectType, raDeg, decDeg, ref starX, ref starY, ChartObjectsDataSets.NGC2021.pos[i].VMAG, (int)Math.Round(ChartObjectsDataSets.NGC2021.pos[i].maxSizeArcMins));
                            gGraphics.VALRILINCurrentX = starX + 12;
                            gGraphics.VALRILINCurrentY = starY;
                            // The prefix is added to ngcAndICno after drawing. That variable is
                            // reassigned from the entry at the top of each match, so prefixes
                            // never pile up.
                            if (ChartObjectsDataSets.NGC2021.pos[i].NGCorIC == "N")
                                ngcAndICno = "NGC " + ngcAndICno;
                            else
                                ngcAndICno = "IC " + ngcAndICno;
                            gGraphics.ValrilinPrintText(ngcAndICno, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);

                            // fill - in our current chart object details
                            currentObj = currentDSOobject.setValues(CatalogueType.NGC2021, i, starX, starY);

                            // and save to our chart objects collection
                            gChartObjects.Add(currentObj);

                            // Counts only entries that passed the filter, so it can be lower than
                            // the number of entries in the constellation.
                            NGCCt += 1;
                        }
                    }
                }
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Rebuilds the chart bitmap at the new picture box size times the zoom, then redraws the
        /// current constellation if one is set.
        /// </summary>
        private void frmConstellations_Resize(object sender, EventArgs e)
        {
            try
            {

                // A zero-width picture box returns early, before any bitmap is created from it.
                if (picConstVis.Width == 0)
                {
                    // special case used to stop crash when window is minimised
                    return;
                }

                if (WindowState != FormWindowState.Minimized)
                {
                    // The bitmap is the picture box size scaled by gZoomAmount and rounded. For
                    // example, 800×600 at zoom 1.5 gives 1200×900.
                    createBitmap((int)Math.Round(picConstVis.Width * gZoomAmount), (int)Math.Round(picConstVis.Height * gZoomAmount));
                    // important to trap first call sequence where not all run, that is, when form load is only partially run

                    if (!string.IsNullOrEmpty(gCurrConst.code))
                    {
                        // No redraw happens while gCurrConst.code is null or empty, as during a
                        // partly run form load. The last argument passes false for the redraw.
                        drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, false);
                    }

                    // Focus goes back to the constellation grid after each resize.
                    dgvConstellations.Focus();
                }
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Method to draw NGC, Messier, Caldwell or Best Only objects.
        /// </summary>
        private void drawConstellationObject(DrawConstObject.DSOCatalogue pCatalogue, string pChartObjectType,
                                             double pRA, double pDec, ref int pX, ref int pY,
                                             double pMag = -99, int pSize = -99, string pSpectralType = "")
        {
            int TmpX = 0;
            int TmpY = 0;

            try
            {
                // The outputs are zeroed before projecting, so the caller always gets a written
                // position, (0, 0) unless the projection sets one.
                pX = 0;
                pY = 0;

                // calcXYfromRADec takes the height before the width, so Y is passed first here to
                // match that order.
                calcXYfromRADec(pRA, pDec, ref TmpX, ref TmpY, gBitmapVirtualSize.Y, gBitmapVirtualSize.X, gCurrConst);

                pX = TmpX;
                pY = TmpY;

                // initialise location for text display

                gGraphics.VALRILINCurrentX = TmpX;
                // Puts the text cursor on the symbol itself. The catalogue loops then move it 12
                // pixels right before printing their labels.
                gGraphics.VALRILINCurrentY = TmpY;

                // Dispatches on catalogue. Star drawers get the magnitude rounded to int, and
                // DrawDSO gets it cast to float along with the size and the size/magnitude display
                // checkbox state.
                switch (pCatalogue)
                {

                    case DrawConstObject.DSOCatalogue.Stars:
                        {
                            var switchExpr = pChartObjectType;
                            // Star types are matched by code. A null type becomes empty, which
                            // matches no case, so nothing is drawn and no message is shown.
                            switch (switchExpr ?? "")
                            {
                                case "BS":
                                    {
                                        // bright star
                                        gdco.DrawStar((int)Math.Round(pMag), TmpX, TmpY, pSpectralType);
                                        break;
                                    }

                                case "DS":
                                    {
                                        // double star
                                        gdco.DrawDoubleStar((int)Math.Round(pMag), TmpX, TmpY);
                                        break;
                                    }

                                case "VS":
                                    {
                                        // variable star
                                        gdco.DrawVariableStar((int)Math.Round(pMag), TmpX, TmpY);
                                        break;
                                    }

                                // The G2V code is drawn through DrawDSO with the size/magnitude
                                // flag off and size -99, not through DrawStar.
                                case "G2V":
                                    {
                                        // Sol
                                        gdco.DrawDSO(DrawConstObject.DSOCatalogue.Stars, "G2V", false, TmpX, TmpY, (float)pMag, -99);
                                        break;
                                    }

                                // Guide stars reuse the bright-star symbol with an empty spectral
                                // type.
                                case "GUIDE":
                                    {
                                        // guide star, drawn as a bright star
                                        gdco.DrawStar((int)Math.Round(pMag), TmpX, TmpY, "");
                                        break;
                                    }
                            }

                            break;
                        }

                    case DrawConstObject.DSOCatalogue.Messier:
                        {
                            // Every DSO catalogue case passes chkDisplaySizeMagDSO.Checked, so one
                            // checkbox controls size and magnitude display for all of them.
                            gdco.DrawDSO(DrawConstObject.DSOCatalogue.Messier, pChartObjectType, chkDisplaySizeMagDSO.Checked, TmpX, TmpY, (float)pMag, pSize);
                            break;
                        }

                    case DrawConstObject.DSOCatalogue.Caldwell:
                        {
                            gdco.DrawDSO(DrawConstObject.DSOCatalogue.Caldwell, pChartObjectType, chkDisplaySizeMagDSO.Checked, TmpX, TmpY, (float)pMag, pSize);
                            break;
                        }

                    case DrawConstObject.DSOCatalogue.NGC2021:
                        {
                            gdco.DrawDSO(DrawConstObject.DSOCatalogue.NGC2021, pChartObjectType, chkDisplaySizeMagDSO.Checked, TmpX, TmpY, (float)pMag, pSize);
                            break;
                        }

                    case DrawConstObject.DSOCatalogue.NGCFinest:
                        gdco.DrawDSO(DrawConstObject.DSOCatalogue.NGCFinest, pChartObjectType, chkDisplaySizeMagDSO.Checked, TmpX, TmpY, (float)pMag, pSize);
                        break;

                    case DrawConstObject.DSOCatalogue.ObservingList:
                        {
                            gdco.DrawDSO(DrawConstObject.DSOCatalogue.ObservingList, pChartObjectType, chkDisplaySizeMagDSO.Checked, TmpX, TmpY, (float)pMag, pSize);
                            break;
                        }
                    case DrawConstObject.DSOCatalogue.UCAC4stars:
                        {
                            // UCAC4 stars get their own drawer with the magnitude rounded to int
                            // and no size.
                            gdco.DrawUCAC4Star((int)Math.Round(pMag), TmpX, TmpY);
                            break;
                        }

                    case DrawConstObject.DSOCatalogue.Quasar:
                        gdco.DrawDSO(DrawConstObject.DSOCatalogue.Quasar, pChartObjectType, chkDisplaySizeMagDSO.Checked, TmpX, TmpY, (float)pMag, pSize);
                        break;

                    case DrawConstObject.DSOCatalogue.Herschell:
                        {
                            gdco.DrawDSO(DrawConstObject.DSOCatalogue.Herschell, pChartObjectType, chkDisplaySizeMagDSO.Checked, TmpX, TmpY, (float)pMag, pSize);
                            break;
                        }

                    default:
                        {
                            // An unhandled catalogue value shows a message box but does not throw,
                            // so pX and pY still carry the projected position back to the caller.
                            AwbMsg.MsgOK("Invalid catalogue type passed", "");
                            break;
                        }

                }
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Method to draw constellation boundary lines on Annotated Constellation chart.
        /// </summary>
        private void drawConstBoundary(string pConstCode)
        {
            int i;
            int TmpX = 0, TmpY = 0;
            // z and z2 hold the pixel position where the current boundary piece started; each
            // piece is closed by a line back to it.
            int z = 0, z2 = 0;

            try
            {
                // cater for OCT - octans and OCT - octantis duplicate entries in constellations table

                if (gConstBoundaryNbrPoints == 0 | gCurrConst.code == "OCT")
                {
                    // stop if no points to draw and any OCT display crashes program
                    return;
                }

                // initialise our first line point

                calcXYfromRADec(gConstBoundaryRAPoints[1], gConstBoundaryDecPoints[1], ref z, ref z2, gBitmapVirtualSize.Y, gBitmapVirtualSize.X, gCurrConst);

                // draw a point for our first position

                gGraphics.ValrilinDrawPoint(z, z2, globalSettings.ColourChartConstBorderLine, 2);

                // now process each line in turn from the second point

                for (i = 2; i <= gConstBoundaryNbrPoints; i++)
                {
                    // Each boundary point is projected from the shared arrays filled by
                    // getBoundaryPoints, reading indices 2 to gConstBoundaryNbrPoints.
                    calcXYfromRADec(gConstBoundaryRAPoints[i], gConstBoundaryDecPoints[i], ref TmpX, ref TmpY, gBitmapVirtualSize.Y, gBitmapVirtualSize.X, gCurrConst);
                    // Only for Serpens and only at point 16, the first piece is closed back to its
                    // start, point 16 is marked, and it becomes the start of a second piece. Every
                    // other point is simply joined with a dashed line.
                    if ((pConstCode ?? "") == "SER" & i == 16) // break for serpens as boundaries not perfect for our purpose
                    {
                        gGraphics.ValrilinDrawLineTo(z, z2, globalSettings.ColourChartConstBorderLine, 1, System.Drawing.Drawing2D.DashStyle.Dash);
                        gGraphics.ValrilinDrawPoint(TmpX, TmpY, globalSettings.ColourChartConstBorderLine, 2);
                        z = TmpX;
                        z2 = TmpY;
                    }
                    else
                        gGraphics.ValrilinDrawLineTo(TmpX, TmpY, globalSettings.ColourChartConstBorderLine, 1, System.Drawing.Drawing2D.DashStyle.Dash);
                }

                // draw end points together

                gGraphics.ValrilinDrawLineTo(z, z2, globalSettings.ColourChartConstBorderLine, 1, System.Drawing.Drawing2D.DashStyle.Dash);

            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Method to plot RA and Dec for star being displayed.
        /// </summary>
        private void calcXYfromRADec(double pRA, double pDec, ref int pX, ref int pY, int pVirtualBmpHeight, int pVirtualBmpWidth, constDataItems.currConst pCurrConst)
        {
            try
            {
                // A 150-pixel margin is taken off both dimensions for rectangular charts only;
                // polar charts get the full size. For example, a 1200-pixel width becomes 1050.
                int maxVirtualBmpWidth = pVirtualBmpWidth - 150;
                int maxVirtualBmpHeight = pVirtualBmpHeight - 150;

                // A null drawShape counts as empty, so only the exact "POLAR" value picks polar
                // projection. Both projections receive the current drag offset.
                if ((pCurrConst.drawShape ?? "") == "POLAR")
                {
                    plr.calcPolarXYfromRADec(pRA, pDec, ref pX, ref pY, pVirtualBmpWidth, pVirtualBmpHeight, pCurrConst, gEndOfDragOffset.X, gEndOfDragOffset.Y);
                }
                else
                {
                    rct.calcRectChartXYfromRADec(pRA, pDec, ref pX, ref pY, pCurrConst, maxVirtualBmpWidth, maxVirtualBmpHeight, gEndOfDragOffset.X, gEndOfDragOffset.Y);
                }

            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Parameter calcs for constellation chart.
        /// </summary>
        private void calcConstGridParameters(int pBitmapVirtualSizeX, int pBitmapVirtualSizeY, ref constDataItems.currConst pCurrConst)
        {
            // Uses the same 150-pixel margin as calcXYfromRADec, so the scale matches the area
            // that rectangular projection draws into.
            int width0 = pBitmapVirtualSizeX - 150;
            int height0 = pBitmapVirtualSizeY - 150;

            try
            {
                // The scale is pixels per arcminute of declination. For example, height 900 gives
                // 750 pixels, and Dec from -10 to 20 gives 1800 arcminutes, so the scale is about
                // 0.417.
                pCurrConst.pixelsPerDecMin = height0 / (double)((pCurrConst.endDec - pCurrConst.startDec) * 60);

                // When the span-0h flag is set, the RA range wraps past 0h and its width is 24 −
                // startRA + endRA hours. For example, 22h to 2h gives 4 hours (240 minutes), so a
                // 1050-pixel width gives 4.375 pixels per minute.
                if (gCurrConst.span0hrs)
                {
                    pCurrConst.pixelsPerRAMin = width0 / ((24 - pCurrConst.startRA + pCurrConst.endRA) * 60.0);
                }
                else
                {
                    // Without a wrap the span is endRA − startRA. For example, 5h to 7h gives 120
                    // minutes.
                    pCurrConst.pixelsPerRAMin = width0 / ((pCurrConst.endRA - pCurrConst.startRA) * 60.0);
                }

            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Method to draw RA and Dec Grid for Annotated Constellation, standard constellation and smaller views.
        /// </summary>
        private void drawRADecGrid(bool pDrawGridLines)
        {
            try
            {

                // The polar routine receives gCurrConst by ref, so it can update it; the
                // rectangular routine gets it by value plus gImgCurrOffset.
                if ((gCurrConst.drawShape ?? "") == "POLAR")
                {
                    plr.drawPolarRAandDecGrid(pDrawGridLines, gZoomAmount, ref gGraphics, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, ref gCurrConst, gEndOfDragOffset.X, gEndOfDragOffset.Y);
                }
                else
                {
                    rct.drawRectangularRAandDecGrid(pDrawGridLines, gZoomAmount, ref gGraphics, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, gCurrConst, gImgCurrOffset.X, gImgCurrOffset.Y, gEndOfDragOffset.X, gEndOfDragOffset.Y);
                }


            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Method to draw Best only Variable Stars objects within current chart.
        /// </summary>
        private void drawVarStarsBest(double pRaMin, double pRAMax, double pDecMin, double pDecMax)
        {
            // Best variable stars are chosen by an RA/Dec box through isRAandDecInRange, not by
            // constellation code.
            double raDeg, decDeg, mag;
            try
            {

                // Counts only the stars inside the box that are drawn by this call.
                BestVarStarsCt = 0;

                int starX = 0;
                int starY = 0;
                AllChartObjects currentObj;
                currentObj = new AllChartObjects();
                for (int i = 1, loopTo = ChartObjectsDataSets.bestVarStars.TotalStars; i <= loopTo; i++)
                {
                    // varMaxMag is the value passed as the star magnitude.
                    mag = Convert.ToDouble(ChartObjectsDataSets.bestVarStars.pos[i].varMaxMag);
                    raDeg = ChartObjectsDataSets.bestVarStars.pos[i].RA;
                    decDeg = ChartObjectsDataSets.bestVarStars.pos[i].Dec;

                    // Matching stars are drawn as "VS" with Convert.ToInt32(mag), which rounds to
                    // nearest with ties to even, e.g. 6.5 becomes 6 and 7.5 becomes 8.
                    if (isRAandDecInRange(raDeg, decDeg, pRaMin, pRAMax, pDecMin, pDecMax))
                    {
                        // drawing routine here
                        drawConstellationObject(DrawConstObject.DSOCatalogue.Stars, "VS", raDeg, decDeg, ref starX, ref starY, Convert.ToInt32(mag));
                        // The record is added before the label is printed, using the position
                        // written by drawConstellationObject.
                        currentObj = currentDSOobject.setValues(CatalogueType.VarStarBest, i, starX, starY);
                        gChartObjects.Add(currentObj);
                        gGraphics.VALRILINCurrentX = starX + 12;
                        // Unlike the catalogue labels, these sit 12 pixels right and 12 pixels up
                        // from the symbol.
                        gGraphics.VALRILINCurrentY = starY - 12;
                        gGraphics.ValrilinPrintText(ChartObjectsDataSets.bestVarStars.pos[i].Name, gGraphics.VALRILINCurrentX, gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);

                        BestVarStarsCt += 1;
                    }
                }
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
