/*
 * Collects the preferences form's inputs, checks the observer's location, and writes every setting
 * back to the application settings file. ValidateAllfields turns the degree, minute and second
 * text boxes plus the hemisphere combo boxes into signed decimal latitude and longitude, then
 * stores them in globalSettings. SaveApplicationSettings loads the settings file, copies each
 * control's value into it (colours and fonts as converter strings), saves it, and calls
 * globalSettings.InitGlobals. Callers run validation before saving, because validation also fills
 * empty location boxes with "0", which the save then parses. The NGC estimate handler saves the
 * filters silently, reloads the NGC data and counts the objects that pass the filter. The
 * remaining handlers pick colours, screen keystrokes in numeric fields and restore the MDI logo
 * when the form closes.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using System.Globalization;
using astro.BAL;
using astro.My;
using RalroMex;
using astro;
using EvroRio;
using RenroNex;
using ValroMex;
using DalnoLor;


namespace astro
{
    public partial class frmPreferences : Form
    {
        /// <summary>
        /// Helper used only by ValidateAllfields to turn the degree, minute and second fields into
        /// one decimal value.
        /// </summary>
        Calculatiions calc = new Calculatiions();
        /// <summary>
        /// Returns true only when every location field parses and both coordinates are in range. On
        /// success it also updates globalSettings and the two read-only calculated boxes. An
        /// out-of-range value shows a message and returns false. A parse failure goes to the catch
        /// block and also returns false.
        /// </summary>
        bool ValidateAllfields()
        {
            // Stays false unless the whole try block completes.
            bool functionReturnValue = false;
            try
            {
                // Blank boxes are written back as "0" in the controls themselves, so the
                // Convert.ToInt32 calls below and in SaveApplicationSettings see a number rather
                // than an empty string.
                if (string.IsNullOrEmpty(txtLongitudeDegs.Text))
                {
                    txtLongitudeDegs.Text = "0";
                }

                if (string.IsNullOrEmpty(txtLongitudeMins.Text))
                {
                    txtLongitudeMins.Text = "0";
                }

                if (string.IsNullOrEmpty(txtLongitudeSecs.Text))
                {
                    txtLongitudeSecs.Text = "0";
                }

                if (string.IsNullOrEmpty(txtLatitudeDegs.Text))
                {
                    txtLatitudeDegs.Text = "0";
                }

                if (string.IsNullOrEmpty(txtLatitudeMins.Text))
                {
                    txtLatitudeMins.Text = "0";
                }

                if (string.IsNullOrEmpty(txtLatitudeSecs.Text))
                {
                    txtLatitudeSecs.Text = "0";
                }

                // Text that is not a whole number, such as "12.5" or "ab", throws a
                // FormatException here and is reported by the catch block, so no range message
                // appears for it.
                int iLongDegs = Convert.ToInt32(txtLongitudeDegs.Text);
                int iLongMins = Convert.ToInt32(txtLongitudeMins.Text);
                int iLongSecs = Convert.ToInt32(txtLongitudeSecs.Text);

                int iLatDegs = Convert.ToInt32(txtLatitudeDegs.Text);
                int iLatMins = Convert.ToInt32(txtLatitudeMins.Text);
                int iLatSecs = Convert.ToInt32(txtLatitudeSecs.Text);

                // Only magnitudes are converted here; the sign comes from the hemisphere combo
                // boxes below, not from the text.
                double dLatitude = calc.HmsToDecimal(iLatDegs, iLatMins, iLatSecs);
                double dLongitude = calc.HmsToDecimal(iLongDegs, iLongMins, iLongSecs);

                // The exact strings "West" and "South" are tested, so any other combo text,
                // including empty, leaves the value positive.
                if (cbLongEastWest.Text == "West")
                {
                    dLongitude = -dLongitude;
                }

                if (cbLatNorthSouth.Text == "South")
                {
                    dLatitude = -dLatitude;
                }

                // The bounds are strict, so exactly +180 or -180 is accepted and only values
                // beyond them are rejected.
                if (dLongitude > 180 | dLongitude < -180)
                {
                    AwbMsg.MsgOK("Invalid Longitude of " + dLongitude.ToString(CultureInfo.InvariantCulture) + " - must be between -180 to +180 - please reenter", "");
                    return false;
                }

                // Latitude is checked against ±90 in the same way, after longitude, so a form with
                // both values wrong reports only the longitude first.
                if (dLatitude < -90 | dLatitude > 90)
                {
                    AwbMsg.MsgOK("Invalid Latitude of " + dLatitude.ToString(CultureInfo.InvariantCulture) + " - must be betwen -90 and +90 - please reenter", "");
                    return false;
                }

                // The global location changes only after both range checks pass, so a rejected
                // entry leaves the previous coordinates in force.
                globalSettings.UserLatitude = dLatitude;
                globalSettings.UserLongitude = dLongitude;

                // The format has a positive section first and a negative section second. This
                // shows an explicit sign and pads the degrees, for example 51.5 becomes "+51.5"
                // and -0.1278 becomes "-000.1278".
                txtCalcLatitude.Text = globalSettings.UserLatitude.ToString("+00.0###;-00.0###", CultureInfo.InvariantCulture);
                // Uses the same sign-section format with three padded integer digits and at most
                // four decimals; for example 123.45678 shows as "+123.4568".
                txtCalcLongitude.Text = globalSettings.UserLongitude.ToString("+000.0###;-000.0###", CultureInfo.InvariantCulture);
              
                // Reached only when parsing, conversion and both range checks all succeed.
                functionReturnValue = true;
            }

            catch (Exception ex)
            {
                functionReturnValue = false;
                // The failing method's name is passed with the exception text so the message shows
                // where the error arose.
                AwbMsg.MsgFatal(ex.Message,MethodInfo.GetCurrentMethod().Name);
            }

            // False if an exception was caught, true if the try block completed.
            return functionReturnValue;
        }

        /// <summary>
        /// Saves every preference on the form. pSilent suppresses the confirmation message; the NGC
        /// estimate handler passes true. Any exception before the final Save call leaves the
        /// settings file unchanged, because no values are written until that call.
        /// </summary>
        void SaveApplicationSettings(bool pSilent)
        {
            try
            {
                // Starts from the current file contents, so any setting this method does not
                // assign keeps the value it was loaded with.
                astro.BAL.MyAppSettings appSettings = astro.BAL.MyAppSettings.Load(globalConsts.MySettingsFile);

                // One Color converter is reused for every colour; each button's BackColor holds
                // the colour chosen for that setting, and it is stored as a string.
                TypeConverter objColourConverter = TypeDescriptor.GetConverter(typeof(Color));


                // misc preferences
                appSettings.StarChartAutoIncreaseGridOnHighZoom = chkAutoIncreaseGridOnHighZoom.Checked;
                // Check box states are copied straight across as booleans.
                appSettings.StartupShowPlanisphereScreen = chkShowPlanisphereScreen.Checked;
                appSettings.StartupShowAltitudeAzimuthScreen = chkShowAzimuthAltitudeScreen.Checked;
                appSettings.StartupMDIMaximised = chkMDIMaximisedAtStartup.Checked;

                // The gradient radio button's state is stored; the solid colour and both gradient
                // end colours are saved either way, so switching the mode later keeps the other
                // colours.
                appSettings.StartupMDIGradient = rgGradiant.Checked;
                appSettings.StartupMDISolidColour = objColourConverter.ConvertToString(CmdMDIBackgroundColour.BackColor);
                appSettings.StartupColourMDIGradientStart = objColourConverter.ConvertToString(btnColourMDIGradientStart.BackColor);
                appSettings.StartupColourMDIGradientEnd = objColourConverter.ConvertToString(btnColourMDIGradientEnd.BackColor);
                appSettings.StartupPlanisphereMaximised = chkPlanisphereMaximisedAtStartup.Checked;
                appSettings.StartupAltAzMaximised = chkAltAzMaximisedAtStartup.Checked;
                appSettings.StartupConstViewMaximised = chkConstViewMaximisedAtStartup.Checked;

                appSettings.StarsDrawUsingSpectralTYpe = chkUseSpectralColour.Checked;
                appSettings.SolarSystemShowPlanetsandSunBelowHorizon = chkShowSunPlanetsBelowHorizon.Checked;

                // NumericUpDown values are decimals; Math.Round on a decimal rounds halves to the
                // nearest even number, so 2.5 is stored as 2 and 3.5 as 4.
                appSettings.StarChartAutoRefreshSecs = (int)Math.Round(nudStarChartsRefreshSecs.Value);
                appSettings.StarChartStarTimeButtonMinuteIncrement = (int)Math.Round(nudStarChartMinuteIncrement.Value);
                appSettings.StarChartShowClocks = chkShowClocksOnStarCharts.Checked;
                appSettings.SyncToSystemStarCharts = chkSyncToSystemStarCharts.Checked;
                appSettings.StarChartShowClocksRefreshSecs = (int)Math.Round(nudStarChartClockRefresh.Value);
                appSettings.StarChartsShowStarNamesAndBayer = chkShowStarNamesAndBayer.Checked;

                appSettings.StarChartSlewAlignMinAlt = (int)Math.Round(nudStarChartSlewAlignMinAlt.Value);
                appSettings.StarChartSlewDSOMinAlt = (int)Math.Round(nudStarChartSlewDSOMinAlt.Value);
                appSettings.StarChartSlewSolarSystemMinAlt = (int)Math.Round(nudStarChartSlewSolarSystemMinAlt.Value);

                // The track bar value is already an int, so no rounding is needed.
                appSettings.StarsZoomFactor = tbZoomStepSize.Value;

                //location

                appSettings.UserLongitudeDegs = Convert.ToInt32(txtLongitudeDegs.Text);
                // These parses rely on ValidateAllfields having run first; it is what replaces
                // blank boxes with "0".
                appSettings.UserLongitudeMins = Convert.ToInt32(txtLongitudeMins.Text);
                appSettings.UserLongitudeSecs = Convert.ToInt32(txtLongitudeSecs.Text);
                // The hemisphere text is stored as shown, such as "West", and ValidateAllfields
                // compares against that same text.
                appSettings.UserLongitudeEastWest = Convert.ToString(cbLongEastWest.Text);

                appSettings.UserLatitudeDegs = Convert.ToInt32(txtLatitudeDegs.Text);
                appSettings.UserLatitudeMins = Convert.ToInt32(txtLatitudeMins.Text);
                appSettings.UserLatitudeSecs = Convert.ToInt32(txtLatitudeSecs.Text);
                appSettings.UserLatitudeNorthSouth = Convert.ToString(cbLatNorthSouth.Text);

                // Convert.ToString returns an empty string when no time zone is selected and
                // SelectedValue is null.
                appSettings.UserTZID = Convert.ToString(cbTimeZones.SelectedValue);

                // colours
                appSettings.ColourChartConstShapesColour = objColourConverter.ConvertToString(CmdBackgroundColourConstShapes.BackColor);
                appSettings.ColourChartConstBorderColour = objColourConverter.ConvertToString(cmdColourConstBorder.BackColor);
                appSettings.ColourChartObjectTextColour = objColourConverter.ConvertToString(CmdBackgroundColourObjectNames.BackColor);
                appSettings.ColourChartConstNamesColour = objColourConverter.ConvertToString(CmdBackgroundColourConstNames.BackColor);
                appSettings.ColourChartEclipticLine = objColourConverter.ConvertToString(cmdEclipticLineColour.BackColor);
                appSettings.ColourChartCelestialEquator = objColourConverter.ConvertToString(cmdCelestialEquatorLineColour.BackColor);
                appSettings.ColourChartGridAxisLineColour = objColourConverter.ConvertToString(cmdGridLinesAxisColour.BackColor);
                appSettings.ColourChartGridRADecLineColour = objColourConverter.ConvertToString(cmdGridLinesRADecColour.BackColor);
                appSettings.ColourChartGridAltAzLineColour = objColourConverter.ConvertToString(cmdGridLinesAltAzColour.BackColor);
                // The chart background and below-horizon colours are always written as fixed Black
                // and Navy, whatever is shown on the form.
                appSettings.ColourChartBackgroundColour = objColourConverter.ConvertToString(Color.Black);
                appSettings.ColourChartBelowHorizon = objColourConverter.ConvertToString(Color.Navy);

                // altaz graph colours

                appSettings.ColourAltAzGph3DBorder = objColourConverter.ConvertToString(btnAltAzColour3DBorder.BackColor);
                appSettings.ColourAltAzGphBackground = objColourConverter.ConvertToString(btnAltAzColourBackground.BackColor);
                appSettings.ColourAltAzGraphBorderLine = objColourConverter.ConvertToString(btnAltAzColourBorderLine.BackColor);
                appSettings.ColourAltAzGraphDataLines = objColourConverter.ConvertToString(btnAltAzColourDataLines.BackColor);
                // The two gradient start and end buttons supply the alt-az graph container
                // background colours.
                appSettings.ColourAltAzGraphContainerBackgroundStart = objColourConverter.ConvertToString(btnAltAzColourGradientStart.BackColor);
                appSettings.ColourAltAzGraphContainerBackgroundEnd = objColourConverter.ConvertToString(btnAltAzColourGradientEnd.BackColor);
                appSettings.ColourAltAzAltGraphLabel = objColourConverter.ConvertToString(btnAltAzColourLabels.BackColor);
                appSettings.ColourAltAzGraphNight = objColourConverter.ConvertToString(btnAltAzColourNight.BackColor);


                // milky way

                appSettings.MilkyWayInnerRegionColour = 
                    objColourConverter.ConvertToString(cmdMilkyWayInnerColour.BackColor);
                // Inner and outer region colours are saved together with the show flags, so a
                // hidden region keeps its colour.
                appSettings.MilkyWayOuterRegionColour = 
                    objColourConverter.ConvertToString(cmdMilkyWayOuterColour.BackColor);
                // Only the line radio button is read; when it is unchecked, false is stored.
                appSettings.MilkyWayDrawAsLine = rbMilkyWayDrawAsLine.Checked;
                appSettings.MilkyWayShowInnerRegion = cbDrawMilkyWayInnerRegion.Checked;
                appSettings.MilkyWayShowOuterRegion = cbDrawMilkyWayOuterRegion.Checked;

                // NGC2000 filters
                ChartObjectsDataSets.NGC2021.NGC2021Loaded = false;

                // The filter switch is stored as the text flag "Y" or "N", not as a boolean.
                if (RgNGCFilterOn.Checked == true)
                {
                    appSettings.NGCFilterActive = "Y";
                }


                else
                {
                    appSettings.NGCFilterActive = "N";
                }

                // These three checks are independent; when none of the radio buttons is checked,
                // the value loaded from the file is kept.
                if (rgNGCFilterShownNGCOnly.Checked == true)
                {
                    appSettings.NGCShowNGCorICorBoth = "NGC";
                }

                if (rgNGCFilterShownICOnly.Checked == true)
                {
                    appSettings.NGCShowNGCorICorBoth = "IC";
                }

                if (rgNGCFilterShownNGCandIC.Checked == true)
                {
                    appSettings.NGCShowNGCorICorBoth = "BOTH";
                }

                // Slider values are ints and are stored unchanged as thresholds.
                appSettings.NGCBrightnessThreshold = sldNGCBrightness.Value;
                appSettings.NGCSizeThreshold = SldNGCSize.Value;




                // Each NGC object-type flag below maps one check box to one setting; the control
                // names use different short forms, for example the GC box sets NGCShowGlobs.
                appSettings.NGCBrightnessExclude = ChkNGCExcludeUnknownBrightness.Checked;
                appSettings.NGCSizeExclude = ChkNGCExcludeUnknownSize.Checked;
                appSettings.NGCShowIfDimmerThan = cbNGCExcludeIfDimmerThan.Checked;
                appSettings.NGCShowIfSmallerThan = cbNGCExcludeIfSmallerThan.Checked;

                appSettings.NGCShowGalaxies = chkNGCFilterShowGalaxies.Checked;
                appSettings.NGCShowGlobs = chkNGCFilterShowGC.Checked;
                appSettings.NGCShowOther = chkNGCFilterShowOther.Checked;
                appSettings.NGCShowOpen = chkNGCFilterShowOC.Checked;
                appSettings.NGCShowPnebs = chkNGCFilterShowPN.Checked;
                appSettings.NGCShowNebs = chkNGCFilterShowNeb.Checked;
                appSettings.NGCShowStars = chkNGCFilterShowStars.Checked;


                // The Messier and Caldwell display choices are kept with the NGC filter settings.
                appSettings.NGCBestDisplayMessier = chkNGCBestDisplayMessier.Checked;
                appSettings.NGCBestDisplayCaldwell = chkNGCBestDisplayCaldwell.Checked;

                // hyperLeda objects draw options on chart
                appSettings.HyperLedaShowGalaxies = chkHyperLedaShowGalaxies.Checked;
                // Each HyperLeda flag is taken directly from its check box.
                appSettings.HyperLedaShowGalaxyVariations = 
                    chkHyperLedaShowGalaxyVariations.Checked;
                appSettings.HyperLedaShowQuasars = chkHyperLedaShowQuasars.Checked;
                appSettings.HyperLedaShowStars = chkHyperLedaShowStars.Checked;
                appSettings.HyperLedaShowOtherDSO = chkHyperLedaShowOtherDSO.Checked;
                appSettings.HyperLedaExcludeOther =
                    chkHyperLedaExcludeOther.Checked;

                // font changes
                TypeConverter objFontConverter = TypeDescriptor.GetConverter(typeof(Font));

                appSettings.FontChartConstellationName = objFontConverter.ConvertToString(txtFontConstNames.Font);
                appSettings.FontChartConstellationObject = objFontConverter.ConvertToString(txtFontObjectNames.Font);
                appSettings.FontChartGridAxisLabels = objFontConverter.ConvertToString(txtFontGridLineAxisLabels.Font);
                appSettings.FontChartGridRADecLabels = objFontConverter.ConvertToString(txtFontGridLineRADecLabels.Font);
                appSettings.FontChartGridAltAzLabels = objFontConverter.ConvertToString(txtFontGridLineAltAzLabels.Font);

                // UCAC4
                appSettings.UCAC4DataPath = txtUCAC4DataPath.Text;
                // Both axes are taken from the same control, so the saved field of view always has
                // equal X and Y.
                appSettings.UCAC4FOVXdegrees = (float)nudUCAC4FOVDegrees.Value;
                appSettings.UCAC4FOVYdegrees = (float)nudUCAC4FOVDegrees.Value;
                appSettings.UCAC4Enabled = chkUseUCAC4Stars.Checked;
                appSettings.UCAC4ShowCCDFOV = chkShowCCDFOVinUCAC4.Checked;
                // The CCD field size values are rounded the same way as the other numeric boxes.
                appSettings.UCAC4CCDFOVX = (int)Math.Round(nudCCDFOVUCAC4X.Value);
                appSettings.UCAC4CCDFOVY = (int)Math.Round(nudCCDFOVUCAC4Y.Value);
 
                // ascom
                appSettings.ASCOMEnabled = chkEnableMountASCOM.Checked;
                appSettings.ASCOMShowMountPosition = chkASCOMDisplayScopePosOnCharts.Checked;
                appSettings.ASCOMChartDtmComparisonWarning = chkASCOMChartDtmComparisonWarning.Checked;
                appSettings.ASCOMAltWarning = chkASCOMAltWarning.Checked;
                appSettings.ASCOMZeroAltStop = chkASCOMZeroAltStop.Checked;
                appSettings.ASCOMmountSlewAltitudeWarningDegrees = (int)Math.Round(nudMountSlewAltitudeWarning.Value);
                appSettings.ASCOMDisplayMountRefreshSecs = (int)Math.Round(nudMountPositionRefreshSecs.Value);

                // Cross takes precedence, then the first bullseye; if neither is checked, the
                // filled bullseye is stored, so that is the default for any other selection.
                if (rbScopeCross.Checked == true)
                    appSettings.ASCOMmountDisplayType = (int)frmMDI.ScopeTypes.mountTypeScope;


                else if (rbScopeBullsEye1.Checked == true)
                    appSettings.ASCOMmountDisplayType = (int)frmMDI.ScopeTypes.mountTypeScopeBullseye;

                else
                    appSettings.ASCOMmountDisplayType = (int)frmMDI.ScopeTypes.mountTypeScopefilledBullseye;

                // Size, line thickness and colour complete the mount marker appearance.
                appSettings.ASCOMmountDisplaySize = (int)Math.Round(nudScopePosSize.Value) ;
                appSettings.ASCOMmountDisplayLineSize = (int)Math.Round(nudScopeLineThickness.Value);
                appSettings.ASCOMmountDisplayColour = 
                    objColourConverter.ConvertToString(btnScopePosColour.BackColor);


                // Sizes
                appSettings.DSOQuasarsToMag = (int)Math.Round(nudShowQuasarToMag.Value);
                appSettings.DSOGalaxySize = (int)Math.Round(nudGalaxySize.Value);
                appSettings.DSOGlobClusterSize = (int)Math.Round(nudGlobClusterSize.Value);
                appSettings.DSOOpenClutsreSize = (int)Math.Round(nudOpenClusterSize.Value);
                appSettings.DSOPlanetaryNebSize = (int)Math.Round(nudPlanetaryNebSize.Value);
                appSettings.DSONebulaeSize = (int)Math.Round(nudNebulaeSize.Value);
                appSettings.DSOQuasarSize = (int)Math.Round(NudQuasarSize.Value);
                appSettings.SolarSystemPlanetSize = (int)Math.Round(NudPlanetSize.Value);
                appSettings.DSOCometSize = (int)Math.Round(nudCometSize.Value);
                appSettings.DSONGCSize = (int)Math.Round(nudNGCSize.Value);
                appSettings.DSOMeteorRadiantSize = (int)Math.Round(nudMeteorRadiantSize.Value);

                appSettings.StarsVarStarBrighterMag5Size = (int)Math.Round(nudSizeVarStarBrighterMag5.Value);
                appSettings.StarsVarStarDimmerMag5Size = (int)Math.Round(nudSizeVarStarDimmerMag5.Value);
                appSettings.StarsVarStarDimmerMag8Size = (int)Math.Round(nudSizeVarStarDimmerMag8.Value);
                
                // This one uses a plain cast, which drops the fraction instead of rounding, so 9.7
                // is stored as 9.
                appSettings.StarsVarDisplayLimit = (int)nudGCVSmaglimit.Value;
               appSettings.StarsDelayGCVSloading = cbDelayGCVSloading.Checked;
                appSettings.StarsDblStarDimmerMag3Size = (int)Math.Round(nudSizeDblStarDimmerMag3.Value);
                appSettings.StarsDblStarBrighterMag3Size = (int)Math.Round(nudSizeDblStarBrighterMag3.Value);
                // The two delayed-loading flags are stored alongside the star size settings.
                appSettings.StarsDelayWDSloading = cbDelayWDSloading.Checked;


                appSettings.StarsG2StarSize = (int)Math.Round(nudG2StarSize.Value);
                // A non-numeric value in this text box throws here, before Save, so nothing is
                // written to the file.
                appSettings.StarsG2StarMagLimit = Convert.ToInt32(txtChartG2StarMagLimit.Text);


                // All assignments above change only the in-memory object; this call writes them to
                // the settings file.
                appSettings.Save(globalConsts.MySettingsFile);

                // refresh setttings fields
                globalSettings.InitGlobals();

                // refresh demo
                drawColourFontDemo();

                // Only the silent flag decides whether the confirmation appears; errors are still
                // reported by the catch block.
                if (!pSilent)
                {
                    AwbMsg.MsgOK("All preferences have been saved","");
                }
            }
            catch (Exception ex)
            {
                // An exception from loading, parsing or saving ends up here, and the confirmation
                // message is not shown.
                AwbMsg.MsgFatal(ex.Message,MethodInfo.GetCurrentMethod().Name);
            }
        }


        /// <summary>
        /// Updates the constellation-names colour button only when the dialog returns OK, then
        /// redraws the demo even on cancel. All the colour handlers share ColorDialog1.
        /// </summary>
        void CmdBackgroundColour_4_Click(System.Object sender, EventArgs e)
        {
            try
            {
                if (ColorDialog1.ShowDialog() == DialogResult.OK)
                {
                    CmdBackgroundColourConstNames.BackColor = ColorDialog1.Color;
                }
                drawColourFontDemo();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message,MethodInfo.GetCurrentMethod().Name);
            }

        }

        /// <summary>
        /// Sets the constellation-shapes colour from the shared dialog; cancelling keeps the old
        /// colour but the demo is still redrawn.
        /// </summary>
        void CmdBackgroundColour_3_Click(System.Object sender, EventArgs e)
        {

            try
            {
                if (ColorDialog1.ShowDialog() == DialogResult.OK)
                {

                    CmdBackgroundColourConstShapes.BackColor = ColorDialog1.Color;

                }
                drawColourFontDemo();

            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message,MethodInfo.GetCurrentMethod().Name);
            }

        }

        /// <summary>
        /// Sets the MDI solid background colour; unlike the other colour handlers it does not
        /// redraw the colour and font demo.
        /// </summary>
        void CmdBackgroundColour_6_Click(System.Object sender, EventArgs e)
        {


            try
            {
                if (ColorDialog1.ShowDialog() == DialogResult.OK)
                {

                    CmdMDIBackgroundColour.BackColor = ColorDialog1.Color;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message,MethodInfo.GetCurrentMethod().Name);
            }
        }


        /// <summary>
        /// Sets the object-names colour, read later by SaveApplicationSettings from this button's
        /// BackColor, and refreshes the demo.
        /// </summary>
        void CmdBackgroundColour_7_Click(System.Object sender, EventArgs e)
        {
            try
            {
                if (ColorDialog1.ShowDialog() == DialogResult.OK)
                {

                    CmdBackgroundColourObjectNames.BackColor = ColorDialog1.Color;

                }
                drawColourFontDemo();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message,MethodInfo.GetCurrentMethod().Name);
            }

        }



        void CmdChangeFont_3_Click(System.Object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Counts how many NGC and IC objects pass the current filter and shows the totals and
        /// percentages. The form is saved first, so the count uses the filters just entered.
        /// </summary>
        void CmdEstimateNGCTotal_Click(System.Object sender, EventArgs e)
        {
            int iNGCCount = 0;
            int iICCount = 0;

            EvroRio.NGC2021 ngc = new EvroRio.NGC2021();

            try
            {
                // save filters and refresh dat
                if (ValidateAllfields())
                {
                    // Silent save: the settings and globalSettings are updated without the
                    // confirmation message.
                    SaveApplicationSettings(true);
                }


                EvroRio.FieldValidation.UtlChangeCursor((short)0);
                // Cleared before the reload, in the same way SaveApplicationSettings clears it.
                ChartObjectsDataSets.NGC2021.NGC2021Loaded = false;

                // Refills ChartObjectsDataSets.NGC2021 with pos and the totals that the loop and
                // percentage sums below read.
                dal.getAllNGC2021AsChartData();
                // Entries are read from index 1 up to and including Total, so pos is used
                // one-based here.
                for (int iCount = 1, loopTo = ChartObjectsDataSets.NGC2021.Total; iCount <= loopTo; iCount++)
                {
                    // Each object's magnitude, size, status and type are tested against the filter
                    // values held in globalSettings, not against the controls on the form.
                    if (ngc.ChkNGC2021Filter(ChartObjectsDataSets.NGC2021.pos[iCount].VMAG, 
                        ChartObjectsDataSets.NGC2021.pos[iCount].Xsize, 
                        ChartObjectsDataSets.NGC2021.pos[iCount].Ysize, ChartObjectsDataSets.NGC2021.pos[iCount].Status, 
                        ChartObjectsDataSets.NGC2021.pos[iCount].chartObjectType, 
                        globalSettings.NGCFilterActive,
                        globalSettings.NGCShowIfSmallerThan,
                        globalSettings.NGCShowIfDimmerThan,
                        globalSettings.NGCExcludeUnknownBrightness,
                        globalSettings.NGCBrightThreshold,
                         globalSettings.NGCExcludeUnknownSize, 
                        globalSettings.NGCSizeThreshold, 
                        globalSettings.NGCShowStars, 
                        globalSettings.NGCShowGC, 
                        globalSettings.NGCShowGAL, 
                        globalSettings.NGCShowNEB, 
                        globalSettings.NGCShowOC, 
                        globalSettings.NGCShowPN, 
                        globalSettings.NGCShowOther))
                    {


                        // Only the exact code "N" counts as NGC; any other value is counted as IC.
                        if (ChartObjectsDataSets.NGC2021.pos[iCount].NGCorIC == "N")
                        {
                            iNGCCount += 1;
                        }
                        else
                        {
                            iICCount += 1;
                        }
                    }
                 }

                txtEstimateNGCTotal.Text = iNGCCount.ToString(CultureInfo.InvariantCulture);
                txtEstimateICTotal.Text = iICCount.ToString(CultureInfo.InvariantCulture);
                txtEstimateTotal.Text = (iNGCCount + iICCount).ToString(CultureInfo.InvariantCulture);
                // Percentages are rounded up; for example 151 passing out of 1000 gives 15.1,
                // shown as 16.
                txtEstimateTotalPcnt.Text = Convert.ToString(Math.Ceiling((double)(iNGCCount + iICCount) / (double)ChartObjectsDataSets.NGC2021.Total * 100), CultureInfo.InvariantCulture);
                // The NGC and IC percentages are computed only when that catalogue total is
                // positive; otherwise "0" is shown.
                if (ChartObjectsDataSets.NGC2021.totalNGC2021NGC > 0)
                {
                    txtEstimateNGCPcnt.Text = Convert.ToString(Math.Ceiling((double)iNGCCount / (double)ChartObjectsDataSets.NGC2021.totalNGC2021NGC * 100), CultureInfo.InvariantCulture);
                }
                else
                {
                    txtEstimateNGCPcnt.Text = "0";
                }

                if (ChartObjectsDataSets.NGC2021.totalNGC2021IC > 0)
                {
                    txtEstimateICPcnt.Text = Convert.ToString(Math.Ceiling((double)iICCount / (double)ChartObjectsDataSets.NGC2021.totalNGC2021IC * 100), CultureInfo.InvariantCulture);
                }
                else
                {
                    txtEstimateICPcnt.Text = "0";
                }

                EvroRio.FieldValidation.UtlChangeCursor((short)1);


            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message,MethodInfo.GetCurrentMethod().Name);

            }
        }

        /// <summary>
        /// Passes each key to UtlNumericOnly; a result of 0 marks the key as handled, so it does
        /// not reach the text box. The false argument is the one used for fields whose comments do
        /// not allow a sign.
        /// </summary>
        void f_ds_ini_KeyPress(System.Object sender, KeyPressEventArgs e)
        {
            int keyascii = e.KeyChar;
            try
            {
                if (EvroRio.FieldValidation.UtlNumericOnly((short)keyascii, false) == 0)
                {
                    e.Handled = true;
                }
                else
                {
                    e.Handled = false;
                }


            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message,MethodInfo.GetCurrentMethod().Name);

            }
        }

        void f_ds_ini_Enter(System.Object sender, EventArgs e)
        {
        }

        void f_latitude_degs_ini_Enter(System.Object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Same screening as the other numeric handlers, but passes true as the second argument,
        /// matching the comment above about a minus sign.
        /// </summary>
        void f_latitude_degs_ini_KeyPress(System.Object sender, KeyPressEventArgs e)
        {
            // must allow minus sign for southern hemisphere

            int keyascii = e.KeyChar;
            try
            {
                if (EvroRio.FieldValidation.UtlNumericOnly((short)keyascii, true) == 0)
                {
                    e.Handled = true;
                }
                else
                {
                    e.Handled = false;
                }


            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message,MethodInfo.GetCurrentMethod().Name);

            }
        }
        void f_latitude_mins_ini_Enter(System.Object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Minutes field handler: same pattern, with false as the second argument.
        /// </summary>
        void f_latitude_mins_ini_KeyPress(System.Object sender, KeyPressEventArgs e)
        {
            int keyascii = e.KeyChar;
            try
            {
                if (EvroRio.FieldValidation.UtlNumericOnly((short)keyascii, false) == 0)
                {
                    e.Handled = true;
                }
                else
                {
                    e.Handled = false;
                }


            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message,MethodInfo.GetCurrentMethod().Name);

            }
        }


        void f_longitude_degs_ini_Enter(System.Object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Longitude degrees handler: passes true, like the latitude degrees handler.
        /// </summary>
        void f_longitude_degs_ini_KeyPress(System.Object sender, KeyPressEventArgs e)
        {
            // must allow negative sign for West
            int keyascii = e.KeyChar;
            try
            {
                if (EvroRio.FieldValidation.UtlNumericOnly((short)keyascii, true) == 0)
                {
                    e.Handled = true;
                }
                else
                {
                    e.Handled = false;
                }


            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message,MethodInfo.GetCurrentMethod().Name);

            }
        }
        void f_longitude_mins_ini_Enter(System.Object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Longitude minutes handler: passes false, like the latitude minutes handler.
        /// </summary>
        void f_longitude_mins_ini_KeyPress(System.Object sender, KeyPressEventArgs e)
        {
            int keyascii = e.KeyChar;
            try
            {
                if (EvroRio.FieldValidation.UtlNumericOnly((short)keyascii, false) == 0)
                {
                    e.Handled = true;
                }
                else
                {
                    e.Handled = false;
                }


            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message,MethodInfo.GetCurrentMethod().Name);

            }
        }

        void f_tz_ini_Enter(System.Object sender, EventArgs e)
        {
        }
        /// <summary>
        /// Time zone field handler: passes true, as the comment below about a negative sign
        /// indicates.
        /// </summary>
        void f_tz_ini_KeyPress(System.Object sender, KeyPressEventArgs e)
        {
            // allow negative sign if reqd
            int keyascii = e.KeyChar;
            try
            {
                if (EvroRio.FieldValidation.UtlNumericOnly((short)keyascii, true) == 0)
                {
                    e.Handled = true;
                }
                else
                {
                    e.Handled = false;
                }


            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message,MethodInfo.GetCurrentMethod().Name);

            }
        }

        /// <summary>
        /// Runs after the form has closed and asks the MDI form to re-establish its logo; errors
        /// are reported through the same fatal-message helper.
        /// </summary>
        private void frmPreferences_FormClosed(object sender, FormClosedEventArgs e)
        {
            // reflash existing logo if solid colour used
            try
            {
                MyProject.Forms.frmMDI.RestablishMDILogo();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }

        }
    }


}
