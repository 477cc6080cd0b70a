/*
 * Event handlers for the alt/az star chart form, plus a static check of a constellation code
 * against the loaded constellation table. Mouse handlers share drag state: the press records the
 * start point, the release adds the drag distance to gEndOfDragOffset and redraws, and Paint draws
 * gbmp at gImgCurrOffset. The wheel adjusts gZoomAmount and gStereoSphereRadius before calling
 * zoom. Date, time, field-of-view and layer controls feed drawChart or reDrawChart. Telescope
 * handlers go through scopeCtl, and a timer polls the mount so its chart marker and labels stay
 * current. Every handler reports an exception through AwbMsg.MsgFatal with the method's name
 * instead of letting it escape.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using astro.My;
using astro.My.Resources;
using EvroRio;
using RalroMex;
using ASCOM;
using Microsoft.VisualBasic;
using WinForms = System.Windows.Forms;
namespace astro
{
	public partial class FrmChartAltAzView : WinForms.Form
	{

		// -----------------------------------------------------------
		// Method : utlCheckConstCode
		// Purpose: checks if a constellation code passed in matches a code in the constellation table in the current DB
		// ----------------------------------------------------------- 
		public static bool utlCheckConstCode(string pCode)
		{
			bool returnValue = false;
			try
			{

				// Reloads the constellation table on every call, so the check always runs against
				// the current database contents.
				dal.getAllConstellationsAsChartData();
				int loopTo = RalroMex.ChartObjectsDataSets.totalConst;
				// The table is read from index 1 up to and including totalConst, so index 0 is
				// never compared.
				for (int i = 1; i <= loopTo; i++)
				{
					// The comparison upper-cases both sides, so "ori" matches "ORI". The loop
					// keeps going after a match, and a match anywhere sets the result to true.
					if (RalroMex.ChartObjectsDataSets.constellations[i].code.ToUpper() == pCode.ToUpper())
					{
						returnValue = true;
					}
				}
				return returnValue;
			}
			catch (Exception f)
			{
				// A failure, such as a null pCode throwing on ToUpper, is reported and then falls
				// through to return false.
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}

			return false;
		}
		/// <summary>
		/// Starts a left-button drag and records where it began. picAltAzChart_MouseUp later
		/// measures the drag from gLeftMouseDown.
		/// </summary>
		private void img_MouseDown(object sender, WinForms.MouseEventArgs e)
		{
			try
			{
				var withBlock = e;
				// The gLeftMousePressed check makes a repeated left press during an unfinished
				// drag leave the recorded start point unchanged. MouseUp clears the flag.
				if (withBlock.Button == WinForms.MouseButtons.Left & !gLeftMousePressed)
				{
					gLeftMousePressed = true;
					gLeftMouseDown = withBlock.Location;
					gImgMouseClickPos.X = gImgCurrOffset.X;
					gImgMouseClickPos.Y = gImgCurrOffset.Y;
				}
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Zooms the chart about the mouse position. The wheel direction changes both the zoom
		/// amount and the stereographic sphere radius, and then zoom receives the zoom value from
		/// before this step.
		/// </summary>
		private void img_MouseWheel(object sender, WinForms.MouseEventArgs e)
		{

			try
			{
				// limit some zoom amounts to prevent crash
				double prevZoomAmount = gZoomAmount;
				// The cap is applied before the step. With a zoom factor of 2, a wheel-up at 30
				// leaves the zoom at 32.
				if (gZoomAmount >= 30d)
				{
					gZoomAmount = 30d;
				}

				if (e.Delta > 0)
				{
					gZoomAmount += globalSettings.StarChartsZoomFactor;
					// Each step changes the radius by 100 plus 100 times the factor. With a factor
					// of 1 that is 200 per wheel notch.
					gStereoSphereRadius += 100d + globalSettings.StarChartsZoomFactor * 100d;
				}
				else if (e.Delta < 0)
				{
					// Zooming out never goes below one zoom factor. With a factor of 2, a zoom of
					// 3 drops to 2, not to 1.
					gZoomAmount = Math.Max(gZoomAmount - globalSettings.StarChartsZoomFactor, globalSettings.StarChartsZoomFactor);
					gStereoSphereRadius -= 100d + globalSettings.StarChartsZoomFactor * 100d;
				}

				// Keeps the radius within 100 to 10000 whichever way the wheel turned.
				if (gStereoSphereRadius < 100d)
				{
					gStereoSphereRadius = 100d;
				}

				if (gStereoSphereRadius > 10000d)
				{
					gStereoSphereRadius = 10000d;
				}

				// A Delta of zero also takes the zoom-out path, although neither value was changed
				// above.
				if (e.Delta > 0)
				{
					zoom(zoomDirection.zoomin, e.X, e.Y, prevZoomAmount);
				}
				else
				{
					zoom(zoomDirection.zoomout, e.X, e.Y, prevZoomAmount);
				}

				// Only the whole part of the zoom is shown, so 7.8 is displayed as 7.
				lblZoomFactor.Text = "Zoom: " + Math.Truncate(gZoomAmount).ToString() + " of " + g90DegreeYmargin.ToString();

				picAltAzChart.Refresh();
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}




		/// <summary>
		/// Turns off the border, shape, planet, star and star-name layers, then redraws once with
		/// the remaining layers.
		/// </summary>
		private void btnShowDeepSkyOnly_Click(object sender, EventArgs e)
		{
			try
			{
				showConstBorder.Checked = false;
				showConstShape.Checked = false;
				showPlanets.Checked = false;
                showStars.Checked = false;
                showStarNames.Checked = false;
                reDrawChart();
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}


		private void btnFindObject_Click(object sender, EventArgs e)
		{

		}

		private void btnResetDateTime_Click(object sender, EventArgs e)
		{
			try
			{
				// Assigning a new value to a picker raises its ValueChanged handler, which redraws
				// as well. The explicit drawChart below runs after the sun and moon summary is
				// refreshed for the new date.
				dtpDateLocal.Value = DateTime.Now;
				dtpTimeLocal.Value = DateTime.Now;
				My.MyProject.Forms.frmMDI.ShowMDITodaysSunAndMoon(dtpDateLocal.Value);
				FieldValidation.UtlChangeCursor(0);
				drawChart(false);
				FieldValidation.UtlChangeCursor(1);
				dtpDateLocal.Focus();
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}
		/// <summary>
		/// Flashes a red marker at the given RA/Dec five times. Each pass draws the marker, shows
		/// it for 100 ms, then redraws it in white, so the UI thread is blocked for about a second.
		/// </summary>
		private void showFindLocation(double pRA, double pDec)
		{
			try
			{
				int xPos = 0;
				int yPos = 0;
				double xx = 0.0d;
				double yy = 0.0d;
				int maxReps = 5;

				// The position is recomputed on every pass with the same inputs before anything is
				// drawn.
				for (int i = 1, loopTo = maxReps; i <= loopTo; i++)
				{
					calcXYfromRADec(pRA, pDec, ref xPos, ref yPos, ref yy, ref xx);
					// The marker is a 10-pixel circle, a 50-pixel circle, a circle with radius
					// g90DegreeYmargin, and a 120-pixel cross, all centred on the object.
					gGraphics.ValrilinDrawCircle(xPos, yPos, 10, Color.Red);
					gGraphics.ValrilinDrawCircle(xPos, yPos,   g90DegreeYmargin,  Color.Red);
					gGraphics.ValrilinDrawCircle(xPos, yPos,50, Color.Red);
					gGraphics.ValrilinDrawLine(xPos-60, yPos, xPos+60, yPos, Color.Red);
					gGraphics.ValrilinDrawLine(xPos, yPos-60, xPos, yPos+60, Color.Red);
					picAltAzChart.Refresh();
					Thread.Sleep(100);
					gGraphics.ValrilinDrawCircle(xPos, yPos, 10, Color.White);
					gGraphics.ValrilinDrawCircle(xPos, yPos,  g90DegreeYmargin, Color.White);
					gGraphics.ValrilinDrawCircle(xPos, yPos, 50, Color.White);
					gGraphics.ValrilinDrawLine(xPos - 60, yPos, xPos + 60, yPos, Color.White);
					gGraphics.ValrilinDrawLine(xPos, yPos - 60, xPos, yPos + 60, Color.White);
					picAltAzChart.Refresh();
					Thread.Sleep(100);
				}
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Any change to the date picker, including those made by the day buttons and the reset
		/// button, redraws the chart.
		/// </summary>
		private void dtpDateLocal_ValueChanged(object sender, EventArgs e)
		{
			try
			{
				drawChart(false);
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		private void dtpTimeLocal_ValueChanged(object sender, EventArgs e)
		{
			try
			{
				drawChart(false);
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		private void btnDayMinusOne_Click(object sender, EventArgs e)
		{
			try
			{
				// Steps the date by one day. The picker's ValueChanged handler does the redraw.
				dtpDateLocal.Value = dtpDateLocal.Value.AddDays(-1.0);
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		private void btnDayPlusOne_Click(object sender, EventArgs e)
		{
			try
			{
				dtpDateLocal.Value = dtpDateLocal.Value.AddDays(1.0);
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		// function to allow user to search chart for a star, DSO etc
		// Remarks- the objects on chart have name, constellation and RA\DEC- user selects one ad the chart scrolls to the co-ords to see it
		private void btnFindObject_Click_1(object sender, EventArgs e)
		{
			// Asks the user for an object through the find dialog. It then works out the object's
			// altitude and azimuth for the chosen date, time and location, and either reports it
			// as below the horizon or centres the object's constellation and flashes its position.
			try
			{

				int selDay, selMonth, selYear;  // Date
				int selHour, selMin, selSec;   // Time
				double localTime;   // the time on 24hr clock expressed as 9.5 for 9.30
				double localDateLat;  // the Latitude of the user in radians


				// get the current date/time
				selDay = dtpDateLocal.Value.Day;
				selMonth = dtpDateLocal.Value.Month;
				selYear = dtpDateLocal.Value.Year;

				selHour = dtpTimeLocal.Value.Hour;
				selMin = dtpTimeLocal.Value.Minute;
				selSec = dtpTimeLocal.Value.Second;

				// Converts hours, minutes and seconds to decimal hours. For example, 21:30:00
				// becomes 21.5.
				localTime = gCalc.HmsToDecimal(selHour, selMin, selSec);       // convert from HH:MM:SS to decimal

				// Only the latitude is converted to radians. The longitude is passed to
				// RADecToAltAz in the units stored in the settings.
				localDateLat = gCalc.DegreesToRads(globalSettings.UserLatitude);     // convert from degrees to radians

				// get the timezone the comp is currently set for, and put it into a temp double
				double compTimeZone = globalSettings.UserTZ.TotalHours;
				// get the daylight saving status for the comp
				int isDST = 0;

				// DST is judged at the selected date and time, not on today's date.
				if (globalSettings.UserTZInfo.IsDaylightSavingTime(dtpDateLocal.Value.Date + dtpTimeLocal.Value.TimeOfDay))
				{
					isDST = 1;
				}
				// enable searching by constellation
				using (var frm = new FrmChartFindOrGotoObj())
				{
					frm.findIncludeConstellations = true;    // include constellations in the find menu
					frm.CallingMode = "FIND";    // set this to find mode
					// The dialog is modal, so the find* results below are read only after the user
					// closes it.
					frm.ShowDialog();
					string tmpRes = "";

					// An empty constellation from the dialog means nothing was chosen, and the
					// handler does nothing more.
					if (!string.IsNullOrEmpty(frm.findObjectConst))
					{

						switch (frm.findObjecttype ?? "")
						{
							case "Messier":
							case "Caldwell":
							case "NGC":
							case "IC":
							case "Star Name":
							case "Quasar":
								{
									// Catalogue objects and named stars use the selected date and
									// time, the user's location, the DST flag and the time-zone
									// offset to get their current alt/az.
									var tmpAltAz = gradec.RADecToAltAz(frm.findObjectRA, frm.findObjectDec, globalSettings.UserLongitude, localDateLat, selDay, selMonth, selYear, localTime, isDST, compTimeZone);
									tmpRes = frm.findObjecttype + " " + frm.findObjectNbr + "\r\n\r\nAltitude = " + Math.Round(tmpAltAz.Alt).ToString(System.Globalization.CultureInfo.InvariantCulture) + ", Azimuth = " + Math.Round(tmpAltAz.Az).ToString(System.Globalization.CultureInfo.InvariantCulture);


									// A negative altitude means the object is below the horizon.
									// The user gets the message only, and the chart view is left
									// as it was.
									if (tmpAltAz.Alt < 0.0d)
									{
										tmpRes += "\r\n\r\nBELOW HORIZON.";
										AwbMsg.MsgOK(tmpRes);
									}
									else
									{
										ResetViewToStartupView();
										showUserSelectedConstellation(frm.findObjectConst, false);
										// MUST be before show find location
										AwbMsg.MsgOK(tmpRes);
										showFindLocation(frm.findObjectRA, frm.findObjectDec);
									}

									break;
								}
							// A constellation has no single position to flash, so the view is only
							// reset and the constellation is shown with true as the second
							// argument.
							case "Constellation":
								{
									ResetViewToStartupView();
									showUserSelectedConstellation(frm.findObjectConst, true);
									break;
								}

						}

					}
				}
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		private void btnShowDeepSkyOnly_Click_1(object sender, EventArgs e)
		{
			try
			{
				// When checked, only the alt/az grid remains on. When unchecked, the layers return
				// to a fixed set with Messier as the only deep-sky catalogue; it does not restore
				// the user's earlier choices.
				if (btnShowDeepSkyOnly.Checked)
				{
					showAltAzGrid.Checked = true;
					showRADecGrid.Checked = false;
					showConstBorder.Checked = false;
					showConstShape.Checked = false;
					showStars.Checked = false;
					showStarNames.Checked = false;
					btnShowEcliptic.Checked = false;
					btnShowSun.Checked = false;
					showPlanets.Checked = false;
				}
				else
				{
					showAltAzGrid.Checked = true;
					showRADecGrid.Checked = false;
					showConstBorder.Checked = false;
					showConstShape.Checked = true;
					showPlanets.Checked = true;
					showStars.Checked = true;
					showStarNames.Checked = true;
					btnShowEcliptic.Checked = false;
					btnShowSun.Checked = false;
					// menu items that are subitems of Display
					btnShowMessier.Checked = true;
					btnShowCaldwell.Checked = false;
					btnShowNGC.Checked = false;
					btnShowNGCBest.Checked = false;
				}



				reDrawChart();
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		private void btnConnectScope_Click(object sender, EventArgs e)
		{
			try
			{
				// The dialog runs inside a separate try so that its failures are reported with a
				// hint about the ASCOM platform.
				try
				{
					try
					{
						var withBlock = My.MyProject.Forms.frmScopeConnection;
						withBlock.ShowDialog();
						// A failure while checking the connection after the dialog is ignored, and
						// the chart is then simply not redrawn.
						try
						{
							if (scopeCtl.isConnected())
							{
								drawChart(false);
							}
						}
						catch (Exception)
						{
							// ignore errors here
						}
					}
					catch (Exception f)
					{
						AwbMsg.MsgFatal("An error has been encountered attempting to access ASCOM components. Have you installed the ASCOM platform?" + "\r\n\r\n" + f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
					}
				}
				catch (Exception)
				{
					AwbMsg.MsgOK("Scope is not connected");
					return;
				}
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		private void btnSlewScope_Click(object sender, EventArgs e)
		{
			try
			{
				SlewScopeToSelectedObject();
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		private void btnSyncScope_Click(object sender, EventArgs e)
		{
			try
			{
				// Syncs the mount to the object it was last slewed to, not to the last object
				// selected on the chart.
				scopeCtl.syncCoordinates(scopeTargetObject.LastObjectSlewedTo);
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Each tick polls the mount through showScopePosition, so the marker and labels follow the
		/// scope while the timer runs.
		/// </summary>
		private void tmrShowScopePosition_Tick(object sender, EventArgs e)
		{
			// Assume the scope is tracking, so update the scope position. Should make this configurable
			try
			{
				showScopePosition();
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Refreshes the telescope controls, position label and last-object labels. It redraws the
		/// chart only when the mount marker has moved enough to matter.
		/// </summary>
		private void showScopePosition()
		{
			try
			{
				try
				{
					// The slew, go-to, RA/Dec and sync buttons are offered while a mount is connected.
					btnSlewScope.Visible = btnSlewScope.Enabled = btnGotoSelectedObject.Visible = btnSlewToRAdec.Visible = btnSyncScope.Visible = scopeCtl.isConnected();
					// With no connection, or when the connection check throws, the label shows no
					// connection, the ASCOM summary is reset, and nothing more is updated.
					if (!scopeCtl.isConnected())
					{
						lblScopePosition.Text = "Scope: No connection";
						UCASCOMSummary.init();
                        return;
                    }
				}
				catch (Exception)
				{
					lblScopePosition.Text = "Scope: No connection";
					UCASCOMSummary.init();
					return;
				}

				int scopeXpos = 0, scopeYpos = 0;
				// gets the position of the scope from ASCOM and works out the alt/az and ra/dec co-ords

				getScopeXYposition(ref scopeXpos, ref scopeYpos);
				// check if we need to re-draw the chart with the current position
				if (globalSettings.ASCOMShowMountPosition && scopeXpos < gLastScopePos.X - 2 | scopeXpos > gLastScopePos.X + 2 | scopeYpos < gLastScopePos.Y - 2 | scopeYpos > gLastScopePos.Y + 2)
				{
					// current position has moved more than 2 pixels, re-draw the chart
					gLastScopePos.X = scopeXpos;
					// gLastScopePos changes only when a redraw happens, so slow drift adds up
					// until it passes 2 pixels. For example, with a stored X of 100, a new X of
					// 103 redraws and 102 does not. The whole test is skipped unless
					// ASCOMShowMountPosition is set.
					gLastScopePos.Y = scopeYpos;
					drawChart(false);
				}

				// A null title is treated like an empty one, so the label reads "None" for both.
				if (string.IsNullOrEmpty(scopeTargetObject.LastObjectSelected.objectTitle ?? ""))
				{
					lblLastObjectSelected.Text = "Last object selected: None";
				}
				else
				{
					lblLastObjectSelected.Text = "Last object selected: " + scopeTargetObject.LastObjectSelected.objectTitle;
				}

				if (string.IsNullOrEmpty(scopeTargetObject.LastObjectSlewedTo.objectTitle ?? ""))
				{
					lblLastObjectSlewedTo.Text = "Last object slewed to: None";
				}
				else
				{
					lblLastObjectSlewedTo.Text = "Last object slewed to: " + scopeTargetObject.LastObjectSlewedTo.objectTitle;
				}
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}
		/// <summary>
		/// Reads the mount position from ASCOM, writes it to the position label and the summary
		/// control, and returns its chart pixel position through pX and pY. On an early return pX
		/// and pY are left as the caller passed them.
		/// </summary>
		private void getScopeXYposition(ref int pX, ref int pY)
		{

			try
			{
				try
				{
					if (!scopeCtl.isConnected())
					{
						lblScopePosition.Text = "Scope: No connection";
						return;
					}
				}
				catch (Exception)
				{
					lblScopePosition.Text = "Scope: No connection";
					return;
				}

				string tempResults;
				// thePosition carries each coordinate both as display text (the *Str fields) and
				// as a number (the *Dbl fields). The text goes to the labels, and the numbers go
				// to the chart conversion.
				var thePosition = scopeCtl.getPositionFromASCOM(); // get the ra,dec,alt,az you get back has both strings eg "RAStr" and doubles eg "RADbl"
				tempResults = "RA " + thePosition.RAStr + " Dec " + thePosition.DecStr;
				tempResults = tempResults + "  Alt " + thePosition.AltStr + " Az " + thePosition.AzStr;
				lblScopePosition.Text = "Scope " + tempResults;
				// The chart position comes from the mount's RA/Dec and not from its alt/az, so it
				// goes through the same conversion that chart objects use.
				double azForXY = 0.0d, altForXY = 0.0d;

				// work out the scope position on the graph
				calcXYfromRADec(thePosition.RADbl, thePosition.DecDbl, ref pX, ref pY, ref azForXY, ref altForXY);

				UCASCOMSummary.showASCOMSummary(thePosition.RAStr, thePosition.DecStr, thePosition.AltStr, thePosition.AzStr, thePosition.AtHome, thePosition.Parked, thePosition.Tracking, thePosition.Slewing);
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}


		private void btnAbortSlew_Click(object sender, EventArgs e)
		{
			try
			{
				scopeCtl.abortSlew();
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// The left button ends a drag and redraws with the new offset. The right button builds and
		/// shows the context menu for the object under the pointer.
		/// </summary>
		private void picAltAzChart_MouseUp(object sender, WinForms.MouseEventArgs e)
		{
			try
			{
				bool isScopeConnect = false;   // is the scope connect at this time
				var ee = e;
				// The press flag is cleared for any button, so img_MouseDown can start a new drag
				// afterwards.
				gLeftMousePressed = false;
				if (e.Button == WinForms.MouseButtons.Left)
				{
					// The image offset goes back to minus the picture size, so Paint draws the
					// bitmap shifted up and left by one picture width and height.
					gImgCurrOffset.X = -picAltAzChart.Width;
					gImgCurrOffset.Y = -picAltAzChart.Height;
					// Calculate the move amount
					var e1 = ee.Location;
					// The drag distance is from the press point to the release point. For example,
					// pressing at (100,50) and releasing at (160,20) adds (60,-30) to
					// gEndOfDragOffset.
					int actualDistX = e1.X - gLeftMouseDown.X;
					int actualDistY = e1.Y - gLeftMouseDown.Y;
					// Add the move amount onto the overall amount
					gEndOfDragOffset.X += actualDistX;
					gEndOfDragOffset.Y += actualDistY;
					drawChart(true);
				}

				if (e.Button == MouseButtons.Right)
				{
					// A redraw since the pointer last moved leaves the last object drawn as the
					// current one: the menu is for the object under the pointer.
					img_MouseMove(sender, e);

					// A connection check that throws is treated as no connection, so the menu
					// still opens.
					try
					{
						if (scopeCtl.isConnected())
						{
							isScopeConnect = true;
						}
					}
					catch (Exception)
					{
						isScopeConnect = false;
					}


					RightClickMenuCurrObjectDetails.Text = "Show details for current object";
					RightClickAddCurrObjectTargetList.Text = "Add current object to observation list";

					// Opening the menu on an object also records it as the last selected object,
					// which the sync and label code use later.
					if (currentDSOobject.chartCatalogueType != ChartObjectsDataSets.CatalogueType.noObject)
					{
						// load up the name of the current object
						string tmpCurrObjectTitle = GetCurrObjectName();
						scopeTargetObject.LastObjectSelected.copyFromCurrentObject(tmpCurrObjectTitle);
						lblLastObjectSelected.Text = "Last Object Selected: " + tmpCurrObjectTitle;
					}


					if (currentDSOobject.chartCatalogueType != ChartObjectsDataSets.CatalogueType.noObject)
					{
						RightClickMenuCurrObjectDetails.Enabled = true;
						RightClickAddCurrObjectTargetList.Enabled = true;
						RightClickMenuTrackCurrObjectPos.Enabled = true;

						string tmpCurrObjectTitle = GetCurrObjectName();
						RightClickMenuCurrObjectDetails.Text = "Show " + tmpCurrObjectTitle + " details";
						RightClickAddCurrObjectTargetList.Text = "Add " + tmpCurrObjectTitle + " to observation list";
						RightClickMenuTrackCurrObjectPos.Text = "Track " + tmpCurrObjectTitle + " position";
					}
					else
					{
						RightClickMenuCurrObjectDetails.Enabled = false;
						RightClickMenuCurrObjectDetails.Text = "Show details for current object (no current object)";
						RightClickAddCurrObjectTargetList.Enabled = false;
						RightClickAddCurrObjectTargetList.Text = "Add current object to observation list (no current object)";
						RightClickMenuTrackCurrObjectPos.Enabled = false;
						RightClickMenuTrackCurrObjectPos.Text = "Track current object position (no current object)";
					}


					// Objects that are already on the observation list cannot be added to it again
					// from this menu.
					if (currentDSOobject.chartCatalogueType == ChartObjectsDataSets.CatalogueType.observationListObject)
					{
						RightClickAddCurrObjectTargetList.Enabled = false;
					}

					RightClickMenuSlewToCurrObject.Text = "Slew scope to current object";
					RightClickMenuSyncToCurrObject.Text = "Sync to selected object's position";


					if (currentDSOobject.chartCatalogueType != ChartObjectsDataSets.CatalogueType.noObject)
					{
						string tmpCurrObjectTitle = GetCurrObjectName();
						RightClickMenuSlewToCurrObject.Text = "Slew scope to " + tmpCurrObjectTitle;
						RightClickMenuSyncToCurrObject.Text = "Sync to selected object's position: " + tmpCurrObjectTitle;
					}

					// Slew and sync are enabled only when a scope is connected and there is a
					// current object.
					if (isScopeConnect)
					{
						RightClickMenuSlewToCurrObject.Enabled = true;
						RightClickMenuSyncToCurrObject.Enabled = true;

						if (currentDSOobject.chartCatalogueType == ChartObjectsDataSets.CatalogueType.noObject)
						{
							RightClickMenuSlewToCurrObject.Enabled = false;
							RightClickMenuSyncToCurrObject.Enabled = false;
						}
					}
					else
					{
						RightClickMenuSlewToCurrObject.Enabled = false;
						RightClickMenuSyncToCurrObject.Enabled = false;
						RightClickMenuSlewToCurrObject.Text = RightClickMenuSlewToCurrObject.Text + " (no scope connection)";
						RightClickMenuSyncToCurrObject.Text = RightClickMenuSyncToCurrObject.Text + " (no scope connection)";
					}

					// copy the objects to display from the main menu to the short-cut right-click menu
					RightClickMenuDisplayObjects.DropDownItems.Clear();
					// The right-click display submenu is rebuilt from the main display menu each
					// time the menu opens, so its check marks match the current state. Separators
					// and other item types are not copied.
					foreach (WinForms.ToolStripItem itm in menuDisplayObjects.DropDownItems)
					{
						if (itm is WinForms.ToolStripMenuItem)
						{
							var piMain = (WinForms.ToolStripMenuItem)itm;
							var pi = (WinForms.ToolStripMenuItem)itm;
							var newMenuItem = (WinForms.ToolStripMenuItem)RightClickMenuDisplayObjects.DropDownItems.Add(pi.Text);
							newMenuItem.Checked = piMain.Checked;
							// The copy keeps the main item's Name in Tag, which is how
							// rightClickDisplayOptionsCheckStateChanged finds the item it mirrors.
							newMenuItem.Tag = piMain.Name;
							newMenuItem.CheckOnClick = true;
							// Each new copy gets a handler, and the old copies are removed with
							// Clear above.
							newMenuItem.CheckStateChanged += rightClickDisplayOptionsCheckStateChanged;
						}
					}


					// hide the slew and sync menu items
					RightClickMenuSlewToCurrObject.Visible = false;
					RightClickMenuSyncToCurrObject.Visible = false;
					// display menu
					RightClickMenu.Show(this, new Point(e.X, e.Y));

				}

			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Passes a check-mark change on a right-click copy back to the main display menu item
		/// whose Name matches the copy's Tag, then calls syncDisplayMenus.
		/// </summary>
		private void rightClickDisplayOptionsCheckStateChanged(object sender, EventArgs e)
		{
			try
			{
				string menuName = ((WinForms.ToolStripMenuItem)sender).Tag.ToString();
				foreach (WinForms.ToolStripItem itm in menuDisplayObjects.DropDownItems)
				{
					if (itm is WinForms.ToolStripMenuItem)
					{
						var piMain = (WinForms.ToolStripMenuItem)itm;
						if ((piMain.Name ?? "") == (menuName ?? ""))
						{
							// The main item is toggled rather than set from the copy. Because the
							// copy's CheckOnClick has already flipped its own state, both stay the
							// same only while they matched before the click.
							piMain.Checked = !piMain.Checked;
						}

					}
				}

				syncDisplayMenus();
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Builds the display title of the current chart object from its catalogue type and number.
		/// It returns "No current object" when there is no object and also for any type not listed
		/// below.
		/// </summary>
		private string GetCurrObjectName()
		{
			string returnValue = "No current object";
			if (currentDSOobject.chartCatalogueType != ChartObjectsDataSets.CatalogueType.noObject)
			{
				switch (currentDSOobject.chartCatalogueType)
				{
					case ChartObjectsDataSets.CatalogueType.Caldwell:
						{
							returnValue = "Caldwell " + currentDSOobject.nbr;
							break;
						}

					case ChartObjectsDataSets.CatalogueType.Messier:
						{
							returnValue = "Messier " + currentDSOobject.nbr;
							break;
						}

					case ChartObjectsDataSets.CatalogueType.herschel:
						{
							returnValue = "Herschel " + currentDSOobject.nbr;
							break;
						}

					case ChartObjectsDataSets.CatalogueType.NGC2021:
					case ChartObjectsDataSets.CatalogueType.NGCFinest:
						{
							// NGC2021 and NGCFinest objects hold both catalogues. An NGCorIC of
							// "N" gives "NGC", and any other value gives "IC".
							if (currentDSOobject.NGCorIC == "N")
							{
								returnValue = "NGC " + currentDSOobject.nbr;
							}
							else
							{
								returnValue = "IC " + currentDSOobject.nbr;
							}

							break;
						}

					case ChartObjectsDataSets.CatalogueType.Planet:
						{
							returnValue = "Planet " + currentDSOobject.nbr;
							break;
						}

					// For stars the number field is used as the whole title, with no prefix.
					case ChartObjectsDataSets.CatalogueType.Star:
						{
							returnValue = currentDSOobject.nbr;
							break;
						}

					case ChartObjectsDataSets.CatalogueType.Quasar:
						{
							returnValue = "Quasar " + currentDSOobject.nbr;
							break;
						}

					case ChartObjectsDataSets.CatalogueType.Moon:
						{
							returnValue = "Moon";
							break;
						}

					case ChartObjectsDataSets.CatalogueType.G2Vstar:
						{
							returnValue = "G2V star HIP " + currentDSOobject.nbr;
							break;
						}

					case ChartObjectsDataSets.CatalogueType.observationListObject:
                            {
							returnValue = "Observation list object " + currentDSOobject.nbr;
							break;
						}

					// Satellites use their full description instead of a number.
					case ChartObjectsDataSets.CatalogueType.artificialSatellite:
                            {
							returnValue = currentDSOobject.fullDescription;
							break;
						}

					case ChartObjectsDataSets.CatalogueType.meteorShower:
						{
							returnValue = "Meteor Shower";
							break;
						}
				}

			}

			return returnValue;
		}

		private void picAltAzChart_Paint(object sender, PaintEventArgs e)
		{
			try
			{
				// The chart bitmap is drawn at the current offset. The drag and zoom code change
				// only the offset and the bitmap, never this paint logic.
				e.Graphics.DrawImage(gbmp, gImgCurrOffset.X, gImgCurrOffset.Y);
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Swallows every key press, so the field of view can only be changed by picking from the
		/// list, and the parse below only sees list entries.
		/// </summary>
		private void cbFOV_KeyPress(object sender, KeyPressEventArgs e)
		{
			e.Handled = true;
		}

		private void cbFOV_SelectedIndexChanged(object sender, EventArgs e)
		{
			try
			{
				// Changes made while the form is loading are ignored, so no redraw runs before the
				// form is ready.
				if (gLoading)
				{
					return;
				}

				FieldValidation.UtlChangeCursor(0);
				// The selected text is parsed as a whole number of degrees. setFOVrange must run
				// before drawChart so the redraw uses the new range.
				gFOVdegrees = System.Convert.ToInt32(cbFOV.Text, System.Globalization.CultureInfo.InvariantCulture);
				setFOVrange();
				drawChart(false);
				FieldValidation.UtlChangeCursor(1);
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		private void cbFOV_Click(object sender, EventArgs e)
		{
		}

		private void checkAnimateNow_CheckedChanged(object sender, EventArgs e)
		{
			try
			{
				// The refresh interval setting is in seconds. For example, a value of 30 gives a
				// 30000 ms timer.
				tmrNow.Interval = globalSettings.StarChartAutoRefreshSecs * 1000;
				tmrNow.Enabled = chkSyncTimeToNow.Checked;
				// Ticks once straight away when switched on outside loading, so the chart jumps to
				// now without waiting a full interval.
				if (chkSyncTimeToNow.Checked & !gLoading)
				{
					tmrNow_Tick(sender, e);
				}
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		private void starsToMag_Click(object sender, EventArgs e)
		{
		}

		private void cmdStarsMagDecrement_Click(object sender, EventArgs e)
		{
			try
			{
				int newVal = System.Convert.ToInt32(txtDisplayStarsToMag.Text);
				// The limit can go down to -1 and no lower. For example, 0 becomes -1, and further
				// clicks leave it there. Text that is not a whole number throws and is reported.
				if (newVal > -1)
				{
					newVal -= 1;
					txtDisplayStarsToMag.Text = newVal.ToString(System.Globalization.CultureInfo.InvariantCulture);
					reDrawChart();
				}

				dtpDateLocal.Focus();
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		private void cmdStarsMagIncrement_Click(object sender, EventArgs e)
		{
			try
			{
				int newVal = System.Convert.ToInt32(txtDisplayStarsToMag.Text);
				// The limit can go up to 10 and no higher. Focus returns to the date picker
				// whether or not the value changed.
				if (newVal < 10)
				{
					newVal += 1;
					txtDisplayStarsToMag.Text = newVal.ToString(System.Globalization.CultureInfo.InvariantCulture);
					reDrawChart();
				}

				dtpDateLocal.Focus();
			}
			catch (Exception f)
			{
				AwbMsg.MsgFatal(f.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}
	}
}
