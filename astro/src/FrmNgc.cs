/*
 * Runs the NGC/IC search window. The user filters by number, object type, constellation and
 * NGC/IC/Both, picks the full list or the "Best" list, and sees the matches in a grid. On load the
 * form computes sun rise and set for the picker date into the shared sun object, builds the
 * altitude/azimuth graph from those times, then fills the grid through PopulateGrid, which checks
 * the codes and calls displayNGC to query and rebuild the columns. Entering a row plots that
 * object for the picker date and shows its image, and a date change redoes the sun times and
 * replots the current row. Header clicks query again with a sort column and direction.
 */
using ASCOM.Tools;
using RalroMex;
using EvroRio;
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using System.Resources;
using System.Reflection;
using System.Globalization;

namespace astro
{
    public partial class frmNgc
    {
        public frmNgc()
        {
            // frmNgc_Load, which does the real setup, is wired here after InitializeComponent. The
            // designer wires only the empty frmNgc_Load_1 to Load.
            InitializeComponent();
            this.FormClosed += frmNgc_FormClosed;
            this.Load += this.frmNgc_Load;

        }

        /// <summary>
        /// Created in frmNgc_Load before the grid is first filled. GrdNGC_RowEnter and
        /// dtpDateLocal_ValueChanged draw through it.
        /// </summary>
        private ObneFen.AltAzGraph _drawAltAzGraph;

        // Hours altaz arr
        private Array _altAzarray = Array.CreateInstance(typeof(float), 24, 3);

        /// <summary>
        /// Shared sun times. ShowSunRiseSet fills them, and the graph init in Load and every redraw
        /// in GrdNGC_RowEnter read RiseDblHorizon and SetDblHorizon, so ShowSunRiseSet must run for
        /// a date before the graph is drawn for it.
        /// </summary>
        private readonly Sun sun = new Sun();


        private readonly AltAzData altAzData = new AltAzData();
        private readonly BasDataGridUtils dataGrid = new BasDataGridUtils();

        private readonly DataAccessLayer dal = new DataAccessLayer();

        private readonly XMLHelper xmlh = new XMLHelper();

        /// <summary>
        /// Small bitmap drawn onto each sortable column header by _GrdNGC_CellPainting.
        /// </summary>
        private readonly Image ColumnSortIcon = My.Resources.Resources.columnSort.ToBitmap();
        /// <summary>
        /// Sort key of the last query. PopulateGrid and displayNGC both write it, and the header
        /// click handler compares it with the clicked column to decide whether to flip the
        /// direction.
        /// </summary>
        private string lastColumnSorted = string.Empty;
        /// <summary>
        /// Direction sent with header-click queries, either "ASC" or "DESC".
        /// </summary>
        private string sortDirection = "ASC";
        
        #region "Control event handling"


        /// <summary>
        /// Shows the constellation pick list as a modal dialog, which the using block disposes
        /// afterwards. OutParams[1] is copied into the constellation box only when it is non-empty,
        /// so closing the list without a choice leaves the current text as it was.
        /// </summary>
        private void b_const_lov_Click(object sender, EventArgs e)
        {
            try
            {
                using (FrmLOV frmConstCodeLOV = new FrmLOV(FrmLOV.LOVtype.constellation))
                {
                    frmConstCodeLOV.ShowDialog();
                    if (!string.IsNullOrEmpty(frmConstCodeLOV.OutParams[1]))
                        txtFindConstCode.Text = frmConstCodeLOV.OutParams[1];
                }



            }
            catch (Exception ex)
            {

                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);

            }
        }

        private void b_find_Click(object sender, EventArgs e)
        {
            // Uses the default arguments, so a Find always sorts by nbr ascending. The filter
            // values are read from the search boxes when PopulateGrid runs.
            try
            {
                // Display Best NGC or all NGC
               PopulateGrid();
                // Set focus back to grid
                GrdNGC.Focus();
            }
            catch (Exception ex)
            {

                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);

            }
        }

        /// <summary>
        /// Checks the constellation and type boxes first. A failed check shows a message, moves
        /// focus to the bad box and returns before the query, so the grid keeps its previous rows.
        /// After the checks, the text of the three search boxes and the NGC/IC combo is passed to
        /// displayNGC together with the sort arguments.
        /// </summary>
        private void PopulateGrid(string pFindNbr = "", string pFindConstCode = "", string pFindTypeCode = "", string pSortByCol = "nbr", string pSortDirection = "ASC")
        {
            try
            {
                // The sort key is recorded even if validation then stops the query.
                lastColumnSorted = pSortByCol;

                if (!string.IsNullOrEmpty(txtFindConstCode.Text))
                {
                    string unused2 = "";
                    // The second, ref argument of validateConstCode is not used after the call.
                    if (!validateCodes.validateConstCode(txtFindConstCode.Text, ref unused2))
                    {
                        AwbMsg.MsgOK("Invalid Constellation Code", "");
                        txtFindConstCode.Focus();
                        return;
                    }
                }

                if (!string.IsNullOrEmpty(txtFindType.Text))
                {
                    // Object types are checked against the NGC type set. An empty box skips the
                    // check and so does not filter by type.
                    if (!validateCodes.validateDSOType(txtFindType.Text, validateCodes.DSOtype.NGC))
                    {
                        AwbMsg.MsgOK("Invalid deep sky object type", "");
                        txtFindType.Focus();
                        return;
                    }
                }

                // The two UtlChangeCursor calls wrap only the query. They are made after
                // validation, so an early return never leaves the first call without the second.
                // displayNGC catches its own exceptions, so the second call runs even when the
                // query fails.
                FieldValidation.UtlChangeCursor(0);

                // cbNGCorIC swallows every keystroke (see cbNGCorIC_KeyPress), so its text comes
                // from its list items "NGC", "IC" and "Both" or its designer default.
                displayNGC(txtFindNGCICNbr.Text, txtFindType.Text, txtFindConstCode.Text, cbNGCorIC.Text, pSortByCol, pSortDirection);

                // Set focus back to grid
                GrdNGC.Select();

                FieldValidation.UtlChangeCursor(1);



            }
            catch (Exception ex)
            {

                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);

            }
        }


        private void cmdClose_Click(object sender, EventArgs e)
        {
            try
            {
                KeyExit();
            }
            catch (Exception ex)
            {

                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);

            }
        }

        /// <summary>
        /// Re-queries and rebuilds the grid from scratch. The DataSource is detached first so the
        /// column set can be recreated, and it is attached again only after every column exists.
        /// </summary>
        public void displayNGC(string pFindID, string pFindType, string pFindConstCode, string pFindICorNGC, string pSortByCol = "nbr", string pSortDirection = "ASC")
        {
            try
            {
                List<NGCList> lstNGCData;
                // A new DataAccessLayer is created for each query rather than using the dal field.
                var mDal = new DataAccessLayer();
                lastColumnSorted = pSortByCol;

                // Clear grid datasource
                GrdNGC.DataSource = null;

                // The two radio buttons share one group box, so exactly one is checked. The same
                // choice picks the data source here, adds the M No. and C No. columns below, and
                // sets the catalogue type in CmdAddToObsList_Click.
                if (rbAllNGC.Checked)
                {
                    // Display all NGC in grid
                    lstNGCData = mDal.getAllNGC2021AsFilteredList(pFindID, pFindICorNGC, pFindConstCode, pFindType, pSortByCol, pSortDirection);
                }
                else
                {
                    // Display best NGC in grid
                    lstNGCData = mDal.getAllNGCFinestAsFilteredList(pFindID, pFindICorNGC, pFindConstCode, pFindType, pSortByCol, pSortDirection);
                }

                // Set up GrdNGC and its columns

                dataGrid.initReadOnlyDataViewGrid(GrdNGC, true);

                // The column order below is relied on by the header painting indexes. The hidden
                // nbr column is the key used for the graph title and the observation list; the
                // image is looked up by the NGC or IC number shown.
                int gridCol = GrdNGC.Columns.Add("nbr", "No.");
                // Hidden key column, index 0. Its value goes into the graph title and the
                // observation-list entry.
                GrdNGC.Columns[gridCol].DataPropertyName = "nbr";
                GrdNGC.Columns[gridCol].Visible = false;

                // Visible number, index 1. DisplayImage uses it to pick an NGC or IC image.
                gridCol = GrdNGC.Columns.Add("nbrWithICorNGC", "Nbr.");
                GrdNGC.Columns[gridCol].DataPropertyName = "nbrWithICorNGC";
 
                gridCol = GrdNGC.Columns.Add("type", "Type");
                GrdNGC.Columns[gridCol].DataPropertyName = "type";


                gridCol = GrdNGC.Columns.Add("ConstCode", "Const");
                GrdNGC.Columns[gridCol].DataPropertyName = "ConstCode";

               
                if (rbBestNGC.Checked)
                {
                    // In Best mode these two columns sit at indexes 4 and 5 and push RA, Dec and
                    // Mag from 4–6 to 6–8. This is why _GrdNGC_CellPainting has separate index
                    // ranges for each mode.
                    gridCol = GrdNGC.Columns.Add("MsrNbr", "M No.");
                    GrdNGC.Columns[gridCol].DataPropertyName = "MsrNbr";


                    gridCol = GrdNGC.Columns.Add("CaldwellNbr", "C No.");
                    GrdNGC.Columns[gridCol].DataPropertyName = "CaldwellNbr";

                }

                gridCol = GrdNGC.Columns.Add("raStr", "RA");
                GrdNGC.Columns[gridCol].DataPropertyName = "raStr";

                gridCol = GrdNGC.Columns.Add("decStr", "Dec");
                GrdNGC.Columns[gridCol].DataPropertyName = "decStr";

                gridCol = GrdNGC.Columns.Add("magV", "Mag");
                GrdNGC.Columns[gridCol].DataPropertyName = "magV";

                gridCol = GrdNGC.Columns.Add("size", "Size");
                GrdNGC.Columns[gridCol].DataPropertyName = "size";

                gridCol = GrdNGC.Columns.Add("notes", "Notes");
                GrdNGC.Columns[gridCol].DataPropertyName = "notes";

                // The column name "ngc_ic" differs from the property "ngcIC". Cell lookups such as
                // CmdAddToObsList_Click must use the column name.
                gridCol = GrdNGC.Columns.Add("ngc_ic", "NGC");
                GrdNGC.Columns[gridCol].DataPropertyName = "ngcIC";
                GrdNGC.Columns[gridCol].Visible = false;

                // The hidden ra and dec columns hold the numeric values that GrdNGC_RowEnter plots
                // and CmdAddToObsList_Click stores. The visible raStr and decStr columns are for
                // display only.
                gridCol = GrdNGC.Columns.Add("ra", "ra");
                GrdNGC.Columns[gridCol].DataPropertyName = "ra";
                GrdNGC.Columns[gridCol].Visible = false;

                gridCol = GrdNGC.Columns.Add("dec", "dec");
                GrdNGC.Columns[gridCol].DataPropertyName = "dec";
                GrdNGC.Columns[gridCol].Visible = false;

                gridCol = GrdNGC.Columns.Add("dec_degs", "dec_degs");
                GrdNGC.Columns[gridCol].DataPropertyName = "decdegs";
                GrdNGC.Columns[gridCol].Visible = false;
                
                gridCol = GrdNGC.Columns.Add("notes", "Notes");
                GrdNGC.Columns[gridCol].DataPropertyName = "notes";
                GrdNGC.Columns[gridCol].Visible = false;


                // Attach NGC list to gird
                GrdNGC.DataSource = lstNGCData;


                // Resize display
                GrdNGC.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells);

                // Set Notes column to always use remainning width of the grid
                GrdNGC.Columns["notes"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;

                // Focus goes to the grid so that row navigation, and with it RowEnter, work at
                // once.
                GrdNGC.Focus();

            }
            catch (Exception ex)
            {

                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);

            }

        }


        private void CmdNewSearch_Click(object sender, EventArgs e)
        {
            try
            {

                // Clear criteria
                txtFindConstCode.Clear();
                // Only the three text criteria and the date are reset. The NGC/IC combo and the
                // All/Best radios keep their values.
                txtFindType.Clear();
                txtFindNGCICNbr.Clear();
                // Setting the picker raises ValueChanged whenever the value differs from the
                // current one, which refreshes the sun times and replots the current row before
                // the new query runs.
                dtpDateLocal.Value = DateTime.Now;

                // The query runs again with default sort, nbr ascending.
                b_find_Click(sender, e);
                GrdNGC.Select();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void frmNgc_FormClosed(object sender, FormClosedEventArgs e)
        {
            try
            {
                // The main MDI window is asked to bring back its logo once this child form has
                // closed.
                My.MyProject.Forms.frmMDI.RestablishMDILogo();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void frmNgc_Load(object sender, EventArgs e)
        {
            // Positions the form


            try
            {
                My.MyProject.Forms.frmMDI.utlCenterForm(this, true);

                // Image index data is loaded before the grid is filled, so DisplayImage can look
                // up images for the first row entered.
                DataAccessLayer.GetXMLDSOImages();

                // Must come before the graph is built, because Init12to12AltAzChart reads the sun
                // times this fills.
                ShowSunRiseSet(dtpDateLocal.Value);
                PictureBox graphBox = altAzGraph;
                // graphBox is passed by ref. Whatever it holds after the constructor returns is
                // stored back through the altAzGraph property on the next line.
                _drawAltAzGraph = new ObneFen.AltAzGraph(ref graphBox, "NGC Altitude / Azimuth", globalSettings.ColourAltAzGraphBorderLine, globalSettings.ColourAltAzGphBackground, globalSettings.ColourAltAzGph3DBorder, globalSettings.ColourAltAzGraphDataLines, globalSettings.ColourAltAzGraphContainerBackgroundStart, globalSettings.ColourAltAzGraphContainerBackgroundEnd, globalSettings.ColourAltAzGraphNight, globalSettings.ColourAltAzAltGraphLabel);
                altAzGraph = graphBox;
                // The chart is initialised before PopulateGrid, because binding the grid can raise
                // RowEnter, which draws through _drawAltAzGraph.
                _drawAltAzGraph.Init12to12AltAzChart( sun.RiseDblHorizon, sun.SetDblHorizon, false, false, false);

                // Display Best NGC or all NGC
                PopulateGrid();
                     // Set focus back to grid
                GrdNGC.Select();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Values that start with "IC" use the IC image set, and all others use the NGC set. Any
        /// exception from the lookup shows the NoImageAvailable resource instead. A lookup that
        /// returns null without throwing leaves the picture box empty.
        /// </summary>
        private void DisplayImage(string pNbr)
        {
            try
            {
                try
                {
                    Image downloaded = null;
                    // Get a preset NGC image
                    downloaded = objectImages.getImage(pNbr, pNbr.StartsWith("IC") ? objectImages.imageType.ic : objectImages.imageType.ngc);
                    f_picture.Image = downloaded;
                }
                catch (Exception)
                {
                    f_picture.Image = (Image)My.Resources.Resources.NoImageAvailable;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void txtConstCode_Enter(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Each key is run through UtlAlphaOnly. A result of 0 marks the key handled, so it is
        /// dropped. Together with upper-case casing and MaxLength 3, the box can only hold up to
        /// three upper-case letters.
        /// </summary>
        private void txtConstCode_KeyPress(object sender, KeyPressEventArgs e)
        {
            int KeyAscii = Convert.ToInt32(e.KeyChar);
            try
            {
                // The only valid chars that may be input are alphabetic chars
                if (FieldValidation.UtlAlphaOnly((short)KeyAscii) == 0)
                    e.Handled = true;
                else
                    e.Handled = false;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);

            }
        }

        /// <summary>
        /// Cancelling keeps focus in the box until the code is valid or the box is cleared.
        /// PopulateGrid repeats the same check before each query.
        /// </summary>
        private void txtConstCode_Validating(object sender, CancelEventArgs e)
        {
            try
            {
                if (!string.IsNullOrEmpty(txtFindConstCode.Text))
                {
                    string unused2 = "";
                    if (!validateCodes.validateConstCode(txtFindConstCode.Text, ref unused2))
                    {
                        AwbMsg.MsgOK("Invalid Constellation Code", "");
                        e.Cancel = true;
                    }
                }
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void txtNGCICNbr_Enter(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Same filter as the constellation box but through UtlNumericOnly. With MaxLength 4 the
        /// box accepts at most four digits.
        /// </summary>
        private void txtNGCICNbr_KeyPress(object sender, KeyPressEventArgs e)
        {
            int KeyAscii = Convert.ToInt32(e.KeyChar);
            try
            {
                // The only valid chars that may be input are numeric chars
                if (FieldValidation.UtlNumericOnly((short)KeyAscii, false) == 0)
                    e.Handled = true;
                else
                    e.Handled = false;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void txtNGCICNbr_Validating(object sender, CancelEventArgs e)
        {
        }
        private void txtNotes_Enter(object sender, EventArgs e)
        {
        }
        #endregion
        #region "User Procedures"


        public void KeyExit()
        {
            try
            {
                // Close raises FormClosed, which restores the MDI logo.
                Close();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        public void DisplayNotes(int pRowIndex)
        {
            try
            {
                NGC2021 utlSketchNav = new NGC2021();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }
        #endregion


        /// <summary>
        /// Redraws the graph and the image for the row just entered. The daylight flag is worked
        /// out for the picker date, not for the current clock.
        /// </summary>
        private void GrdNGC_RowEnter(object sender, DataGridViewCellEventArgs e)
        {
            double julianDay;
            double decDouble;
            string nbr;
            int dst = 0;

            try
            {

                // determine if DST is in effect
                if (globalSettings.UserTZInfo.IsDaylightSavingTime(dtpDateLocal.Value))
                    dst = 1;

                // Display the altitude / azimuth graph for the selected object
                // -----------------------------------------------------------
                if (!string.IsNullOrEmpty(GrdNGC.Rows[e.RowIndex].Cells["ConstCode"].Value.ToString()))
                {

                     // get alt az arrayy for day selected
                    julianDay = Convert.ToDouble(GrdNGC.Rows[e.RowIndex].Cells["ra"].Value);
                    // The ra and dec cells come from the hidden numeric columns. The time zone
                    // hours and the 0/1 daylight flag are passed separately.
                    decDouble = Convert.ToDouble(GrdNGC.Rows[e.RowIndex].Cells["dec"].Value);
                    _altAzarray = altAzData.GetRADec12to12AltAz(dtpDateLocal.Value, julianDay, decDouble, globalSettings.UserTZ.TotalHours, dst, globalSettings.UserLatitude, globalSettings.UserLongitude);
                    // hours alt az
                    _drawAltAzGraph.PlotXYPoints = _altAzarray;
                    // The title uses the hidden nbr value and the long date form of the picker
                    // value.
                    _drawAltAzGraph.Title = "Altitude & Azimuth for " + GrdNGC.Rows[e.RowIndex].Cells["nbr"].Value.ToString() + " on " + dtpDateLocal.Value.ToLongDateString();
                }

                // This redraw runs even when the ConstCode cell is empty. In that case the plot
                // points and title from the previous row are drawn again with the current sun
                // times.
                _drawAltAzGraph.DrawAltAzChart( sun.RiseDblHorizon, sun.SetDblHorizon, false, false, false, false);

                if (!string.IsNullOrEmpty(GrdNGC.Rows[e.RowIndex].Cells["ConstCode"].Value.ToString()))
                {
                    // The image is chosen from the displayed NGC or IC number, not from the hidden
                    // nbr key.
                    nbr = GrdNGC.Rows[e.RowIndex].Cells["nbrWithICorNGC"].Value.ToString();
                    DisplayImage(nbr);
                    DisplayNotes(e.RowIndex);

                }

                // Set the row highlight for the selected object
                GrdNGC.Rows[e.RowIndex].Selected = true;

            }

            catch (Exception)
            {
            }


        }

        /// <summary>
        /// Fills the shared sun object for pDate and writes rise and set times as two-digit hours
        /// and minutes. For example, RiseHrsHorizon 6 and RiseMinsHorizon 5 give "06:05". The
        /// invariant culture keeps the digits the same under any regional setting.
        /// </summary>
        private void ShowSunRiseSet(DateTime pDate)
        {
            int dst = 0;
            try
            {
                // determine if DST is in effect
                if (globalSettings.UserTZInfo.IsDaylightSavingTime(pDate))
                    dst = 1;

                // The offset is passed in hours plus a separate 0 or 1 daylight flag, not as
                // a combined offset.
                sun.SunRiseSet(pDate, dst, globalSettings.UserTZ.TotalHours, globalSettings.UserLongitude, globalSettings.UserLatitude);
                f_sun_rise.Text = string.Format(CultureInfo.InvariantCulture, "{0:00}", sun.RiseHrsHorizon) + ":" + string.Format(CultureInfo.InvariantCulture,"{0:00}", sun.RiseMinsHorizon);
                f_sun_set.Text = string.Format(CultureInfo.InvariantCulture,"{0:00}", sun.SetHrsHorizon) + ":" + string.Format(CultureInfo.InvariantCulture,"{0:00}", sun.SetMinsHorizon);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void cbNGCorIC_KeyPress(object sender, KeyPressEventArgs e)
        {
            try
            {
                // Every key is marked handled, so the combo can only change by picking from its
                // list.
                e.Handled = true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The sun times, then the graph for the selected row, are redrawn for the new date.
        /// </summary>
        private void dtpDateLocal_ValueChanged(object sender, EventArgs e)
        {
            // Changing the date does not move the grid row, so RowEnter is called directly with
            // the current row index to replot for the new date. When no row is current, only the
            // sun times change.
            ShowSunRiseSet(dtpDateLocal.Value);
            GrdNGC.Focus();
            if (GrdNGC.CurrentRow != null) GrdNGC_RowEnter(GrdNGC, new DataGridViewCellEventArgs(0, GrdNGC.CurrentRow.Index));
        }

        private void btnDayMinusOne_Click(object sender, EventArgs e)
        {
            try
            {
                // Only the picker value changes here. Its ValueChanged handler does the redrawing,
                // and the plus-one button works the same way.
                dtpDateLocal.Value = dtpDateLocal.Value.AddDays(-1);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void btnDayPlusOne_Click(object sender, EventArgs e)
        {
            try
            {
                dtpDateLocal.Value = dtpDateLocal.Value.AddDays(1);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void CmdAddToObsList_Click(object sender, EventArgs e)
        {
            try
            {
                // The row comes from the first selected cell. With nothing selected, the index
                // throws and the catch shows the message.
                int currentRow = GrdNGC.SelectedCells[0].RowIndex;
                DataGridViewRow NGCRow = GrdNGC.Rows[currentRow];

                // Convert curent NGC data to a currentDSOObject that contains the chart common properties for all catalogues
                // and can be used to add item to the observation list

                // Store the catalogue
                if (rbAllNGC.Checked)
                    currentDSOobject.chartCatalogueType = ChartObjectsDataSets.CatalogueType.NGC2021;
                else
                    currentDSOobject.chartCatalogueType = ChartObjectsDataSets.CatalogueType.NGCFinest;

                // Every currentDSOobject field is set before AddCurrentObjectToObsListXMLFile,
                // which takes no arguments, is called. ra and dec are read from the hidden numeric
                // columns and also converted into raStr and decStr through setRADecStrValues.
                currentDSOobject.nbr = Convert.ToString(NGCRow.Cells["nbr"].Value);
                currentDSOobject.NGCorIC = Convert.ToString(NGCRow.Cells["ngc_ic"].Value);
                currentDSOobject.commonName = "";
                currentDSOobject.chartObjectType = Convert.ToString(NGCRow.Cells["type"].Value);
                currentDSOobject.size = Convert.ToString(NGCRow.Cells["size"].Value);
                currentDSOobject.mag = Convert.ToString(NGCRow.Cells["magV"].Value);
                currentDSOobject.constCode = Convert.ToString(NGCRow.Cells["ConstCode"].Value);
                xmlh.setRADecStrValues(Convert.ToDouble(NGCRow.Cells["ra"].Value), Convert.ToDouble(NGCRow.Cells["dec"].Value), ref currentDSOobject.raStr, ref currentDSOobject.decStr);
                currentDSOobject.raDouble = Convert.ToDouble(NGCRow.Cells["ra"].Value);
                currentDSOobject.decDouble = Convert.ToDouble(NGCRow.Cells["dec"].Value);
                currentDSOobject.fullDescription = Convert.ToString(NGCRow.Cells["notes"].Value);
                xmlh.AddCurrentObjectToObsListXMLFile();

                // The confirmation uses the hidden nbr value after the "NGC" prefix, whichever
                // catalogue the row came from.
                AwbMsg.MsgOK("NGC" + currentDSOobject.nbr + " added to the observation list", "");
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void b_type_lov_Click(object sender, EventArgs e)
        {
            try
            {
                // Same pick-list pattern as the constellation button, using the NGC object type
                // list. Focus returns to the type box whether or not a value was chosen.
                using (FrmLOV frmObjytpeLOV = new FrmLOV(FrmLOV.LOVtype.NGCObjectType))
                {
                    frmObjytpeLOV.ShowDialog();
                    if (!string.IsNullOrEmpty(frmObjytpeLOV.OutParams[1]))
                        txtFindType.Text = frmObjytpeLOV.OutParams[1];
                }

                txtFindType.Focus();

            }
            catch (Exception ex)
            {

                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);

            }
        }

        private void frmNgc_Load_1(object sender, EventArgs e)
        {
        }


        #region "Column Arrows"
        /// <summary>
        /// Draw iimage over column header
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void _GrdNGC_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {

            // Header cells have RowIndex -1. Indexes 1–6 in All mode and 1–8 in Best mode are
            // exactly the columns that _GrdNGC_ColumnHeaderMouseClick can sort: Nbr, Type, Const,
            // optionally M No. and C No., then RA, Dec and Mag.
            if (rbAllNGC.Checked == true)
            {
                if (
                        (e.ColumnIndex == 1 || e.ColumnIndex == 2 || e.ColumnIndex == 3 || e.ColumnIndex == 4 || e.ColumnIndex == 5 || e.ColumnIndex == 6)
                        && e.RowIndex == -1
                    )
                {
                    // position with 5 padding from right
                    Rectangle r = new Rectangle(e.CellBounds.Left + e.CellBounds.Width - 17, 10, 8, 12);
                    // The right-hand value sets the icon's left edge at 17 pixels in from the
                    // cell's right edge, at a fixed y of 10. For a header with Left 100 and Width
                    // 60 the icon spans x 143 to 151. The source rectangle takes an 8 by 12 area
                    // of the bitmap starting at (8, 12).
                    var iconImage = new Rectangle(8, 12, 8, 12);
                    string s = this._GrdNGC.Columns[e.ColumnIndex].HeaderText;
                    // Background and normal header content are painted first and the icon last, so
                    // it sits on top. Setting Handled then stops the grid from painting the cell
                    // again over it.
                    e.PaintBackground(e.CellBounds, true);

                    // paint the content
                    e.PaintContent(e.CellBounds);
                    e.Graphics.DrawImage(ColumnSortIcon, r, iconImage, GraphicsUnit.Pixel);
                    e.Handled = true;
                }
                else
                {
                    // Other cells and headers keep the grid's default painting.
                    e.Handled = false;
                }

            }
            else
            {
                if (
                        (e.ColumnIndex == 1 || e.ColumnIndex == 2 || e.ColumnIndex == 3 || e.ColumnIndex == 4 || e.ColumnIndex == 5 || e.ColumnIndex == 6 || e.ColumnIndex == 7 || e.ColumnIndex == 8)
                        && e.RowIndex == -1
                    )
                {
                    // position with 5 padding from right
                    Rectangle r = new Rectangle(e.CellBounds.Left + e.CellBounds.Width - 17, 10, 8, 12);
                    var iconImage = new Rectangle(8, 12, 8, 12);
                    string s = this._GrdNGC.Columns[e.ColumnIndex].HeaderText;
                    e.PaintBackground(e.CellBounds, true);

                    // paint the content
                    e.PaintContent(e.CellBounds);
                    e.Graphics.DrawImage(ColumnSortIcon, r, iconImage, GraphicsUnit.Pixel);
                    e.Handled = true;
                }
                else
                {
                    e.Handled = false;
                }

            }
        }

        /// <summary>
        /// Chesck to see if any columns clicked to sort by
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void _GrdNGC_ColumnHeaderMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            try
            {
                // Clicking the column used in the last query flips the direction, and any other
                // column starts at ASC. For example, after a Find (sort key "nbr") a click on Type
                // sorts ASC and a second click on Type sorts DESC. Columns with no case, such as
                // Size and Notes, do nothing.
                switch (_GrdNGC.Columns[e.ColumnIndex].Name)
                {
                    case ("nbrWithICorNGC"):
                        sortDirection = (lastColumnSorted == "nbr" ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC");
                        // The Nbr header keeps the default sort key "nbr", the same key Find uses.
                        PopulateGrid(pSortDirection: sortDirection);
                        break;
                    case ("type"):
                        sortDirection = (lastColumnSorted == "type" ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC");
                        PopulateGrid(pSortByCol: "type", pSortDirection: sortDirection);
                        break;
                    case ("ConstCode"):
                        sortDirection = (lastColumnSorted == "ConstCode" ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC");
                        PopulateGrid(pSortByCol: "ConstCode", pSortDirection: sortDirection);
                        break;
                    case ("MsrNbr"):
                        sortDirection = (lastColumnSorted == "MsrNbr" ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC");
                        PopulateGrid(pSortByCol: "MsrNbr", pSortDirection: sortDirection);
                        break;
                    case ("CaldwellNbr"):
                        sortDirection = (lastColumnSorted == "CaldwellNbr" ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC");
                        PopulateGrid(pSortByCol: "CaldwellNbr", pSortDirection: sortDirection);
                        break;
                    case ("raStr"):
                        sortDirection = (lastColumnSorted == "ra" ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC");
                        // RA and Dec sort on the numeric ra and dec keys, not on the display
                        // strings, so the comparison uses those keys.
                        PopulateGrid(pSortByCol: "ra", pSortDirection: sortDirection);
                        break;
                    case ("decStr"):
                        sortDirection = (lastColumnSorted == "dec" ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC");
                        PopulateGrid(pSortByCol: "dec", pSortDirection: sortDirection);
                        break;
                    case ("magV"):
                        sortDirection = (lastColumnSorted == "magV" ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC");
                        PopulateGrid(pSortByCol: "magV", pSortDirection: sortDirection);
                        break;
                }


            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
        #endregion
    }




}
