/*
 * Fills the preferences form from the values held in globalSettings, and handles the reset button
 * and the colour-picker buttons for the main window gradient and the altitude-azimuth graph.
 * startup builds a time zone table for the combo box, has globalSettings initialise, then copies
 * each stored setting into its check box, numeric box, track bar, radio button, text box or colour
 * button. Each preview is drawn only after the controls it follows have been set. A picked colour
 * is kept in the BackColor of the button that was clicked, and the altitude-azimuth preview is
 * redrawn after each such pick. Reset restores defaults in globalSettings and runs startup again
 * so the form shows them.
 */
using RalroMex;
using ValroMex;
using DalnoLor;
using ObneFen;
using EvroRio;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.Reflection;
using System.Globalization;
using static astro.constDataItems;
using System.Net.Mail;
using System.Drawing.Drawing2D;
using ASCOM.Common.DeviceInterfaces;

namespace astro
{
    public partial class frmPreferences : Form
    {
        /// <summary>
        /// Copies every stored setting into the form's controls in one pass; btnResetAll_Click also
        /// calls it after defaults are restored. An exception at any step stops the pass, so
        /// controls after the failing one keep whatever they held before.
        /// </summary>
        private void startup()
        {
            try
            {
                // The flag stays true for the whole load; the finally block clears it whether the
                // method leaves through the return statement or through the catch.
                gStartup = true;

                // Both member names must match the column names added to the table below, or the
                // combo box cannot show the text or look up the id.
                cbTimeZones.DisplayMember = "DisplayName";
                cbTimeZones.ValueMember = "id";

                // The system list is copied into a table of display text and id, so the combo box
                // can show one string while selecting by the other.
                List<TimeZoneInfo> lTimeZones = new List<TimeZoneInfo>(TimeZoneInfo.GetSystemTimeZones());

                DataTable lTimeZonesDT = new DataTable();
                lTimeZonesDT.Columns.Add("DisplayName");
                lTimeZonesDT.Columns.Add("id");

                foreach (TimeZoneInfo timeZone in lTimeZones)
                {
                    // Mono's display names are abbreviations such as "CET", shared by many zones,
                    // so the id is shown beside them.
                    lTimeZonesDT.Rows.Add(timeZone.DisplayName + " - " + timeZone.Id, timeZone.Id);
                }
                // The data source is bound only after DisplayMember and ValueMember are set, so
                // the first binding already uses the right columns.
                cbTimeZones.DataSource = lTimeZonesDT;

                // Called before any globalSettings value is read below, including the user's time
                // zone on the next line.
                globalSettings.InitGlobals();
                // The selection is matched against the id column, not the display text, so it
                // works even though the shown text has the id appended.
                cbTimeZones.SelectedValue = globalSettings.UserTZInfo.Id;

                //Planisphere toggle
                chkShowPlanisphereScreen.Checked = globalSettings.StartupShowPlanisphereScreen;

                //Star Charts Auto Increase Grid on Field of View
                chkAutoIncreaseGridOnHighZoom.Checked = globalSettings.StarChartAutoIncreaseGridOnHighZoom;

                //Altitude & Azimuth Diagram toggle
                chkShowAzimuthAltitudeScreen.Checked = globalSettings.StartupShowAltitudeAzimuthScreen;

                //Maximise Planisphere at Program Start
                chkPlanisphereMaximisedAtStartup.Checked = globalSettings.StartupPlanisphereMaximised;

                //Maximise Altitude & Azimuth at Program Start
                chkAltAzMaximisedAtStartup.Checked = globalSettings.StartupAltAzMaximised;

                //Maximise Main window at Program Start
                chkMDIMaximisedAtStartup.Checked = globalSettings.StartupMDIMaximised;

                //Background Colour of Main Window is a Solid Colour
                CmdMDIBackgroundColour.BackColor = globalSettings.StartupMDISolidColour;

                //Background colour of Main Window is a Gradiant
                btnColourMDIGradientStart.BackColor = globalSettings.StartupColourMDIGradientStart;
                // The two gradient ends are loaded even when the solid colour is in use; only the
                // radio buttons set further down decide which one applies.
                btnColourMDIGradientEnd.BackColor = globalSettings.StartupColourMDIGradientEnd;

                //Maximise Constellations at Program Start
                chkConstViewMaximisedAtStartup.Checked = globalSettings.StartupConstViewMaximised;

                //Use spectral colours for stars instead of Colour Index
                chkUseSpectralColour.Checked = globalSettings.StarsDrawUsingSpectralColour;

                //Auto refresh Chart every
                nudStarChartsRefreshSecs.Value = (decimal)globalSettings.StarChartAutoRefreshSecs;

                //Minutes added or removed by the star chart time buttons
                nudStarChartMinuteIncrement.Value = (decimal)globalSettings.StarChartTimeButtonMinuteIncrement;

                //Show Quasars
                nudShowQuasarToMag.Value = (decimal)globalSettings.DSOQuasarsToMag;

                //Slew to Align Stars Minimum altitude
                nudStarChartSlewAlignMinAlt.Value = (decimal)globalSettings.StarChartSlewAlignStarsMinAlt;

                //Slew to DSO Minimum altitude
                nudStarChartSlewDSOMinAlt.Value = (decimal)globalSettings.StarChartSlewDSOMinAlt;

                //Slew to Solar System Minimum altitude
                nudStarChartSlewSolarSystemMinAlt.Value = (decimal)globalSettings.StarChartSlewSolarSystemMinAlt;

                //Star Charts Show Clocks
                chkShowClocksOnStarCharts.Checked = globalSettings.StarChartsShowClocks;
                // Loaded straight from the setting with no dependency on the clock check box
                // above.
                chkSyncToSystemStarCharts.Checked = globalSettings.SyncToSystemStarCharts;

                //Refresh Star Charts Clocks
                nudStarChartClockRefresh.Value = (decimal)globalSettings.StarchartsShowClocksRefreshSecs;

                //Drawing of star names and bayer designation
                chkShowStarNamesAndBayer.Checked = globalSettings.StarChartsShowStarNamesAndBayer;

                //Star Charts Zoom Factor
                tbZoomStepSize.Value = (int)(globalSettings.StarChartsZoomFactor * 100);
                // Runs only after the zoom track bar holds the stored factor.
                DrawDeepSkyShowSizeExample();

                //Show Sun and Planets Below Horizon on Solar System Charts
                chkShowSunPlanetsBelowHorizon.Checked = globalSettings.SolarSystemShowPlanetsAndSunBelowHorizon;

                //Location

                int latDeg = 0;
                // The three parts are filled in place by DecimalToHMS through the ref arguments,
                // so they start at zero.
                int latMin = 0;
                double latSec = 0;
                calc.DecimalToHMS(globalSettings.UserLatitude, ref latDeg, ref latMin, ref latSec);
                // The sign is dropped from every part because the hemisphere is shown separately
                // in cbLatNorthSouth; a part of -12 becomes 12.
                latDeg = Math.Abs(latDeg);
                latMin = Math.Abs(latMin);
                latSec = Math.Abs(latSec);

                txtLatitudeDegs.Text = latDeg.ToString();
                txtLatitudeMins.Text = latMin.ToString();
                // Seconds can hold a fraction and ToString uses the current culture here, so the
                // decimal separator may be a comma, unlike the invariant text written further
                // down.
                txtLatitudeSecs.Text = latSec.ToString();
                cbLatNorthSouth.Text = globalSettings.UserLatitudeNorthSouth;

                // Same split as for latitude, with the east or west side shown in cbLongEastWest
                // instead of a sign.
                int longDeg = 0;
                int longMin = 0;
                double longSec = 0;
                calc.DecimalToHMS(globalSettings.UserLongitude, ref longDeg, ref longMin, ref longSec);
                longDeg = Math.Abs(longDeg);
                longMin = Math.Abs(longMin);
                longSec = Math.Abs(longSec);

                txtLongitudeDegs.Text = longDeg.ToString();
                txtLongitudeMins.Text = longMin.ToString();
                txtLongitudeSecs.Text = longSec.ToString();
                cbLongEastWest.Text = globalSettings.UserLongitudeEastWest;
                // The signed decimal latitude is shown with at least two whole digits and one to
                // six decimals in invariant culture; 5.25 becomes "05.25" and -33.5 becomes
                // "-33.5".
                txtCalcLatitude.Text = globalSettings.UserLatitude.ToString("00.0#####", CultureInfo.InvariantCulture);

                // Longitude is padded to three whole digits, so 7.1 becomes "007.1" and 151.2093
                // stays "151.2093".
                txtCalcLongitude.Text = globalSettings.UserLongitude.ToString("000.0#####", CultureInfo.InvariantCulture);

                // The single flag decides which of the two background radio buttons is checked.
                if (globalSettings.StartupMDIGradient)
                {
                    rgGradiant.Checked = true;
                }
                else
                {
                    rgSolid.Checked = true;
                }

                //NGC FILTER
                if (globalSettings.NGCFilterActive == "Y")
                {
                    // Only the exact string "Y" turns the filter on; any other value, including
                    // "y", an empty string or null, checks the Off button.
                    RgNGCFilterOn.Checked = true;
                }
                else
                    RgNGCFilterOff.Checked = true;

                // The stored value must be exactly "NGC", "IC" or "BOTH"; any other value matches
                // no case, and none of the three radio buttons is set here.
                string showTheseFilter = globalSettings.NGCShowNGCorICorBoth;
                switch (showTheseFilter)
                {
                    case "NGC":
                        rgNGCFilterShownNGCOnly.Checked = true;
                        break;

                    case "IC":
                        rgNGCFilterShownICOnly.Checked = true;
                        break;

                    case "BOTH":
                        rgNGCFilterShownNGCandIC.Checked = true;
                        break;
                }
                // TrackBar.Value throws when the setting lies outside the slider's range, which
                // ends the load at the catch.
                sldNGCBrightness.Value = globalSettings.NGCBrightThreshold;
                SldNGCSize.Value = globalSettings.NGCSizeThreshold;

                // The check boxes named Exclude are loaded from settings named Show; the values
                // are copied across as they are, without inversion.
                cbNGCExcludeIfDimmerThan.Checked = globalSettings.NGCShowIfDimmerThan;
                cbNGCExcludeIfSmallerThan.Checked = globalSettings.NGCShowIfSmallerThan;
                ChkNGCExcludeUnknownBrightness.Checked = globalSettings.NGCExcludeUnknownBrightness;
                ChkNGCExcludeUnknownSize.Checked = globalSettings.NGCExcludeUnknownSize;

                chkNGCFilterShowGalaxies.Checked = globalSettings.NGCShowGAL;
                chkNGCFilterShowGC.Checked = globalSettings.NGCShowGC;
                chkNGCFilterShowOther.Checked = globalSettings.NGCShowOther;
                chkNGCFilterShowOC.Checked = globalSettings.NGCShowOC;
                chkNGCFilterShowPN.Checked = globalSettings.NGCShowPN;
                chkNGCFilterShowNeb.Checked = globalSettings.NGCShowNEB;
                chkNGCFilterShowStars.Checked = globalSettings.NGCShowStars;

                chkNGCBestDisplayCaldwell.Checked = globalSettings.NGCBestDisplayCaldwell;
                chkNGCBestDisplayMessier.Checked = globalSettings.NGCBestDisplayMessier;

                chkHyperLedaShowGalaxies.Checked = globalSettings.HyperLedaShowGalaxies;
                chkHyperLedaShowGalaxyVariations.Checked = globalSettings.HyperLedaShowGalaxyVariations;
                chkHyperLedaShowQuasars.Checked = globalSettings.HyperLedaShowQuasars;
                chkHyperLedaShowStars.Checked = globalSettings.HyperLedaShowStars;
                chkHyperLedaShowOtherDSO.Checked = globalSettings.HyperLedaShowOtherDSO;
                chkHyperLedaExcludeOther.Checked = globalSettings.HyperLedaExcludeOther;

                // Fixed sample texts give each font preview box something to show; they are not
                // settings.
                string conExample = "Taurus";

                string objectExample = "Crab Nebula";
                txtFontConstNames.Text = conExample;
                txtFontObjectNames.Text = objectExample;
                txtFontGridLineAxisLabels.Text = "20";
                txtFontGridLineRADecLabels.Text = "23";
                txtFontGridLineAltAzLabels.Text = "345";

                // Each preview box takes the stored font, so the sample text appears as it will on
                // the charts.
                txtFontConstNames.Font = globalSettings.FontChartConstellationName;
                txtFontObjectNames.Font = globalSettings.FontChartConstellationObject;
                txtFontGridLineAxisLabels.Font = globalSettings.FontChartGridAxisLabels;
                txtFontGridLineRADecLabels.Font = globalSettings.FontChartGridRADecLabels;
                txtFontGridLineAltAzLabels.Font = globalSettings.FontChartGridAltAzLabels;

                // Each colour button uses its BackColor as the swatch for one chart colour; the
                // click handlers below replace it when a colour is picked.
                CmdBackgroundColourConstShapes.BackColor = globalSettings.ColourChartConstShapes;
                CmdBackgroundColourConstNames.BackColor = globalSettings.ColourChartConstNames;
                CmdBackgroundColourObjectNames.BackColor = globalSettings.ColourChartObjectText;
                cmdColourConstBorder.BackColor = globalSettings.ColourChartConstBorderLine;
                cmdEclipticLineColour.BackColor = globalSettings.ColourChartEclipticLine;
                cmdCelestialEquatorLineColour.BackColor = globalSettings.ColourChartCelestialEquatorLine;
                cmdGridLinesAltAzColour.BackColor = globalSettings.ColourChartGridAltAzLines;
                cmdGridLinesAxisColour.BackColor = globalSettings.ColourChartGridAxisLines;
                cmdGridLinesRADecColour.BackColor = globalSettings.ColourChartGridRADecLines;
                btnAltAzColour3DBorder.BackColor = globalSettings.ColourAltAzGph3DBorder;
                btnAltAzColourBackground.BackColor = globalSettings.ColourAltAzGphBackground;
                btnAltAzColourBorderLine.BackColor = globalSettings.ColourAltAzGraphBorderLine;
                btnAltAzColourDataLines.BackColor = globalSettings.ColourAltAzGraphDataLines;
                btnAltAzColourGradientStart.BackColor = globalSettings.ColourAltAzGraphContainerBackgroundStart;
                btnAltAzColourGradientEnd.BackColor = globalSettings.ColourAltAzGraphContainerBackgroundEnd;
                btnAltAzColourLabels.BackColor = globalSettings.ColourAltAzAltGraphLabel;
                btnAltAzColourNight.BackColor = globalSettings.ColourAltAzGraphNight;
                // Drawn only after every altitude-azimuth colour button above has its stored
                // colour.
                DrawAltAzGraphExample();

                //Milky Way
                cmdMilkyWayInnerColour.BackColor = globalSettings.MilkyWayInnerRegionColour;
                cmdMilkyWayOuterColour.BackColor = globalSettings.MilkyWayOuterRegionColour;
                // Both radio buttons are set from the one flag, so exactly one of line and area
                // ends up checked.
                rbMilkyWayDrawAsLine.Checked = globalSettings.MilkyWayDrawAsLine;
                rbMilkyWayDrawAsArea.Checked = !globalSettings.MilkyWayDrawAsLine;
                cbDrawMilkyWayInnerRegion.Checked = globalSettings.MilkyWayShowInnerRegion;
                cbDrawMilkyWayOuterRegion.Checked = globalSettings.MilkyWayShowOuterRegion;

                // Runs after the fonts, chart colours and Milky Way options above are loaded.
                drawColourFontDemo();

                //Objects
                nudGalaxySize.Value = (decimal)globalSettings.DSOGalaxySize;
                nudGlobClusterSize.Value = (decimal)globalSettings.DSOGlobularSize;
                nudOpenClusterSize.Value = (decimal)globalSettings.DSOOpenClusterSize;
                nudPlanetaryNebSize.Value = (decimal)globalSettings.DSOPlanetaryNebSize;
                nudNebulaeSize.Value = (decimal)globalSettings.DSONebulaeSize;
                // Same range rule as the other numeric boxes: any size outside its control's
                // limits throws and stops the load.
                NudQuasarSize.Value = (decimal)globalSettings.DSOQuasarSize;
                NudPlanetSize.Value = (decimal)globalSettings.SolarSystemPlanetSize;
                nudCometSize.Value = (decimal)globalSettings.DSOCometSize;
                nudNGCSize.Value = (decimal)globalSettings.DSONGCSize;
                nudMeteorRadiantSize.Value = (decimal)globalSettings.DSOMeteorRadiantSize;

                nudSizeVarStarBrighterMag5.Value = (decimal)globalSettings.StarsVarStarBrighterMag5Size;
                nudSizeVarStarDimmerMag5.Value = (decimal)globalSettings.StarsVarStarDimmerMag5Size;
                nudSizeVarStarDimmerMag8.Value = (decimal)globalSettings.StarsVarStarDimmerMag8Size;
                nudGCVSmaglimit.Value = (decimal)globalSettings.StarsVarMagDisplayLimit;
                cbDelayGCVSloading.Checked = globalSettings.StarsDelayGCVSloading;
                nudSizeDblStarBrighterMag3.Value = (decimal)globalSettings.StarsDblStarBrightestMag3Size;
                nudSizeDblStarDimmerMag3.Value = (decimal)globalSettings.StarsDblStarDimmerMag3Size;
                cbDelayWDSloading.Checked = globalSettings.StarsDelayWDSloading;
                nudG2StarSize.Value = (decimal)globalSettings.StarsG2StarSize;
                // The magnitude limit is written with the current culture, so a fractional limit
                // may show a comma as its separator.
                txtChartG2StarMagLimit.Text = globalSettings.StarsG2StarMagLimit.ToString();

                // Drawn after all the object and star sizes above are in their numeric boxes.
                DrawDeepSkyAndStarsKey();

                //UCAC4
                txtUCAC4Description.Text = "The fourth U.S. Naval Observatory CCD Astrograph Catalog (UCAC4)" +
                                            " contains aproximately 113 million stars in the 8 to 16 magnitude" +
                                            " range. These may be displayed from the main menu or from the" +
                                            " star charts via a right mouse within a Field Of View as defined below." +
                                            " A second FOV may also be displayed to match your CCD, Camera or Eyepiece FOV." +
                                            "\r\n\r\n" +
                                            "The 900 data files (z000 to z900) and the one index file (u4index.asc) must have been" +
                                            " installed into the folder specified in the parameters below. These files can be downloaded" +
                                            " in a zip file from my website.";

                // Path, enable flag and search box size are loaded before the group's enabled
                // state is set from the check box.
                txtUCAC4DataPath.Text = globalSettings.UCAC4DataPath;
                chkUseUCAC4Stars.Checked = globalSettings.UCAC4Enabled;
                nudUCAC4FOVDegrees.Value = (decimal)globalSettings.UCAC4SearchBoxSizeXDegrees;

                //Disable if not selected
                if (chkUseUCAC4Stars.Checked)
                {
                    // The UCAC4 group is editable only while UCAC4 stars are enabled; the values
                    // inside it are still loaded either way.
                    gbUCAC4.Enabled = true;
                }
                else
                {
                    gbUCAC4.Enabled = false;
                }

                // The CCD field of view flag and its X and Y sizes are loaded even when the group
                // is disabled.
                chkShowCCDFOVinUCAC4.Checked = globalSettings.UCAC4showCCDFOV;

                nudCCDFOVUCAC4X.Value = (decimal)globalSettings.UCAC4showCCDFOVX;
                nudCCDFOVUCAC4Y.Value = (decimal)globalSettings.UCAC4showCCDFOVY;

                //Mounts
                chkEnableMountASCOM.Checked = globalSettings.ASCOMEnabled;
                // Every mount option is loaded whatever the enable flag holds, so turning mounts
                // on later shows the stored values.
                chkASCOMDisplayScopePosOnCharts.Checked = globalSettings.ASCOMShowMountPosition;
                chkASCOMSystemDtmComparisonWarning.Checked = globalSettings.ASCOMSystemDtmComparisonWarning;
                chkASCOMChartDtmComparisonWarning.Checked = globalSettings.ASCOMChartDtmComparisonWarning;
                chkASCOMAltWarning.Checked = globalSettings.ASCOMAltWarning;
                chkASCOMZeroAltStop.Checked = globalSettings.ASCOMZeroAltStop;

                nudMountPositionRefreshSecs.Value = (decimal)globalSettings.ASCOMDisplayMountRefreshSecs;
                nudMountSlewAltitudeWarning.Value = (decimal)globalSettings.ASCOMmountSlewAltitudeWarningDegrees;

                //Disable if not selected
                if (chkEnableMountASCOM.Checked)
                {
                    // The mount settings group follows the enable check box in the same way as the
                    // UCAC4 group.
                    gbMountSettings.Enabled = true;
                }
                else
                {
                    gbMountSettings.Enabled = false;
                }

                //Mount display settings
                switch (globalSettings.ASCOMmountDisplayType)
                {
                    // 1 selects the cross marker and 2 the first bullseye.
                    case 1:
                        rbScopeCross.Checked = true;
                        break;

                    case 2:
                        rbScopeBullsEye1.Checked = true;
                        break;

                    // Any other value, such as 0 or a negative number, falls through to the second
                    // bullseye.
                    default:
                        //Also 3 on default
                        rbScopeBullsEye2.Checked = true;
                        break;
                }

                nudScopePosSize.Value = (decimal)globalSettings.ASCOMmountDisplaySize;
                nudScopeLineThickness.Value = (decimal)globalSettings.ASCOMmountDisplayLineSize;
                btnScopePosColour.BackColor = globalSettings.ASCOMmountDisplayColour;

                // Drawn after the marker shape, size, line thickness and colour are all set.
                drawMountRecticle();

                //Hide the slew warning controls
                lblASCOMSlew1.Visible = false;
                lblASCOMSlew2.Visible = false;
                lblASCOMSlew3.Visible = false;
                lblASCOMSlew4.Visible = false;
                chkASCOMChartDtmComparisonWarning.Visible = false;
                chkASCOMSystemDtmComparisonWarning.Visible = false;
                chkASCOMAltWarning.Visible = false;
                chkASCOMZeroAltStop.Visible = false;
                nudMountSlewAltitudeWarning.Visible = false;
                nudStarChartSlewAlignMinAlt.Visible = false;
                nudStarChartSlewDSOMinAlt.Visible = false;
                nudStarChartSlewSolarSystemMinAlt.Visible = false;
                lblChartsSlew1.Visible = false;
                lblChartsSlew2.Visible = false;
                lblChartsSlew3.Visible = false;
                lblChartsSlew4.Visible = false;
                lblChartsSlew5.Visible = false;
                lblChartsSlew6.Visible = false;

                // Leaving here still runs the finally block, which clears gStartup.
                return;
            }
            catch (Exception ex)
            {
                // The message names this method through reflection, and the load stops at the step
                // that threw.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            finally
            {
                gStartup = false;
            }
        }

        private void label1_Click(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// On Yes the order matters: defaults are written first, then globalSettings is initialised
        /// from them, then startup copies them into the controls; on No nothing changes.
        /// </summary>
        private void btnResetAll_Click(object sender, EventArgs e)
        {
            try
            {
                // The empty second argument is passed as it stands.
                if (AwbMsg.MsgYesNo("This will reset all settings (including time zone and location) to their" +
                    " default values, do you wish to proceed?", "") == DialogResult.Yes)
                {
                    globalSettings.ResetAllToDefaultValues();
                    globalSettings.InitGlobals();
                    startup();
                }
            }
            catch (Exception ex)
            {
                // An exception in the reset or the reload is reported here; startup's own catch
                // reports errors raised inside it.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The dialog is not seeded from the button, so it opens on whatever ColorDialog1.Color
        /// last held; Cancel leaves the button's colour as it was.
        /// </summary>
        private void btnColourMDIGradientStart_Click(object sender, EventArgs e)
        {
            try
            {
                if (ColorDialog1.ShowDialog() == DialogResult.OK)
                {
                    btnColourMDIGradientStart.BackColor = ColorDialog1.Color;
                }
            }
            catch (Exception ex)
            {
                // Reports the failure with this handler's name as the place it came from.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Same pattern as the gradient start button; neither of these two handlers redraws a
        /// preview.
        /// </summary>
        private void btnColourMDIGradientEnd_Click(object sender, EventArgs e)
        {
            try
            {
                if (ColorDialog1.ShowDialog() == DialogResult.OK)
                {
                    btnColourMDIGradientEnd.BackColor = ColorDialog1.Color;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Each altitude-azimuth colour handler stores the pick in its button and then redraws the
        /// graph preview, so the change shows at once.
        /// </summary>
        private void btnAltAzColourBorderLine_Click(object sender, EventArgs e)
        {
            try
            {
                if (ColorDialog1.ShowDialog() == DialogResult.OK)
                {
                    btnAltAzColourBorderLine.BackColor = ColorDialog1.Color;
                    // The redraw runs only when OK was chosen, since nothing changed otherwise.
                    DrawAltAzGraphExample();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The background pick follows the same store-then-redraw steps.
        /// </summary>
        private void btnAltAzColourBackground_Click(object sender, EventArgs e)
        {
            try
            {
                if (ColorDialog1.ShowDialog() == DialogResult.OK)
                {
                    btnAltAzColourBackground.BackColor = ColorDialog1.Color;
                    DrawAltAzGraphExample();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Start and end of the container gradient are picked separately; each pick redraws the
        /// preview with the other end unchanged.
        /// </summary>
        private void btnAltAzColourGradientStart_Click(object sender, EventArgs e)
        {
            try
            {
                if (ColorDialog1.ShowDialog() == DialogResult.OK)
                {
                    btnAltAzColourGradientStart.BackColor = ColorDialog1.Color;
                    DrawAltAzGraphExample();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The end of the gradient is stored on its own button, leaving the start button untouched.
        /// </summary>
        private void btnAltAzColourGradientEnd_Click(object sender, EventArgs e)
        {
            try
            {
                if (ColorDialog1.ShowDialog() == DialogResult.OK)
                {
                    btnAltAzColourGradientEnd.BackColor = ColorDialog1.Color;
                    DrawAltAzGraphExample();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The data line colour follows the same store-then-redraw steps.
        /// </summary>
        private void btnAltAzColourDataLines_Click(object sender, EventArgs e)
        {
            try
            {
                if (ColorDialog1.ShowDialog() == DialogResult.OK)
                {
                    btnAltAzColourDataLines.BackColor = ColorDialog1.Color;
                    DrawAltAzGraphExample();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The three-dimensional border colour follows the same store-then-redraw steps.
        /// </summary>
        private void btnAltAzColour3DBorder_Click(object sender, EventArgs e)
        {
            try
            {
                if (ColorDialog1.ShowDialog() == DialogResult.OK)
                {
                    btnAltAzColour3DBorder.BackColor = ColorDialog1.Color;
                    DrawAltAzGraphExample();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The night shading colour follows the same store-then-redraw steps.
        /// </summary>
        private void btnAltAzColourNight_Click(object sender, EventArgs e)
        {
            try
            {
                if (ColorDialog1.ShowDialog() == DialogResult.OK)
                {
                    btnAltAzColourNight.BackColor = ColorDialog1.Color;
                    DrawAltAzGraphExample();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The label colour is the last of the graph colours and is stored and redrawn like the
        /// others.
        /// </summary>
        private void btnAltAzColourLabels_Click(object sender, EventArgs e)
        {
            try
            {
                if (ColorDialog1.ShowDialog() == DialogResult.OK)
                {
                    btnAltAzColourLabels.BackColor = ColorDialog1.Color;
                    DrawAltAzGraphExample();
                }
            }
            catch (Exception ex)
            {
                // As in every handler here, any exception is shown by AwbMsg.MsgFatal together
                // with the handler's name.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void textBox1_TextChanged(object sender, EventArgs e)
        {
        }
    }
}
