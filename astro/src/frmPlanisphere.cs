/*
 * Renders a planisphere sky chart for the date and time in the form's pickers, and handles
 * resizing and the start of a mouse drag. drawChart is the entry point: it checks its guards,
 * clears gChartObjects, shows or hides the side panels, then calls each enabled layer drawer in a
 * fixed order so that later layers paint over earlier ones. Each object drawer turns RA/Dec into
 * Alt/Az with radec, maps that to pixels with calcPlanesphereXYfromAltAZ and draws only above the
 * horizon. Drawn objects are added to gChartObjects with their pixel position, and labels are
 * placed through the shared gGraphics current-position fields. Every method catches its own
 * exceptions and reports them through MsgFatal instead of rethrowing.
 */
using RalroMex;
using static RalroMex.ChartObjectsDataSets;
using ObneFen;
using EvroRio;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Runtime.Versioning;
using static System.Net.Mime.MediaTypeNames;
using System;
using System.Reflection;
using System.Windows.Forms;
using System.Security.Policy;

namespace astro
{
    public partial class frmPlanisphere : System.Windows.Forms.Form
	{
		/// <summary>
		/// Plots each loaded bright quasar that is above the horizon and no fainter than
		/// globalSettings.DSOQuasarsToMag. Each one gets a symbol, a "Qsr name mMag" label and an
		/// entry in gChartObjects.
		/// </summary>
		private void drawQuasars()
		{
			try
			{
				double raD = 0.0;
				double decD = 0.0;
				RalroMex.ChartObjectsDataSets.AllChartObjects pChartObject = new();
				// Location and local time are read once here from the date and time pickers, so
				// every quasar is placed for the same instant.
				GetDateTimeLocation.CurrDateTimeLatLong localcoords = GetDateTimeLocation.GetCurrentDateTimeLatLong(this.dtpDateLocal.Value, this.dtpTimeLocal.Value);
				int ctr = 1;
				// The catalogue is indexed from 1 up to and including brightQuasarsNbrLoaded, so
				// index 0 is never read.
				while (ctr <= RalroMex.ChartObjectsDataSets.brightQuasarsNbrLoaded)
				{
					// The magnitude field is parsed with the invariant culture, so "12.5" reads
					// the same under any regional settings. A value that does not parse throws,
					// and the catch below ends the whole quasar layer.
					if ((System.Convert.ToSingle(RalroMex.ChartObjectsDataSets.brightQuasars[ctr].mag, CultureInfo.InvariantCulture) <= globalSettings.DSOQuasarsToMag))
					{
                        
                        raD = RalroMex.ChartObjectsDataSets.brightQuasars[ctr].RA;
						decD = RalroMex.ChartObjectsDataSets.brightQuasars[ctr].Dec;
						EvroRio.RADecToAltAzType.RADecResult posQ = this.radec.RADecToAltAz(raD, decD, localcoords.longitudeDegrees, localcoords.latitudeRads, localcoords.localDay, localcoords.localMonth, localcoords.localYear, localcoords.localTime, localcoords.daylightSaving, localcoords.timeZone);
						(int Xpos, int YPos) = this.calcPlanesphereXYfromAltAZ(posQ.Alt, posQ.Az);
						// Pixel coordinates are worked out for every quasar that passes the
						// magnitude filter, but only those with altitude above zero are drawn or
						// registered. An object sitting exactly on the horizon (Alt 0) is skipped.
						if ((posQ.Alt > 0))
						{
							this.gdco.DrawDSO(ObneFen.DrawConstObject.DSOCatalogue.Quasar, "QSR", this.chkDisplaySizeMagDSO.Checked, Xpos, YPos, System.Convert.ToSingle(RalroMex.ChartObjectsDataSets.brightQuasars[ctr].mag, CultureInfo.InvariantCulture), -99, "");
							// The catalogue type, index and pixel position recorded here are what
							// later lookups against gChartObjects use to find the object under a
							// given point.
							pChartObject = currentDSOobject.setValues(RalroMex.ChartObjectsDataSets.CatalogueType.Quasar, ctr, Xpos, YPos);
							this.gChartObjects.Add(pChartObject);
							// The label starts 10 px right of and 10 px above the symbol. For a
							// quasar at (400, 300) the text goes at (410, 290).
							this.gGraphics.VALRILINCurrentX = (pChartObject.Xpos + 10);
							this.gGraphics.VALRILINCurrentY = (pChartObject.YPos - 10);
							this.gGraphics.ValrilinPrintText(("Qsr " + RalroMex.ChartObjectsDataSets.brightQuasars[ctr].ObjectName + " m" + RalroMex.ChartObjectsDataSets.brightQuasars[ctr].mag), this.gGraphics.VALRILINCurrentX, this.gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
						}
					}
					ctr = (ctr + 1);
				}
			}
			catch (Exception eX)
			{
				EvroRio.AwbMsg.MsgFatal(eX.Message, System.Reflection.MethodBase.GetCurrentMethod().Name); 
			}
		}
		/// <summary>
		/// Draws the outer band first and the inner band second, so the inner band always lies on
		/// top where they overlap.
		/// </summary>
		private void drawMilkyWay()
		{
            /*
			 * Draw the Milky Way. The top line points are seperate to the bottom line features so need to 
			 * combine first join the end of the first to the start of the second and then join the start of the first
			 * to the end of the second. 
			 */
            milyWayDrawingUtils milkyWay = new();
            // These buffers are sized from the loaded counts. The ref counters passed with them
            // are updated by the helpers and say how many entries are valid after each step.
            MilkyWayPointsType[] innerTopPts = new RalroMex.ChartObjectsDataSets.MilkyWayPointsType[RalroMex.ChartObjectsDataSets.totalMilkyWayInnerTopLoaded];
            MilkyWayPointsType[] innerBottomPts = new RalroMex.ChartObjectsDataSets.MilkyWayPointsType[RalroMex.ChartObjectsDataSets.totalMilkyWayInnerTopLoaded];
            int innerTopPtsCtr = 0;
            int innerBottomPtsCtr = 0;
            MilkyWayPointsType[] outerTopPts = new RalroMex.ChartObjectsDataSets.MilkyWayPointsType[RalroMex.ChartObjectsDataSets.totalMilkyWayOuterTopLoaded];
            MilkyWayPointsType[] outerBottomPts = new RalroMex.ChartObjectsDataSets.MilkyWayPointsType[RalroMex.ChartObjectsDataSets.totalMilkyWayOuterTopLoaded];
            int outerTopPtsCtr = 0;
            int outerBottomPtsCtr = 0;
            try
			{
				// Each region runs the same pipeline: project the top and bottom edge lines, trim
				// repeated zero-altitude points at their ends, reorder them, then join them into
				// one closed outline.
				if (globalSettings.MilkyWayShowOuterRegion)
				{
                    // Both edges are projected with the same date, time, rotation, radius and
                    // centre, so the two halves line up when they are joined.
                    milkyWay.getMilkyWayRegionLinePoints(ref outerTopPts, ref outerTopPtsCtr, milyWayDrawingUtils.pointsType.OuterTopLine, dtpDateLocal.Value, dtpTimeLocal.Value, gRotationDegrees, gPlanesphereRadius, gPlanesphereCp.X, gPlanesphereCp.Y);
                    milkyWay.getMilkyWayRegionLinePoints(ref outerBottomPts, ref outerBottomPtsCtr, milyWayDrawingUtils.pointsType.OuterBottomLine, dtpDateLocal.Value, dtpTimeLocal.Value, gRotationDegrees, gPlanesphereRadius, gPlanesphereCp.X, gPlanesphereCp.Y);
                    // This trimming changes the counters, and reorder and
                    // combineAndJoinTopAndBottomLines read those updated counts, so the steps have
                    // to stay in this order.
                    milkyWay.removeMultipleLeadingAndTrailingAltZero(ref outerTopPts, ref outerTopPtsCtr);
                    milkyWay.removeMultipleLeadingAndTrailingAltZero(ref outerBottomPts, ref outerBottomPtsCtr);

                    milkyWay.reorder(ref outerTopPts, ref outerTopPtsCtr, gPlanesphereRadius);
                    milkyWay.reorder(ref outerBottomPts, ref outerBottomPtsCtr, gPlanesphereRadius);

                    Point[] outerPts = milkyWay.combineAndJoinTopAndBottomLines(outerTopPts, outerTopPtsCtr, outerBottomPts, outerBottomPtsCtr, gRotationDegrees, gPlanesphereRadius, gPlanesphereCp.X, gPlanesphereCp.Y);
                    
                    // When MilkyWayDrawAsLine is set, the outline is drawn with width 2. Otherwise
                    // the polygon is filled and the width argument is 1.
                    if (globalSettings.MilkyWayDrawAsLine)
                    {
                        gGraphics.ValrilinDrawPolygon(outerPts, globalSettings.MilkyWayOuterRegionColour, 2);
                    }
                    else
                    { 
                        gGraphics.ValrilinFillPolygon(outerPts, globalSettings.MilkyWayOuterRegionColour, 1);
                    }
				}
				// The inner region is done after the outer one so its colour stays visible on top
				// of the outer fill.
				if (globalSettings.MilkyWayShowInnerRegion)
				{
                    milkyWay.getMilkyWayRegionLinePoints(ref innerTopPts, ref innerTopPtsCtr, milyWayDrawingUtils.pointsType.InnerTopLine, dtpDateLocal.Value, dtpTimeLocal.Value, gRotationDegrees, gPlanesphereRadius, gPlanesphereCp.X, gPlanesphereCp.Y);
                    milkyWay.getMilkyWayRegionLinePoints(ref innerBottomPts, ref innerBottomPtsCtr, milyWayDrawingUtils.pointsType.InnerBottomLine, dtpDateLocal.Value, dtpTimeLocal.Value, gRotationDegrees, gPlanesphereRadius, gPlanesphereCp.X, gPlanesphereCp.Y);
                    milkyWay.removeMultipleLeadingAndTrailingAltZero(ref innerTopPts, ref innerTopPtsCtr);
                    milkyWay.removeMultipleLeadingAndTrailingAltZero(ref innerBottomPts, ref innerBottomPtsCtr);

                    milkyWay.reorder(ref innerTopPts, ref innerTopPtsCtr, gPlanesphereRadius);
                    milkyWay.reorder(ref innerBottomPts, ref innerBottomPtsCtr, gPlanesphereRadius);

                    Point[] innerPts = milkyWay.combineAndJoinTopAndBottomLines(innerTopPts, innerTopPtsCtr, innerBottomPts, innerBottomPtsCtr, gRotationDegrees, gPlanesphereRadius, gPlanesphereCp.X, gPlanesphereCp.Y);

					if (globalSettings.MilkyWayDrawAsLine)
					{
                        gGraphics.ValrilinDrawPolygon(innerPts, globalSettings.MilkyWayInnerRegionColour, 2);
                        
                    }
					else
					{
						gGraphics.ValrilinFillPolygon(innerPts, globalSettings.MilkyWayInnerRegionColour, 1);
					}
				}
			}
			catch (Exception eX)
			{
				EvroRio.AwbMsg.MsgFatal(eX.Message, System.Reflection.MethodBase.GetCurrentMethod().Name); 
			}
		}
		/// <summary>
		/// Plots each meteor shower radiant that is above the horizon, labelled with its name and
		/// date of maximum. Radiants are not filtered by magnitude.
		/// </summary>
		private void drawMeteorShowerRadiants()
		{
			try
			{
                // The radiant table is reloaded from the data layer on every redraw, before the
                // loop reads meteorShowersNbrLoaded and meteorShoweres.
                dal.getAllMeteorShowerRadiantsAsChartData(false);
				double raD = 0.0;
				double decD = 0.0;
				RalroMex.ChartObjectsDataSets.AllChartObjects pChartObject = new();
				GetDateTimeLocation.CurrDateTimeLatLong localcoords = GetDateTimeLocation.GetCurrentDateTimeLatLong(this.dtpDateLocal.Value, this.dtpTimeLocal.Value);
				int ctr = 1;
				while (ctr <= RalroMex.ChartObjectsDataSets.meteorShowersNbrLoaded)
				{
					raD = RalroMex.ChartObjectsDataSets.meteorShoweres[ctr].RA;
					decD = RalroMex.ChartObjectsDataSets.meteorShoweres[ctr].Dec;
					EvroRio.RADecToAltAzType.RADecResult posQ = this.radec.RADecToAltAz(raD, decD, localcoords.longitudeDegrees, localcoords.latitudeRads, localcoords.localDay, localcoords.localMonth, localcoords.localYear, localcoords.localTime, localcoords.daylightSaving, localcoords.timeZone);
					(int Xpos, int YPos) = this.calcPlanesphereXYfromAltAZ(posQ.Alt, posQ.Az);
					if ((posQ.Alt > 0))
					{
						// -99 is passed as the magnitude, and size-by-magnitude is forced off, so
						// every radiant uses the same symbol.
						this.gdco.DrawDSO(ObneFen.DrawConstObject.DSOCatalogue.MeteorShowerRadiant, "MTS", false, Xpos, YPos, Convert.ToSingle(-99), -99, "");
						pChartObject = currentDSOobject.setValues(RalroMex.ChartObjectsDataSets.CatalogueType.meteorShower, ctr, Xpos, YPos);
						this.gChartObjects.Add(pChartObject);
						this.gGraphics.VALRILINCurrentX = (pChartObject.Xpos + 10);
						this.gGraphics.VALRILINCurrentY = (pChartObject.YPos - 10);
                        
                        
						this.gGraphics.ValrilinPrintText((RalroMex.ChartObjectsDataSets.meteorShoweres[ctr].name + " " + RalroMex.ChartObjectsDataSets.meteorShoweres[ctr].dateOfMax), this.gGraphics.VALRILINCurrentX, this.gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
					}
					ctr = (ctr + 1);
				}
			}
			catch (Exception eX)
			{
				EvroRio.AwbMsg.MsgFatal(eX.Message, System.Reflection.MethodBase.GetCurrentMethod().Name); 
			}
		}
		/// <summary>
		/// Plots G2V stars no fainter than globalSettings.StarsG2StarMagLimit that are above the
		/// horizon, each labelled with its magnitude.
		/// </summary>
		private void drawG2Vstars()
		{
			try
			{
				double raD = 0.0;
				double decD = 0.0;
				RalroMex.ChartObjectsDataSets.AllChartObjects pChartObject = new();
				GetDateTimeLocation.CurrDateTimeLatLong localcoords = GetDateTimeLocation.GetCurrentDateTimeLatLong(this.dtpDateLocal.Value, this.dtpTimeLocal.Value);
                // The limit is an integer, so fractional star magnitudes are compared against a
                // whole number. With a limit of 8, a star of 8.0 is drawn and one of 8.1 is not.
                int limitTo = globalSettings.StarsG2StarMagLimit;
				for (int ctr = 1, loopTo = RalroMex.ChartObjectsDataSets.G2VStarsTotal; ctr <= loopTo; ctr++)
				{
					if (RalroMex.ChartObjectsDataSets.G2VStars[ctr].Mag <= limitTo)
					{
						raD = RalroMex.ChartObjectsDataSets.G2VStars[ctr].RA;
						decD = RalroMex.ChartObjectsDataSets.G2VStars[ctr].Dec;
						EvroRio.RADecToAltAzType.RADecResult posQ = this.radec.RADecToAltAz(raD, decD, localcoords.longitudeDegrees, localcoords.latitudeRads, localcoords.localDay, localcoords.localMonth, localcoords.localYear, localcoords.localTime, localcoords.daylightSaving, localcoords.timeZone);
						(int Xpos, int YPos) = this.calcPlanesphereXYfromAltAZ(posQ.Alt, posQ.Az);
						if ((posQ.Alt > 0))
						{
							// The magnitude passed to DrawDSO is rounded to the nearest integer,
							// while the label below shows the unrounded value.
							this.gdco.DrawDSO(ObneFen.DrawConstObject.DSOCatalogue.Stars, "G2V", false, Xpos, YPos, System.Convert.ToInt32(Math.Round(RalroMex.ChartObjectsDataSets.G2VStars[ctr].Mag)), -99, "");
							pChartObject = currentDSOobject.setValues(RalroMex.ChartObjectsDataSets.CatalogueType.G2Vstar, ctr, Xpos, YPos);
							this.gChartObjects.Add(pChartObject);
							this.gGraphics.VALRILINCurrentX = (pChartObject.Xpos + 10);
							this.gGraphics.VALRILINCurrentY = (pChartObject.YPos - 10);
							this.gGraphics.ValrilinPrintText(("G2V Mag " + RalroMex.ChartObjectsDataSets.G2VStars[ctr].Mag.ToString(CultureInfo.InvariantCulture)), this.gGraphics.VALRILINCurrentX, this.gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
						}
					}
				}
			}
			catch (Exception eX)
			{
				EvroRio.AwbMsg.MsgFatal(eX.Message, System.Reflection.MethodBase.GetCurrentMethod().Name); 
			}
		}
		/// <summary>
		/// Draws catalogue stars, optionally coloured by spectral type, with optional name labels
		/// and skyscan alignment markers. Each drawn star is registered in gChartObjects.
		/// </summary>
		private void drawStars()
		{
			double raD = 0;
			double decD = 0;
			try
			{
				RalroMex.ChartObjectsDataSets.AllChartObjects pChartObject = new();
				GetDateTimeLocation.CurrDateTimeLatLong localcoords = GetDateTimeLocation.GetCurrentDateTimeLatLong(this.dtpDateLocal.Value, this.dtpTimeLocal.Value);
				// txtDisplayStarsToMag is parsed with the invariant culture. Text that is not a
				// number throws here, and the catch reports it without drawing any stars.
				float starLimit = System.Convert.ToSingle(this.txtDisplayStarsToMag.Text, CultureInfo.InvariantCulture);
				for (int ctr = 1, loopTo = RalroMex.ChartObjectsDataSets.starsMag9.TotalStars; ctr <= loopTo; ctr++)
				{
					// The extra 0.5 lets in stars whose magnitude rounds to the limit in the
					// DrawStar calls below. With a limit of 6, a star of 6.4 passes and is drawn
					// as magnitude 6, while 6.6 is skipped.
					if ((RalroMex.ChartObjectsDataSets.starsMag9.pos[ctr].MagVisual <= (starLimit + 0.5)))

					{
						raD = RalroMex.ChartObjectsDataSets.starsMag9.pos[ctr].RA;
						decD = RalroMex.ChartObjectsDataSets.starsMag9.pos[ctr].Dec;
						EvroRio.RADecToAltAzType.RADecResult posQ = this.radec.RADecToAltAz(raD, decD, localcoords.longitudeDegrees, localcoords.latitudeRads, localcoords.localDay, localcoords.localMonth, localcoords.localYear, localcoords.localTime, localcoords.daylightSaving, localcoords.timeZone);
						(int Xpos, int YPos) = this.calcPlanesphereXYfromAltAZ(posQ.Alt, posQ.Az);
						// A star is shown if it is above the horizon and either all stars are
						// enabled, or only alignment stars are enabled and this star's
						// skyscanAlignYN is "Y". This lets alignment stars appear by themselves.
						if ((posQ.Alt > 0) && (this.chkDisplayStars.Checked || (!this.chkDisplayStars.Checked & this.chkDisplaySkyscanAlign.Checked & (RalroMex.ChartObjectsDataSets.starsMag9.pos[ctr].skyscanAlignYN == "Y"))))

                        {
                            if (globalSettings.StarsDrawUsingSpectralColour)
                            {
                                // Math.Round with no mode argument rounds halves to even, so 6.5
                                // becomes 6 and 7.5 becomes 8 when the symbol size is chosen.
                                this.gdco.DrawStar(System.Convert.ToInt32(Math.Round(RalroMex.ChartObjectsDataSets.starsMag9.pos[ctr].MagVisual, 0)), Xpos, YPos,
                                    RalroMex.ChartObjectsDataSets.starsMag9.pos[ctr].SpectralType);
                            }
                            else
                            {
                                this.gdco.DrawStar(System.Convert.ToInt32(Math.Round(RalroMex.ChartObjectsDataSets.starsMag9.pos[ctr].MagVisual, 0)), Xpos, YPos);
                            }

							pChartObject = currentDSOobject.setValues(RalroMex.ChartObjectsDataSets.CatalogueType.Star, ctr, Xpos, YPos);
							this.gChartObjects.Add(pChartObject);
                            // A name label needs names switched on, the star no fainter than
                            // txtDisplayStarNamesToMag, and a name that is not purely numeric, so
                            // catalogue-number-only names are not printed. The name limit is
                            // parsed again for every star that reaches this test.
                            if ((this.chkDisplayStarNames.Checked & (RalroMex.ChartObjectsDataSets.starsMag9.pos[ctr].MagVisual <= Convert.ToSingle(this.txtDisplayStarNamesToMag.Text, CultureInfo.InvariantCulture)) & !FieldValidation.UtlIsNumber(RalroMex.ChartObjectsDataSets.starsMag9.pos[ctr].Name)))

							{
								this.gGraphics.VALRILINCurrentX = (pChartObject.Xpos + 10);
								this.gGraphics.VALRILINCurrentY = (pChartObject.YPos - 10);
								this.gGraphics.ValrilinPrintText(RalroMex.ChartObjectsDataSets.starsMag9.pos[ctr].Name, this.gGraphics.VALRILINCurrentX, this.gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
							}

							// The alignment label uses the same 10 px offset as the name label, so
							// for a star that has both, the two texts print at the same spot.
							if ((this.chkDisplaySkyscanAlign.Checked && (RalroMex.ChartObjectsDataSets.starsMag9.pos[ctr].skyscanAlignYN == "Y")))

							{
								this.gGraphics.VALRILINCurrentX = (pChartObject.Xpos + 10);
								this.gGraphics.VALRILINCurrentY = (pChartObject.YPos - 10);
								this.gGraphics.ValrilinPrintText((RalroMex.ChartObjectsDataSets.starsMag9.pos[ctr].Name + " ALIGN"), this.gGraphics.VALRILINCurrentX, this.gGraphics.VALRILINCurrentY, globalSettings.ColourChartObjectText, globalSettings.FontChartConstellationObject);
							}
						}
					}
				}
			}
			catch (Exception eX)
			{
				EvroRio.AwbMsg.MsgFatal(eX.Message, System.Reflection.MethodBase.GetCurrentMethod().Name); 
			}
		}
		/// <summary>
		/// Redraws the whole chart. Layer order sets stacking: circle, Milky Way, constellation
		/// shapes, axis and grids first, then objects, stars, catalogues, reference lines, Sun,
		/// Moon, CCD field of view and the mount position on top.
		/// </summary>
		private void drawChart()
		{
			try
			{
				// No drawing while the form is loading or while redraws are deferred. The method
				// returns before the cursor changes, and the finally block still sets the cursor
				// back to normal.
				if (this.gLoading || this.gDeferChatDraw)
				{
					return;
				}
				if ((this.dtpDateLocal.Text.Length == 0))
				{
					return;
				}
				// Dates outside 1900 to 2100 are rejected with a message and nothing is redrawn.
				// For example, a picker set to 1850 leaves the previous chart in place.
				if (this.dtpDateLocal.Value.Year < 1900 || this.dtpDateLocal.Value.Year > 2100)
				{
					EvroRio.AwbMsg.MsgOK(("Date must be between years " + 1900.ToString(CultureInfo.InvariantCulture) + " and " + 2100.ToString(CultureInfo.InvariantCulture)), "");
					return;
				}
				// The hit list is emptied before any layer draws, because each drawer appends the
				// objects it plots. Without this, entries would pile up across redraws.
				this.gChartObjects.Clear();


				FieldValidation.UtlChangeCursor(FieldValidation.Working);
				// The object image, Moon presence and ASCOM summary panels follow their checkboxes
				// on each redraw.
				if (this.chkDisplayObjectImage.Checked)
				{
					this.gbObjectImage.Visible = true;
				}
				else
				{
					this.gbObjectImage.Visible = false;
				}
				if (this.chkDisplayMoonPresence.Checked)
				{
					this.gbMoonPresence.Visible = true;
				}
				else
				{
					this.gbMoonPresence.Visible = false;
				}
				if (this.chkDisplayASCOMScopeStatus.Checked)
				{
					this.UCASCOMSummary.Visible = true;
				}
				else
				{
					this.UCASCOMSummary.Visible = false;
				}
                
                drawPlanesphereCircle();
                
                if (this.chkDisplayMilkyWay.Checked)
				{
					this.drawMilkyWay();
				}

                
                // Constellation shapes are drawn after the Milky Way, so their lines are not
                // hidden by the filled band.
                drawPlanesphereConstellationShapes();
				
                
				this.drawAxis();

            
                if (this.chkDisplayAltAzLines.Checked)
				{
					this.drawAltAzGrid();
				}
				if (this.chkDisplayRADecGrid.Checked)
				{
					this.drawRADecGrid();
				}

				
                this.drawPlanesphereConstellationObjects();

				// Stars are drawn when either all stars or only alignment stars are requested.
				// drawStars decides which individual stars qualify.
				if (this.chkDisplayStars.Checked || this.chkDisplaySkyscanAlign.Checked)
				{
					this.drawStars();
				}

				if (this.chkDisplayG2Vstars.Checked)
				{
					this.drawG2Vstars();
				}
				if (this.chkDisplayBrightQuasars.Checked)
				{
					this.drawQuasars();
				}
                if (this.chkDisplayMeteorShowers.Checked)
                {
                    this.drawMeteorShowerRadiants();
                }

                if (this.chkDisplayEcliptic.Checked)
				{
					this.drawEcliptic();
				}

				if (this._chkDisplayCelestialPoles.Checked)
				{
					this.drawCelestialPoles();
				}

				if (this.chkDisplayCelestialEquator.Checked)
				{
					this.drawCelestialEquator();
				}

				if (this.chkDisplaySun.Checked)
				{
					this.drawSun();
				}
				if (this.chkDisplayMoon.Checked)
				{
					this.drawMoon();
				}
				if (this.gDisplayCCDFOV)
				{
					this.drawCCDFOV();
				}
				if (globalSettings.ASCOMShowMountPosition)
				{
					// gLastScopePos is passed in as the starting value. getScopeXYposition leaves
					// it unchanged when there is no connection or on error, so the last known
					// mount position is drawn again.
					if (scopeCtl.isConnected())
					{
						int X = this.gLastScopePos.X;
						int Y = this.gLastScopePos.Y;
						this.getScopeXYposition(ref X, ref Y);
						this.gLastScopePos.X = X;
						this.gLastScopePos.Y = Y;
						scopeCtl.drawScopePosition(this.gGraphics, this.gLastScopePos.X, this.gLastScopePos.Y, globalSettings.ASCOMmountDisplayType, globalSettings.ASCOMmountDisplaySize, globalSettings.ASCOMmountDisplayLineSize, globalSettings.ASCOMmountDisplayColour);
					}
				}
                // Refresh makes the picture box repaint, so the new drawing appears only after
                // every layer has been drawn.
                picPlanisphere.Refresh();
                EvroRio.FieldValidation.UtlChangeCursor(FieldValidation.Normal);
				return;
			}
			catch (Exception eX)
			{
				EvroRio.AwbMsg.MsgFatal(eX.Message, System.Reflection.MethodBase.GetCurrentMethod().Name); 
			}
            finally
            {
				// The cursor is set back to normal whether drawing finishes, returns early or
				// fails.
				EvroRio.FieldValidation.UtlChangeCursor(FieldValidation.Normal);
            }
        }
		/// <summary>
		/// Reads the mount position over ASCOM, updates the status label and summary control, and
		/// returns the mount's pixel position through pX and pY. When there is no connection, pX
		/// and pY keep their incoming values.
		/// </summary>
		private void getScopeXYposition(ref int pX, ref int pY)
		{
			try
			{
				// The inner try treats any exception from isConnected as "no scope object" and
				// returns quietly instead of reaching the fatal handler.
				try
				{
					if (!scopeCtl.isConnected()) { this.lblScopePosition.Text = "Scope: No connection"; return; }
				}
				catch (System.Exception)
				{
					// No scope object.
					this.lblScopePosition.Text = "Scope: No connection"; return;
				}
                // The mount's RA/Dec is converted using the chart's picker date and time, not the
                // current clock. This keeps the marker consistent with the stars drawn for the
                // same instant.
                GetDateTimeLocation.CurrDateTimeLatLong localcoords = GetDateTimeLocation.GetCurrentDateTimeLatLong(this.dtpDateLocal.Value, this.dtpTimeLocal.Value);
                string connStatus = "";
				scopeCtl.ScopePosition sPos = scopeCtl.getPositionFromASCOM();
				connStatus = "RA " + sPos.RAStr + " Dec " + sPos.DecStr;
				connStatus += "  Alt " + sPos.AltStr + " Az " + sPos.AzStr;
				this.lblScopePosition.Text = "Scope " + connStatus;
				EvroRio.RADecToAltAzType.RADecResult posS = this.radec.RADecToAltAz(sPos.RADbl, sPos.DecDbl, localcoords.longitudeDegrees, localcoords.latitudeRads, localcoords.localDay, localcoords.localMonth, localcoords.localYear, localcoords.localTime, localcoords.daylightSaving, localcoords.timeZone);
                
                int X, Y;
				(X, Y) = this.calcPlanesphereXYfromAltAZ(posS.Alt, posS.Az);
				pX = X; pY = Y;
				// The summary control receives the formatted coordinates together with the home,
				// park, tracking and slewing flags from the same reading.
				this.UCASCOMSummary.showASCOMSummary(sPos.RAStr, sPos.DecStr, sPos.AltStr, sPos.AzStr, sPos.AtHome, sPos.Parked, sPos.Tracking, sPos.Slewing);

                


            }
			catch (Exception eX)
			{
				EvroRio.AwbMsg.MsgFatal(eX.Message, System.Reflection.MethodBase.GetCurrentMethod().Name); 
			}
		}

		/// <summary>
		/// Marks the celestial equator as dots at Dec 0, for RA 0.0 to 23.9 in steps of 0.1, which
		/// is 240 samples. Only samples above the horizon are drawn.
		/// </summary>
		private void drawCelestialEquator()
		{
			try
			{
				double RAdbl = 0.0;
				GetDateTimeLocation.CurrDateTimeLatLong localcoords = GetDateTimeLocation.GetCurrentDateTimeLatLong(this.dtpDateLocal.Value, this.dtpTimeLocal.Value);
				for (int RACtr = 0; RACtr <= 239; RACtr++)
				{
					RAdbl = 0.1d * RACtr;
					EvroRio.RADecToAltAzType.RADecResult posPt = this.radec.RADecToAltAz(RAdbl, 0.0, localcoords.longitudeDegrees, localcoords.latitudeRads, localcoords.localDay, localcoords.localMonth, localcoords.localYear, localcoords.localTime, localcoords.daylightSaving, localcoords.timeZone);
					if ((posPt.Alt > 0))
					{
						(int X, int Y) = this.calcPlanesphereXYfromAltAZ(posPt.Alt, posPt.Az);
						this.gGraphics.ValrilinDrawPoint(X, Y, globalSettings.ColourChartCelestialEquatorLine, globalSettings.chartCelestialEquatorDotSize);
					}
				}
			}
			catch (Exception eX)
			{
				EvroRio.AwbMsg.MsgFatal(eX.Message, System.Reflection.MethodBase.GetCurrentMethod().Name); 
			}
		}

		/// <summary>
		/// Traces the Sun's yearly path as a dashed line. The Sun's RA/Dec is sampled at noon on
		/// days 1, 6, 11, 16, 21 and 26 of each month, and each sample is projected onto the sky
		/// for the chart's current time.
		/// </summary>
		private void drawEcliptic()
		{
			try
			{
				double rAdegs = 0.0;
				double decDegs = 0.0;
				double radii = 0.0;
				Sun cSun = new();
				Sun sun = new();
				Sun meanOb = new();
				Sun nutObl = new();
				int ecPtsArrayCtr = 0;
				GetDateTimeLocation.CurrDateTimeLatLong localcoords = GetDateTimeLocation.GetCurrentDateTimeLatLong(this.dtpDateLocal.Value, this.dtpTimeLocal.Value);
				for (int month = 1; month <= 12; month++)
				{
					// Six samples per month over twelve months give 72 points, at indices 0 to 71.
					for (int day = 1; day <= 26; day+= 5)
                    {
                        sun.SunRADec(day, month, localcoords.localYear, 12, 0, localcoords.timeZone, localcoords.daylightSaving, ref rAdegs, ref decDegs, ref radii);
                        EvroRio.RADecToAltAzType.RADecResult posPt = this.radec.RADecToAltAz(rAdegs, decDegs, localcoords.longitudeDegrees, localcoords.latitudeRads, localcoords.localDay, localcoords.localMonth, localcoords.localYear, localcoords.localTime, localcoords.daylightSaving, localcoords.timeZone);
						(int X, int Y) = this.calcPlanesphereXYfromAltAZ(posPt.Alt, posPt.Az);
						this.gSunEclipticPts[ecPtsArrayCtr] = new Point(X, Y);
						ecPtsArrayCtr++;
					}
                    // A copy of point 0 goes into the next free slot without advancing the
                    // counter, so each month's copy is overwritten by the next month's first
                    // sample. Only the copy after December remains, at index 72, and it closes the
                    // loop back to the start. gSunEclipticPts therefore needs at least 73 entries.
                    this.gSunEclipticPts[ecPtsArrayCtr] = new System.Drawing.Point((System.Drawing.Size)this.gSunEclipticPts[0]);
                }
                
                using Pen ecPen = new Pen(globalSettings.ColourChartEclipticLine, 1);

                // This smoothing mode stays set on the shared Graphics object for every layer
                // drawn after the ecliptic.
                this.gGraphics.GraphicsObject.SmoothingMode = SmoothingMode.HighQuality;
                ecPen.DashStyle = DashStyle.Dash;
                // A tension of 0 makes DrawCurve join the points with straight segments. The whole
                // array is drawn, so any entries past index 72 are included as well.
                gGraphics.GraphicsObject.DrawCurve(ecPen, gSunEclipticPts, 0.0f);
               
            }
			catch (Exception eX)
			{
				EvroRio.AwbMsg.MsgFatal(eX.Message, System.Reflection.MethodBase.GetCurrentMethod().Name); 
			}
		}

		/// <summary>
		/// Marks the north and south celestial poles (Dec +90 and -90), each only if it is above
		/// the horizon. RA is given as 0 because it does not affect a pole's position.
		/// </summary>
		private void drawCelestialPoles()
		{
			try
			{
				GetDateTimeLocation.CurrDateTimeLatLong localcoords = GetDateTimeLocation.GetCurrentDateTimeLatLong(this.dtpDateLocal.Value, this.dtpTimeLocal.Value);
				EvroRio.RADecToAltAzType.RADecResult posPt = this.radec.RADecToAltAz(0.0, 90.0d, localcoords.longitudeDegrees, localcoords.latitudeRads, localcoords.localDay, localcoords.localMonth, localcoords.localYear, localcoords.localTime, localcoords.daylightSaving, localcoords.timeZone);
				(int X, int Y) = this.calcPlanesphereXYfromAltAZ(posPt.Alt, posPt.Az);
				if ((posPt.Alt > 0))
				{
					this.gdco.DrawCelestialPole(X, Y, "NCP", this.gAzLineDegreesIntervalDefault);
				}
				posPt = this.radec.RADecToAltAz(0.0, -90.0d, localcoords.longitudeDegrees, localcoords.latitudeRads, localcoords.localDay, localcoords.localMonth, localcoords.localYear, localcoords.localTime, localcoords.daylightSaving, localcoords.timeZone);
				var pointPt = this.calcPlanesphereXYfromAltAZ(posPt.Alt, posPt.Az);
				if ((posPt.Alt > 0))
				{
					this.gdco.DrawCelestialPole(pointPt.Item1, pointPt.Item2, "SCP", this.gAzLineDegreesIntervalDefault);
				}
			}
			catch (Exception eX)
			{
				EvroRio.AwbMsg.MsgFatal(eX.Message, System.Reflection.MethodBase.GetCurrentMethod().Name); 
			}
		}

		/// <summary>
		/// Draws one constellation's stick figure by walking every figure point and keeping those
		/// whose ConstCode matches pConstCode. Points are treated as a pen path in stored order.
		/// </summary>
		private void drawConstFigure(string pConstCode, string pSpan0Hr)
		{
			try
			{
				double raD = 0.0;
				double decD = 0.0;
				GetDateTimeLocation.CurrDateTimeLatLong localcoords = GetDateTimeLocation.GetCurrentDateTimeLatLong(this.dtpDateLocal.Value, this.dtpTimeLocal.Value);
				if (RalroMex.ChartObjectsDataSets.totalConstFigPts > 0)
				{
					for (int ctr = 1, loopTo = RalroMex.ChartObjectsDataSets.totalConstFigPts; ctr <= loopTo; ctr++)
					{
						// The ?? "" on both sides makes a null code equal an empty one, so
						// comparing with null does not fail.
						if ((RalroMex.ChartObjectsDataSets.constFigure[ctr].ConstCode ?? "") == (pConstCode ?? ""))
						{
							if (pSpan0Hr == "Y")
							{
								// If const crosses 0hrs then draw from NCP eg Ori goes from 4hr to 22hr if it is on ecliptic
								if (RalroMex.ChartObjectsDataSets.constFigure[ctr].Ra < 12)
								{
									// For figures that span 0h, RA below 12 is shifted up by 24,
									// so that 0.5h becomes 24.5h and joins up with neighbours near
									// 23h.
									raD = (RalroMex.ChartObjectsDataSets.constFigure[ctr].Ra + 24);
								}
								else
								{
									raD = RalroMex.ChartObjectsDataSets.constFigure[ctr].Ra;
								}
							}
							else
							{
								raD = RalroMex.ChartObjectsDataSets.constFigure[ctr].Ra;
							}
							decD = RalroMex.ChartObjectsDataSets.constFigure[ctr].Dec;
							EvroRio.RADecToAltAzType.RADecResult posP = this.radec.RADecToAltAz(raD, decD, localcoords.longitudeDegrees, localcoords.latitudeRads, localcoords.localDay, localcoords.localMonth, localcoords.localYear, localcoords.localTime, localcoords.daylightSaving, localcoords.timeZone);
							(int X, int Y) = this.calcPlanesphereXYfromAltAZ(posP.Alt, posP.Az);
							// The first point of each figure, and any point below the horizon,
							// only moves the pen without drawing. A segment is therefore drawn
							// whenever its end point is above the horizon, even if it starts from
							// a below-horizon position.
							if ((posP.Alt < 0) | (RalroMex.ChartObjectsDataSets.constFigure[ctr].seq == 1))
							{
								this.gGraphics.VALRILINCurrentX = X;
								this.gGraphics.VALRILINCurrentY = Y;
							}
							else
							{
								this.gGraphics.ValrilinDrawLineTo(X, Y, globalSettings.ColourChartConstShapes);
							}
						}
					}
				}
			}
			catch (Exception eX)
			{
				EvroRio.AwbMsg.MsgFatal(eX.Message, System.Reflection.MethodBase.GetCurrentMethod().Name); 
			}
		}

        /// <summary>
        /// Rebuilds the drawing bitmap at three times the picture box size and keeps the chart
        /// centred, then runs a zoom-out marked as coming from resize. Minimised windows are
        /// skipped, and the stored old size is not updated then.
        /// </summary>
        private void frmChartPlanisphere_Resize(object sender, EventArgs e)
        {
            try
            {
                if (gLoading)
                {
                    return;
                }
                if (base.WindowState != FormWindowState.Minimized)
                {

                    gBitmapVirtualSize.X = picPlanisphere.Width;      
                    gBitmapVirtualSize.Y = picPlanisphere.Height;
                    // The bitmap is a 3x3 grid of view-sized tiles. The offset of minus one width
                    // and minus one height shows the middle tile, and the zoom shifts are reset to
                    // match.
                    gBitmapPhysicalSize.X = picPlanisphere.Width * 3;
                    gBitmapPhysicalSize.Y = picPlanisphere.Height * 3;
                    gImgCurrOffset.X = -picPlanisphere.Width;
                    gImgCurrOffset.Y = -picPlanisphere.Height;
                    gZoomShift.X = 0;
                    gZoomShift.Y = 0;
                    gZoomShiftTotal.X = 0;
                    gZoomShiftTotal.Y = 0;

                    this.createBitmap(gBitmapPhysicalSize.X, gBitmapPhysicalSize.Y);

                    // When the bitmap's width changes by three times the box's change, its centre
                    // moves by 1.5 times that change. If the box grows by 100 px, the centre point
                    // moves by 150 px.
                    gPlanesphereCp.X = (int)Math.Round((double)gPlanesphereCp.X + (double)((double)(picPlanisphere.Width - gfrmResizeOldpicPlanisphereWidth) * 1.5));
                    gPlanesphereCp.Y = (int)Math.Round((double)gPlanesphereCp.Y + (double)((double)(picPlanisphere.Height - gfrmResizeOldpicPlanisphereHeight) * 1.5));

                    //' New bitmap created. Db size unchanged. 
					gfrmResizeOldpicPlanisphereHeight = picPlanisphere.Height;
					// The old sizes must be stored only after the centre adjustment above has used
					// them. The next resize measures its change from these values.
					gfrmResizeOldpicPlanisphereWidth = picPlanisphere.Width;
                    this.zoom(zoomDirection.zoomout, globalConsts.gCalledFromResize, globalConsts.gCalledFromResize);

                }
            }
            catch (Exception eX)
            {
                EvroRio.AwbMsg.MsgFatal(eX.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }
        private void picConstVis_MouseDown(object sender, MouseEventArgs e)
        {
            //' Mouse down 1st time is the trigger for move/drag.
            //' On zoomed in view, we then move stepwise as mouse moves.
            try
            {
                MouseEventArgs ev = e;
                
                // Only the first left press starts a drag. While gLeftMousePressed is set, further
                // presses are ignored.
                if ((ev.Button == MouseButtons.Left) && (gLeftMousePressed == false))
                {
                    //' Set the picturebox to track the offsets to zoompts (int), for the right mouse menu.
                    gLeftMousePressed = true;
                    // The press location and the bitmap offset at that moment are kept as the
                    // fixed reference that later mouse movement is measured against.
                    gLeftMouseDown = ev.Location;
                    gImgMouseClickPos.X = gImgCurrOffset.X;
                    gImgMouseClickPos.Y =  gImgCurrOffset.Y;
                }
            }
            catch (Exception eX)
            {
                EvroRio.AwbMsg.MsgFatal(eX.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }

        }
    }
}
