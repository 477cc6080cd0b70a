/*
 * Lets the user download the IAU MPC comet elements file, search and browse it in a read-only
 * grid, and work out where a chosen comet is on a chosen date. A download goes to a temp file,
 * gets display and record-ID columns added, and replaces the stored file only if the result
 * validates. After a file change or a search, a validation check comes first, and then
 * DisplayCometDataInGrid rebuilds the grid from the data layer. Entering a row reads that comet's
 * orbital elements and runs the comet calculation for the picker's date, then shows RA, Dec,
 * distance and elongation and redraws the altitude/azimuth chart with sunrise and sunset. The date
 * picker and day buttons re-run that row calculation. Display-on-charts ticks are toggled in the
 * grid and written back to the file by record ID only when saved.
 */
using System;
using ObneFen;
using RenroNex;
using EvroRio;
using Microsoft.VisualBasic;
using astro.My;

namespace astro
{
    public partial class frmComets
    {
        /// <summary>
        /// Orbit calculator; CometCalc returns heliocentric, geocentric and equatorial results
        /// through its ref arguments.
        /// </summary>
        private readonly RenroNex.Comet comets = new RenroNex.Comet();
        /// <summary>
        /// Reads, validates and rewrites the comet data file: adds columns after a download and
        /// updates the display flags.
        /// </summary>
        private readonly cometFileOperations cometFileOps = new cometFileOperations();
        private readonly EvroRio.Calculatiions calc = new EvroRio.Calculatiions();
        private readonly EvroRio.Sun sun = new EvroRio.Sun();
        /// <summary>
        /// Turns one RA/Dec into the hourly altitude/azimuth points plotted on the chart.
        /// </summary>
        readonly AltAzData altAzData = new AltAzData();
        /// <summary>
        /// Chart bound to pbMoonAltAz; it is created in frmComets_Load, so it is null until the
        /// form has loaded.
        /// </summary>
        AltAzGraph gCometAltAzGraph;
        /// <summary>
        /// Starts as an empty 24 by 3 float array and is replaced by each GetRADec12to12AltAz
        /// result before it is plotted.
        /// </summary>
        System.Array _altAzarray = System.Array.CreateInstance(typeof(float), 24, 3);
        private readonly BasDataGridUtils dataGrid = new BasDataGridUtils();
        /// <summary>
        /// Supplies cometFilename, the path every validate, display and save step in this form
        /// works on.
        /// </summary>
        private readonly DataAccessLayer dal = new DataAccessLayer();
        private readonly XMLHelper xmlh = new XMLHelper();

        public frmComets() : base()
        {
            InitializeComponent();
        }


        private void frmComets_Load(object sender, EventArgs e)
        {
            try
            {
                // Centers this form through the MDI parent form.
                astro.My.MyProject.Forms.frmMDI.utlCenterForm(this, true);
                // The picture box is passed by ref so the graph draws into the designer's control;
                // the colour arguments set the chart's palette.
                gCometAltAzGraph = new AltAzGraph(ref pbMoonAltAz, "", System.Drawing.Color.Black, System.Drawing.Color.Blue, System.Drawing.Color.Cyan, System.Drawing.Color.Red, System.Drawing.Color.White, System.Drawing.Color.DeepSkyBlue, System.Drawing.Color.Gray, System.Drawing.Color.White);
                txtCometDataURL.Text = globalSettings.CometDataURL;
                var d = globalSettings.CometLastDataLoadDate;
                // DateTime.MinValue stands for "never downloaded", so it is shown as text instead
                // of as the year 1 date.
                if (globalSettings.CometLastDataLoadDate == System.DateTime.MinValue)
                {
                    txtCometDataLastDownload.Text = "Never";
                }
                else
                {
                    txtCometDataLastDownload.Text = d.ToLongDateString() + " " + d.ToLongTimeString();
                }

                // The grid is filled only when the stored file passes validation; otherwise the
                // user gets a message and the grid stays empty. The search box is still empty at
                // load, so this passes an empty search.
                if (cometFileOps.validateCometFile(dal.cometFilename))
                {
                    DisplayCometDataInGrid(dal.cometFilename, txtCometSearch.Text);
                }
                else
                {
                    EvroRio.AwbMsg.MsgOK("The comet data file at location " + dal.cometFilename + " does not match expected IAU MPC format.","");
                }

            }

            catch (Exception ex)
            {
                // Any failure during load is reported with the method name and does not close the
                // form.
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }

        }

        private void frmComets_FormClosed(object sender, System.Windows.Forms.FormClosedEventArgs e)
    {
        try
        {
            // Asks the MDI parent to restore its logo now that this child form is closed.
            astro.My.MyProject.Forms.frmMDI.RestablishMDILogo();

            }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
        }
    }


    /// <summary>
    /// Rebuilds the grid from scratch: clears the binding, fetches the filtered list, defines every
    /// column, then rebinds. Each column's DataPropertyName must match an MPCcometList property, or
    /// that column stays blank.
    /// </summary>
    private void DisplayCometDataInGrid(string pFilename, string pSearchCriteria)
        {
            System.Collections.Generic.List<MPCcometList> cometCollection;


            try
            {
                // Both counts are filled through ref by getAllCometsAsList.
                int TotalUnSelected  = 0;
                int TotalSelected  = 0;
                var DataLayer = new DataAccessLayer();

                txtCometTotal.Clear();
                // The old binding is dropped before new columns are added to the grid.
                dgvCometData.DataSource = null;
                cometCollection = DataLayer.getAllCometsAsList(ref TotalUnSelected, ref TotalSelected, pSearchCriteria);
                // TotalSelected is printed first and TotalUnSelected second, so 12 matches out of
                // 950 records reads "12 found out of 950".
                txtCometTotal.Text = TotalSelected.ToString(System.Globalization.CultureInfo.InvariantCulture) + " found out of " + TotalUnSelected.ToString(System.Globalization.CultureInfo.InvariantCulture);

                // Resets the grid as a read-only view; the true argument is passed through to the
                // helper.
                dataGrid.initReadOnlyDataViewGrid(dgvCometData, true);
                dgvCometData.ScrollBars = System.Windows.Forms.ScrollBars.Both;

                int i0;

                // Add normal columns from database
                i0 = dgvCometData.Columns.Add("DesignationAndName", "Designation And Name");
                dgvCometData.Columns[i0].DataPropertyName = "DesignationAndName";

                i0 = dgvCometData.Columns.Add("PeriodicCometNumber", "Periodic No.");
                dgvCometData.Columns[i0].DataPropertyName = "PeriodicCometNumber";

                i0 = dgvCometData.Columns.Add("OrbitType", "Orbit Type");
                dgvCometData.Columns[i0].DataPropertyName = "OrbitType";

                i0 = dgvCometData.Columns.Add("ProvisionalDesignation", "Designation");
                dgvCometData.Columns[i0].DataPropertyName = "ProvisionalDesignation";

                i0 = dgvCometData.Columns.Add("AbsoluteMagnitude", "Absolute Mag");
                dgvCometData.Columns[i0].DataPropertyName = "AbsoluteMagnitude";

                i0 = dgvCometData.Columns.Add("YearOfPerihelionPassage", "Perihelion Passage Year");
                dgvCometData.Columns[i0].DataPropertyName = "YearOfPerihelionPassage";

                i0 = dgvCometData.Columns.Add("MonthOfPerihelionPassage", "Month");
                dgvCometData.Columns[i0].DataPropertyName = "MonthOfPerihelionPassage";

                i0 = dgvCometData.Columns.Add("DayOfPerihelionPassage", "Day");
                dgvCometData.Columns[i0].DataPropertyName = "DayOfPerihelionPassage";

                i0 = dgvCometData.Columns.Add("PerihelionDistanceAU", "Perihelion Distance");
                dgvCometData.Columns[i0].DataPropertyName = "PerihelionDistanceAU";

                i0 = dgvCometData.Columns.Add("OrbitalEccentricity", "Eccentricity");
                dgvCometData.Columns[i0].DataPropertyName = "OrbitalEccentricity";

                i0 = dgvCometData.Columns.Add("ArgumentOfPerihelionJ2000Degrees", "Arg Of Perihelion");
                dgvCometData.Columns[i0].DataPropertyName = "ArgumentOfPerihelionJ2000Degrees";

                i0 = dgvCometData.Columns.Add("LongitudeOfAscendingNodeJ2000Degrees", "Longitude Of Asc Node");
                dgvCometData.Columns[i0].DataPropertyName = "LongitudeOfAscendingNodeJ2000Degrees";

                i0 = dgvCometData.Columns.Add("InclinationJ2000Degrees", "Inclination");
                dgvCometData.Columns[i0].DataPropertyName = "InclinationJ2000Degrees";

                i0 = dgvCometData.Columns.Add("YearOfEpochForPerturbedSolutions", "Year Of Epoch For Perturbed Solutions");
                dgvCometData.Columns[i0].DataPropertyName = "YearOfEpochForPerturbedSolutions";

                i0 = dgvCometData.Columns.Add("MonthOfEpochForPerturbedSolutions", "Month");
                dgvCometData.Columns[i0].DataPropertyName = "MonthOfEpochForPerturbedSolutions";

                i0 = dgvCometData.Columns.Add("DayOfEpochForPerturbedSolutions", "Day");
                dgvCometData.Columns[i0].DataPropertyName = "DayOfEpochForPerturbedSolutions";

                i0 = dgvCometData.Columns.Add("SlopeParameter", "Slope");
                dgvCometData.Columns[i0].DataPropertyName = "SlopeParameter";

                i0 = dgvCometData.Columns.Add("Reference", "Reference");
                dgvCometData.Columns[i0].DataPropertyName = "Reference";

                // Add checkbox column then add data from database
                using (var TheColumn = new System.Windows.Forms.DataGridViewCheckBoxColumn())
                {
                    TheColumn.HeaderText = "Display on charts?";
                    TheColumn.Name = "DisplayOnCharts";
                    // Inserting at index 1 puts the tick box just after DesignationAndName. The
                    // later columns shift right, but they are all looked up by name.
                    dgvCometData.Columns.Insert(1, TheColumn);

                    dgvCometData.Columns[1].Name = "DisplayOnCharts";
                    dgvCometData.Columns[1].HeaderText = "Display on charts?";
                    // 20 pixels is only a starting width; the AutoResizeColumns call at the end of
                    // this method can change it.
                    dgvCometData.Columns[1].Width = 20;
                    TheColumn.DataPropertyName = "DisplayOnCharts";
                }


                // Hidden record number that btnSaveChanges_Click uses to match each grid row to
                // its line in the file.
                i0 = dgvCometData.Columns.Add("RecID", "RecID");
                dgvCometData.Columns[i0].DataPropertyName = "RecID";
                dgvCometData.Columns[i0].Visible = false;

                // Binding comes last, so the rows fill the columns defined above.
                dgvCometData.DataSource = cometCollection;
                dgvCometData.AutoResizeColumns(System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells);
                dgvCometData.Focus();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Asks for confirmation and downloads the file to a temp path. The added columns are
        /// validated before the stored file is replaced, and the grid is reloaded. Search text and
        /// pending tick edits are discarded first, because the grid is rebuilt afterwards.
        /// </summary>
        private void btnDownloadCometData_Click(object sender, EventArgs e)
        {
            String FilenameTemp;
            String FilenameTemp2;
            try
            {
                txtCometTotal.Clear();
                txtCometSearch.Clear();
                btnSaveChanges.Enabled = false;
                // Anything other than Yes cancels before any network or file work starts.
                if (AwbMsg.MsgYesNo("This will attempt to download the text file " + txtCometDataURL.Text + "\r\n\r\n" +
                    "Ensure you have an internet connection and your firewall allows such a download.\r\n\r\n" +
                    "The IAU MPC servers may block this request if you perform it too frequently (see IAU MPC T&C's).\r\n\r\n" +
                    "Do you wish to proceed?","") != System.Windows.Forms.DialogResult.Yes)
                {
                     AwbMsg.MsgOK("Download cancelled","");
                    return;
                }

                // Network or file errors inside this block are shown as a "Download failed"
                // message instead of going to the fatal handler.
                var wc = new System.Net.WebClient();
                try
                {
                    if (true)
                    {
                        // get new tempfile name
                        FilenameTemp = System.IO.Path.GetTempFileName();
                        // download comet file to a temp file
                        wc.DownloadFile(txtCometDataURL.Text, FilenameTemp);
                        // add Display and ID to file
                        FilenameTemp2 = cometFileOps.addDisplayAndIDColumnsToCometFile(FilenameTemp);
                        // An empty name from addDisplayAndIDColumnsToCometFile is taken as
                        // failure. The single & evaluates both sides, so validateCometFile runs
                        // even then.
                        if ( (FilenameTemp2.Length > 0) & cometFileOps.validateCometFile(FilenameTemp2)) 
                        {
                            // The old file is deleted first because File.Copy without overwrite
                            // throws if the destination already exists.
                            System.IO.File.Delete(dal.cometFilename); // replace our file with the new one
                            System.IO.File.Copy(FilenameTemp2, dal.cometFilename);
                            System.IO.File.Delete(FilenameTemp);  // clean up temp files
                            System.IO.File.Delete(FilenameTemp2); // clean up temp files
                            // The new time is saved to settings and then read back for display, so
                            // the text box shows the stored value.
                            globalSettings.SetLastCometDataLoadDate(System.DateTime.Now);
                            txtCometDataLastDownload.Text = globalSettings.CometLastDataLoadDate.ToLongDateString() + " " + globalSettings.CometLastDataLoadDate.ToLongTimeString();
                        }
                        else
                        {
                            EvroRio.AwbMsg.MsgOK("The new downloaded comet data file does not match expected IAU MPC format. Any previous file will be retained.","");
                        }
                    }

                    // redisplay in grid
                    if (cometFileOps.validateCometFile(dal.cometFilename))
                    {
                        DisplayCometDataInGrid(dal.cometFilename, txtCometSearch.Text);
                    }
                    else
                    {
                        EvroRio.AwbMsg.MsgOK("The comet data file at location " + dal.cometFilename + " does not match expected IAU MPC format.","");
                    }
                    EvroRio.AwbMsg.MsgOK("Download complete","");
                }
                catch (Exception err)
                {
                    EvroRio.AwbMsg.MsgOK("Download failed with error: " + err.Message,"");
                    btnSaveChanges.Enabled = false;
                }

            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
                btnSaveChanges.Enabled = false;
            }
        }


        /// <summary>
        /// Clears the last computed position, then reloads the grid filtered by the search box
        /// text.
        /// </summary>
        private void btnCometSearch_Click(object sender, EventArgs e)
        {
            try
            {
                txtCometCalc.Clear();
                txtRA.Clear();
                txtDec.Clear();
                txtDistance.Clear();
                txtSolarElongation.Clear();
                if (cometFileOps.validateCometFile(dal.cometFilename))
                {
                    DisplayCometDataInGrid(dal.cometFilename, txtCometSearch.Text);
                }
                else
                {
                    EvroRio.AwbMsg.MsgOK("The comet data file at location " + dal.cometFilename + " does not match expected IAU MPC format.","");
                }
                // The reload rebuilds the grid from the data layer, which throws away any unsaved
                // tick changes, so there is nothing left to save.
                btnSaveChanges.Enabled = false;

            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }

        }

        /// <summary>
        /// Setting Value raises dtpDateLocal_ValueChanged, which recomputes the selected comet for
        /// the new date.
        /// </summary>
        private void btnDayMinusOne_Click(object sender, EventArgs e)
        {
            try
            {

                // A date outside the picker's allowed range throws, and the catch below reports
                // it.
                dtpDateLocal.Value = dtpDateLocal.Value.AddDays (-1);

            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }


        }
        private void btnDayPlusOne_Click(object sender, EventArgs e)
        {
            try
            {

                // The step forward also goes through ValueChanged; for example, 31 Dec becomes 1
                // Jan of the next year.
                dtpDateLocal.Value = dtpDateLocal.Value.AddDays (+1);

            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }


        private void dgvCometData_CellContentClick(object sender, System.Windows.Forms.DataGridViewCellEventArgs e)
        {

        }


        /// <summary>
        /// Computes the entered row's position at 0h on the picker's date and fills the position
        /// boxes, the sun times and the chart. Only e.RowIndex is read, so callers can pass any
        /// column index.
        /// </summary>
        private void dgvCometData_RowEnter(object sender, System.Windows.Forms.DataGridViewCellEventArgs e)
        {

            try
            {
                double peri_q, om, w, i;
                int tP_M, tP_Y;
                double tP_D;
                double equinoxDay;


                double helioEclipticLong = 0;
                double helioEclipticLat = 0;
                string radiusVector = "";

                double RAFORUTC = 0, DecFORUTC = 0;
                string earthDistanceAU = "";
                double geoEclipticLong = 0;
                double geoEclipticLat = 0;
                string solarAngle = "";


                txtCometCalc.Clear();
                txtRA.Clear();
                txtDec.Clear();
                txtDistance.Clear();
                txtSolarElongation.Clear();
                txtSunRise.Clear();
                txtSunSet.Clear();

                // A row with an empty designation leaves every output box cleared and the chart
                // unchanged.
                if (!String.IsNullOrEmpty(dgvCometData.Rows[e.RowIndex].Cells["DesignationAndName"].Value.ToString()))
                {
                    txtCometCalc.Text = dgvCometData.Rows[e.RowIndex].Cells["DesignationAndName"].Value.ToString();
                    // Angles, perihelion date and distance are parsed with the invariant culture,
                    // so decimals are read with a dot whatever the user's locale.
                    i = Convert.ToDouble(dgvCometData.Rows[e.RowIndex].Cells["InclinationJ2000Degrees"].Value, System.Globalization.CultureInfo.InvariantCulture);
                    om = Convert.ToDouble(dgvCometData.Rows[e.RowIndex].Cells["LongitudeOfAscendingNodeJ2000Degrees"].Value, System.Globalization.CultureInfo.InvariantCulture);
                    w = Convert.ToDouble(dgvCometData.Rows[e.RowIndex].Cells["ArgumentOfPerihelionJ2000Degrees"].Value, System.Globalization.CultureInfo.InvariantCulture);

                    tP_D = Convert.ToDouble(dgvCometData.Rows[e.RowIndex].Cells["DayOfPerihelionPassage"].Value, System.Globalization.CultureInfo.InvariantCulture);
                    tP_M = Convert.ToInt32(dgvCometData.Rows[e.RowIndex].Cells["MonthOfPerihelionPassage"].Value, System.Globalization.CultureInfo.InvariantCulture);
                    tP_Y = Convert.ToInt32(dgvCometData.Rows[e.RowIndex].Cells["YearOfPerihelionPassage"].Value, System.Globalization.CultureInfo.InvariantCulture);

                    peri_q = Convert.ToDouble(dgvCometData.Rows[e.RowIndex].Cells["PerihelionDistanceAU"].Value, System.Globalization.CultureInfo.InvariantCulture);
                    // 2000 January 1.5, the J2000.0 epoch, matches the J2000 angle columns read
                    // above.
                    equinoxDay = 0.5;
                    int equinoxMonth = 1; // params
                    int equinoxYear = 2000;
                    // Only the day, month and year of the picker are used, so the time of day is
                    // dropped. The same date is passed as both the epoch date and the UT date.
                    double mE = dtpDateLocal.Value.Day; // params
                    int kE = dtpDateLocal.Value.Month;
                    int fE = dtpDateLocal.Value.Year;
                    double mUT = dtpDateLocal.Value.Day; // params
                    int kUT = dtpDateLocal.Value.Month;
                    int fUT = dtpDateLocal.Value.Year;


                    // All results come back through the ref arguments. The distance and elongation
                    // come back as strings, and RA and Dec as doubles.
                    comets.CometCalc (i, om, w, tP_D, tP_M, tP_Y, peri_q, equinoxDay, equinoxMonth, equinoxYear, mE, kE, fE, mUT, kUT, fUT, ref helioEclipticLong, ref helioEclipticLat, ref radiusVector, ref geoEclipticLong, ref geoEclipticLat, ref earthDistanceAU, ref RAFORUTC, ref DecFORUTC, ref solarAngle);


                    int IDecPartTemp = 0;
                    int IRAMinPartTemp = 0;
                    double RadSecPartTemp = 0;

                    // The raw doubles go into the hidden boxes so btnAddToObsList_Click can reuse
                    // the last computed position without recalculating.
                    txtRADbl.Text = RAFORUTC.ToString();
                    txtDecDbl.Text = DecFORUTC.ToString();
                    // The three temporaries are reused for RA and then for Dec, so each text must
                    // be built before the next conversion overwrites them.
                    calc.DecimalToHMS (RAFORUTC, ref IDecPartTemp, ref IRAMinPartTemp, ref RadSecPartTemp);
                    // Each part is padded to two digits; if DecimalToHMS returns 5, 30 and 0, the
                    // text is "05 30 00". The seconds are rounded to a whole number.
                    txtRA.Text = IDecPartTemp.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + " " + IRAMinPartTemp.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + " " + RadSecPartTemp.ToString("00", System.Globalization.CultureInfo.InvariantCulture);
                    calc.DecimalToHMS (DecFORUTC, ref IDecPartTemp, ref IRAMinPartTemp, ref RadSecPartTemp);
                    txtDec.Text = IDecPartTemp.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + " " + IRAMinPartTemp.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + " " + RadSecPartTemp.ToString("00", System.Globalization.CultureInfo.InvariantCulture);
                    txtDistance.Text = earthDistanceAU.Trim();
                    txtSolarElongation.Text = solarAngle.Trim();

                    // Create Alt Az chart for period centred on midnight rather than on current objects source
                    int nIDST = 0;
                    // The DST flag is 1 when the user's time zone observes daylight saving on the
                    // picker's date, and 0 otherwise.
                    if (globalSettings.UserTZInfo.IsDaylightSavingTime(dtpDateLocal.Value))
                        nIDST = 1;
                    // Fills the sun object's rise and set fields for the user's location, which
                    // the next lines read.
                    sun.SunRiseSet(dtpDateLocal.Value, nIDST, globalSettings.UserTZ.TotalHours,  globalSettings.UserLongitude,  globalSettings.UserLatitude);
                    // Hours and minutes become decimal hours with zero seconds, so a rise at 6:45
                    // becomes 6.75.
                    double dblSunRise = calc.HmsToDecimal(sun.RiseHrsHorizon,sun.RiseMinsHorizon, 0);
                    double dblSunSet = calc.HmsToDecimal(sun.SetHrsHorizon,sun.SetMinsHorizon, 0);
                    txtSunRise.Text = sun.RiseStrHorizon;
                    txtSunSet.Text = sun.SetStrHorizon;

                    // The chart must be initialised with the sun times before points are assigned
                    // and drawn.
                    gCometAltAzGraph.Init12to12AltAzChart(calc.HmsToDecimal(sun.RiseHrsHorizon,sun.RiseMinsHorizon, 0),calc.HmsToDecimal(sun.SetHrsHorizon,sun.SetMinsHorizon, 0),includeDawnDates: false, includeHalfHrs: true, showAllDay: false);
                    // Converts the comet's RA/Dec into the altitude/azimuth series for the chart,
                    // using the same date, zone, DST flag and location as the sun times.
                    _altAzarray = altAzData.GetRADec12to12AltAz(dtpDateLocal.Value, RAFORUTC, DecFORUTC, globalSettings.UserTZ.TotalHours,nIDST,globalSettings.UserLatitude,globalSettings.UserLongitude);
                    gCometAltAzGraph.PlotXYPoints = _altAzarray;
                    gCometAltAzGraph.ShowAltitudeValues = false;
                    gCometAltAzGraph.BorderSize = 0;
                    gCometAltAzGraph.DrawAltAzChart(dblSunRise,dblSunSet,includeDawnDates: false, includeHalfHrs: true, showMoonMarker: false, showAllDay: false);
                } // not empty row check
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Any date change re-runs the row calculation for the current row.
        /// </summary>
        private void dtpDateLocal_ValueChanged(object sender, EventArgs e)
        {

            try
            {
                // A date change recalculates the selected comet's position and chart.
                dgvCometData.Focus();
                // Column 0 is a placeholder; dgvCometData_RowEnter only reads the row index. With
                // no current row, nothing is recalculated.
                if (dgvCometData.CurrentRow != null) dgvCometData_RowEnter(dgvCometData, new System.Windows.Forms.DataGridViewCellEventArgs(0, dgvCometData.CurrentRow.Index));
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }

        }

        /// <summary>
        /// Toggles the display tick in code, because the grid is read-only and a click cannot edit
        /// the checkbox directly.
        /// </summary>
        private void dgvCometData_CellClick(object sender, System.Windows.Forms.DataGridViewCellEventArgs e)
        {

            try
            {
                // Ignore column headers
                if (e.RowIndex == -1)
                    return;

                // DisplayOnCharts column clicked 
                if ((dgvCometData.Columns[e.ColumnIndex].Name.ToUpper(System.Globalization.CultureInfo.InvariantCulture) ?? "") == ("DISPLAYONCHARTS" ?? ""))
                {
                    var theCell = (System.Windows.Forms.DataGridViewCheckBoxCell)dgvCometData.Rows[e.RowIndex].Cells["DisplayOnCharts"];
                    // Convert.ToBoolean of a null cell gives false, so an unset tick becomes true
                    // on the first click.
                    theCell.Value =  !Convert.ToBoolean(theCell.Value);
                    // The change exists only in the grid until btnSaveChanges_Click writes it out.
                    btnSaveChanges.Enabled = true;

                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Writes the grid's "Display on charts" ticks to the comet file, each row matched by its
        /// RecID, then reloads the grid from the file.
        /// </summary>
        private void btnSaveChanges_Click(object sender, EventArgs e)
        {
            try
            {
                // Because users cannot add rows to this grid, Rows.Count is exactly the number of
                // comets shown, with no blank new-row entry.
                var rows = new string[dgvCometData.Rows.Count, 2];
                for (int r = 0; r < dgvCometData.Rows.Count; r++)
                {
                    // The file's record number is the 9-digit, zero-padded prefix of each line.
                    rows[r, 0] = Convert.ToInt32(dgvCometData.Rows[r].Cells["RecID"].Value).ToString("000000000", System.Globalization.CultureInfo.InvariantCulture);
                    // A tick becomes "Y" and an empty or cleared box becomes "N".
                    rows[r, 1] = Convert.ToBoolean(dgvCometData.Rows[r].Cells["DisplayOnCharts"].Value) ? "Y" : "N";
                }
                // Only the rows currently in the grid are sent. After a search, records that do
                // not match keep their stored flag.
                cometFileOps.updateDisplayOnChartValues(rows, dal.cometFilename);
                // Reloading from the data layer shows what was actually written and clears the
                // pending state.
                DisplayCometDataInGrid(dal.cometFilename, txtCometSearch.Text);
                btnSaveChanges.Enabled = false;
                EvroRio.AwbMsg.MsgOK("Changes saved", "");
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Sets the flag on every record in the file, including ones hidden by the current search,
        /// then reloads the grid.
        /// </summary>
        private void btnDisplayAll_Click(object sender, EventArgs e)
        {
            try
            {
                cometFileOps.setDisplayOnChartColumnInFile(dal.cometFilename,true);
                DisplayCometDataInGrid(dal.cometFilename, txtCometSearch.Text);
                EvroRio.AwbMsg.MsgOK("All records updated", "");
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Clears the flag on every record in the file, whatever the search shows, then reloads the
        /// grid.
        /// </summary>
        private void btnDisplayNone_Click(object sender, EventArgs e)
        {
            try
            {
                cometFileOps.setDisplayOnChartColumnInFile(dal.cometFilename, false);
                DisplayCometDataInGrid(dal.cometFilename, txtCometSearch.Text);
                EvroRio.AwbMsg.MsgOK("All records updated", "");
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void pbMoonAltAz_Click(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Fills the current-object fields from the selected row and the last computed position,
        /// then calls the observation-list writer with no arguments.
        /// </summary>
        private void btnAddToObsList_Click(object sender, EventArgs e)
        {
            try
            {
                // With no selected cell, SelectedCells[0] throws and the catch reports it.
                int num = dgvCometData.SelectedCells[0].RowIndex;
                var currentRow = dgvCometData.Rows[num];
                // ===================== Stub Current Object with some info for Current Object structure
                currentDSOobject.chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.comet;
                currentDSOobject.chartObjectType = "CMT";
                currentDSOobject.nbr = Convert.ToString(currentRow.Cells["DesignationAndName"].Value);
                currentDSOobject.commonName = "";
                currentDSOobject.size = "";
                currentDSOobject.mag = "";
                currentDSOobject.constCode = "";
                // RA and Dec come from the hidden boxes, so they belong to the last row entered.
                // If no position has been computed, the empty text fails to convert and nothing is
                // added.
                xmlh.setRADecStrValues(Convert.ToDouble(txtRADbl.Text), Convert.ToDouble(txtDecDbl.Text), ref currentDSOobject.raStr, ref currentDSOobject.decStr);
                currentDSOobject.raDouble = Convert.ToDouble(txtRADbl.Text);
                currentDSOobject.decDouble = Convert.ToDouble(txtDecDbl.Text);
                currentDSOobject.fullDescription = Convert.ToString(currentRow.Cells["DesignationAndName"].Value);
                // Every field used for the new entry is set above this call.
                xmlh.AddCurrentObjectToObsListXMLFile();
                EvroRio.AwbMsg.MsgOK(currentDSOobject.nbr + " added to the observation list","");
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }

        }
    }
}
