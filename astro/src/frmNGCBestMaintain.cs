/*
 * Loads the best-NGC records from the data layer into DataSetNGCBest, sorts them by the integer
 * "nbr" column and binds the grid to the "row" table, hiding the raw coordinate columns. Each row
 * paint fills three unbound display columns (catalogue label, RA, Dec) from those hidden values.
 * Adding a record hands it to XMLHelper and rereads the list. Editing and deleting change only the
 * in-memory data set and set DGVAnyChanges until saveAllChanges writes the whole set back. After
 * every write or import, getAllNGCFinestAsChartData(true) is called, and closing the form offers
 * to save any pending changes.
 */
using System;
using System.Data;
using System.Reflection;
using System.Windows.Forms;
using EvroRio;
namespace astro
{
    public partial class frmNGCBestMaintain
    {
        /// <summary>
        /// InitializeComponent builds the grid and buttons and wires every event handler, so it
        /// must run before Load touches dgvNGCBest.
        /// </summary>
        public frmNGCBestMaintain()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Centres the form, then fills the grid. Any exception here or in the reload is shown as
        /// fatal along with the method name.
        /// </summary>
        private void frmNGCBestMaintain_Load(object sender, EventArgs e)
        {
            try
            {
                // center form to usable desktop area and mark as doing so (for formResize)
                astro.My.MyProject.Forms.frmMDI.utlCenterForm(this, true);
                displayAllNGCBestList();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void frmNGCBestMaintain_FormClosed(object sender, FormClosedEventArgs e)
        {
            try
            {
                astro.My.MyProject.Forms.frmMDI.RestablishMDILogo();  // in case minimized and then closed
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The prompt appears only when DGVAnyChanges is set. Answering No drops the edits and
        /// deletes, since they were only ever held in memory.
        /// </summary>
        private void frmNGCBestMaintain_FormClosing(object sender, FormClosingEventArgs e)
        {
            try
            {
                if (DGVAnyChanges)
                {
                    if (AwbMsg.MsgYesNo("Save changes?", "") == DialogResult.Yes)
                        saveAllChanges();
                }

                // Runs on every close, whether or not a save took place, before the data set is
                // released.
                dal.getAllNGCFinestAsChartData(true);  // sets StaticData.XMLNGCBest;
                DataSetNGCBest.Dispose();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Rereads the list from the data layer, replacing DataSetNGCBest. Any unsaved in-memory
        /// edits and deletes are lost, and DGVAnyChanges is cleared.
        /// </summary>
        private void displayAllNGCBestList()
        {
            try
            {
                DataSetNGCBest.Dispose();
                DataSetNGCBest = dal.getNGCFinestAsDataSet();
                // Cleared before the empty check, so a load that returns no tables also counts as
                // unchanged. In that case the method returns without rebinding the grid.
                DGVAnyChanges = false;
                if (DataSetNGCBest.Tables.Count == 0)
                    return;

                var dt = new DataTable();
                // Sorting on the integer value puts 9 before 10, whereas a string sort would put
                // "10" before "9". The sorted table replaces the original one in the same data
                // set.
                dt = dal.sortDataTableByIntCol(DataSetNGCBest.Tables[0], "nbr", "ASC");
                DataSetNGCBest.Tables.RemoveAt(0);
                DataSetNGCBest.Tables.Add(dt);
                dt.Dispose();
                // DataMember picks the table by name, so the sorted table must be named "row" for
                // the grid to bind to it.
                dgvNGCBest.DataSource = DataSetNGCBest;
                dgvNGCBest.DataMember = "row";
                // Setting the grid column's type to int lets the grid treat nbr as a number rather
                // than text.
                dgvNGCBest.Columns["nbr"].ValueType = typeof(int);
                dgvNGCBest.Columns["ngcoric"].HeaderText = "NGC/IC";
                dgvNGCBest.Columns["nbr"].HeaderText = "Nbr";
                dgvNGCBest.Columns["ConstCode"].HeaderText = "Const";
                dgvNGCBest.Columns["name"].HeaderText = "Name";
                dgvNGCBest.Columns["type"].HeaderText = "Type";
                dgvNGCBest.Columns["RAhrs"].HeaderText = "RA Hrs";
                dgvNGCBest.Columns["RAmins"].HeaderText = "RA Mins";
                dgvNGCBest.Columns["RAsecs"].HeaderText = "RA Secs";
                dgvNGCBest.Columns["DecSign"].HeaderText = "Dec Sign";
                dgvNGCBest.Columns["DecDegs"].HeaderText = "Dec Degs";
                dgvNGCBest.Columns["DecMins"].HeaderText = "Dec Mins";
                dgvNGCBest.Columns["DecSecs"].HeaderText = "Dec Secs";
                dgvNGCBest.Columns["magV"].HeaderText = "Mag";
                dgvNGCBest.Columns["size"].HeaderText = "Size";
                dgvNGCBest.Columns["CaldwellNbr"].HeaderText = "C No.";
                dgvNGCBest.Columns["MsrNbr"].HeaderText = "M No.";
                dgvNGCBest.Columns["notes"].HeaderText = "Notes";
                dgvNGCBest.Columns["ngcoric"].Width = 60;
                dgvNGCBest.Columns["nbr"].Width = 50;
                dgvNGCBest.Columns["ConstCode"].Width = 50;
                dgvNGCBest.Columns["name"].Width = 150;
                dgvNGCBest.Columns["type"].Width = 50;
                dgvNGCBest.Columns["RAhrs"].Width = 50;
                dgvNGCBest.Columns["RAmins"].Width = 50;
                dgvNGCBest.Columns["RAsecs"].Width = 50;
                dgvNGCBest.Columns["DecDegs"].Width = 50;
                dgvNGCBest.Columns["DecMins"].Width = 50;
                dgvNGCBest.Columns["DecSecs"].Width = 50;
                dgvNGCBest.Columns["magV"].Width = 50;
                dgvNGCBest.Columns["size"].Width = 75;
                dgvNGCBest.Columns["CaldwellNbr"].Width = 50;
                dgvNGCBest.Columns["MsrNbr"].Width = 50;
                dgvNGCBest.Columns["notes"].Width = 600;
                // These columns are hidden but stay bound. RowPostPaint and btnEdit_Click still
                // read their values by name, so they must not be removed.
                dgvNGCBest.Columns["ngcoric"].Visible = false;
                dgvNGCBest.Columns["nbr"].Visible = false;
                dgvNGCBest.Columns["RAhrs"].Visible = false;
                dgvNGCBest.Columns["RAmins"].Visible = false;
                dgvNGCBest.Columns["RAsecs"].Visible = false;
                dgvNGCBest.Columns["DecSign"].Visible = false;
                dgvNGCBest.Columns["DecDegs"].Visible = false;
                dgvNGCBest.Columns["DecMins"].Visible = false;
                dgvNGCBest.Columns["DecSecs"].Visible = false;
                // Cleared again after binding and column setup, so the list counts as unchanged
                // straight after a load.
                DGVAnyChanges = false;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Compares only column index 1 numerically by parsing both cell values as double, so both
        /// must parse. For example, 9 against 10 gives -1, where a text comparison would give 1.
        /// For every other column Handled stays false and the grid's default comparison applies.
        /// </summary>
        private void dgvNGCBest_SortCompare(object sender, DataGridViewSortCompareEventArgs e)
        {
            if (e.Column.Index == 1)                                               // Sort Nbr as a number
            {
                if (double.Parse(e.CellValue1.ToString()) > double.Parse(e.CellValue2.ToString()))
                    e.SortResult = 1;
                else if (double.Parse(e.CellValue1.ToString()) < double.Parse(e.CellValue2.ToString()))
                    e.SortResult = -1;
                else
                    e.SortResult = 0;
                e.Handled = true;
            }
        }

        /// <summary>
        /// Rereads the list without asking first, so unsaved edits and deletes are discarded.
        /// </summary>
        private void btnRefresh_Click(object sender, EventArgs e)
        {
            try
            {
                displayAllNGCBestList();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the dialog modally in ADD mode. Only when it returns with mOK set are its 17
        /// fields passed to XMLHelper.
        /// </summary>
        private void btnAdd_Click(object sender, EventArgs e)
        {
            try
            {
                var frm = new frmAddNewNGCBest();
                var xmlhlp = new XMLHelper();
                frm.mInvocationMode = "ADD";
                frm.ShowDialog();
                if (frm.mOK)
                {                
                    // save to disk
                    xmlhlp.addNGCBestRectoXMLFile(frm.mngcoric, frm.mNbr, frm.mconstCode, frm.mName, frm.mtype, frm.mraHrs, frm.mraMins, frm.mraSecs, frm.mdecSign, frm.mdecDegs, frm.mdecMins, frm.mdecSecs, frm.msize, frm.mmagnitude, frm.mCaldwellNbr, frm.mMessierNbr, frm.mNotes);
                    // After the add, the shared chart data and the grid are both reloaded. The
                    // grid reload also drops any other unsaved in-memory edits.
                    dal.getAllNGCFinestAsChartData(true);  // sets StaticData.XMLNGCBest;
                                                           // update dgv display
                    displayAllNGCBestList();
                }

                // Disposed whether or not the dialog was confirmed.
                frm.Dispose();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Copies the row holding the first selected cell into the dialog in EDIT mode. On OK, the
        /// values are written back into the bound cells, which raises CellValueChanged and marks
        /// the list as changed. Nothing reaches the file until Save. Cancel leaves the row
        /// untouched.
        /// </summary>
        private void btnEdit_Click(object sender, EventArgs e)
        {
            try
            {
                if (DataSetNGCBest.Tables.Count == 0)
                {
                    AwbMsg.MsgOK("There are no best NGC records to edit", "");
                    return;
                }

                using (var frm = new frmAddNewNGCBest())
                {
                    frm.mInvocationMode = "EDIT";
                    // SelectedCells[0] is used only to find the row, so selecting any cell in a
                    // row picks that whole row.
                    int rownbr = dgvNGCBest.SelectedCells[0].RowIndex;
                    DataGridViewRow row = dgvNGCBest.Rows[rownbr];
                    frm.mngcoric = row.Cells["ngcoric"].Value.ToString();
                    frm.mNbr = Convert.ToInt32(row.Cells["nbr"].Value);
                    frm.mconstCode = row.Cells["ConstCode"].Value.ToString();
                    frm.mName = row.Cells["name"].Value.ToString();
                    frm.mtype = row.Cells["type"].Value.ToString();
                    frm.mraHrs = Convert.ToInt32(row.Cells["RAhrs"].Value);
                    frm.mraMins = Convert.ToInt32(row.Cells["RAmins"].Value);
                    frm.mraSecs = Convert.ToDouble(row.Cells["RAsecs"].Value);
                    frm.mdecSign = Convert.ToString(row.Cells["DecSign"].Value);
                    frm.mdecDegs = Convert.ToInt32(row.Cells["DecDegs"].Value);
                    frm.mdecMins = Convert.ToInt32(row.Cells["DecMins"].Value);
                    frm.mdecSecs = Convert.ToDouble(row.Cells["DecSecs"].Value);
                    frm.msize = row.Cells["size"].Value.ToString() ?? "";
                    frm.mmagnitude = row.Cells["magV"].Value.ToString() ?? "";
                    frm.mCaldwellNbr = row.Cells["CaldwellNbr"].Value.ToString() ?? "";
                    frm.mMessierNbr = row.Cells["MsrNbr"].Value.ToString() ?? "";
                    frm.mNotes = row.Cells["notes"].Value.ToString() ?? "";
                    frm.ShowDialog();
                    if (frm.mOK)
                    {
                        row.Cells["ngcoric"].Value = frm.mngcoric;
                        row.Cells["nbr"].Value = frm.mNbr;
                        row.Cells["ConstCode"].Value = frm.mconstCode;
                        row.Cells["name"].Value = frm.mName;
                        row.Cells["type"].Value = frm.mtype;
                        row.Cells["RAhrs"].Value = frm.mraHrs;
                        row.Cells["RAmins"].Value = frm.mraMins;
                        row.Cells["RAsecs"].Value = frm.mraSecs;
                        row.Cells["DecSign"].Value = frm.mdecSign;
                        row.Cells["DecDegs"].Value = frm.mdecDegs;
                        row.Cells["DecMins"].Value = frm.mdecMins;
                        row.Cells["DecSecs"].Value = frm.mdecSecs;
                        row.Cells["size"].Value = frm.msize;
                        row.Cells["magV"].Value = frm.mmagnitude;
                        row.Cells["CaldwellNbr"].Value = frm.mCaldwellNbr;
                        row.Cells["MsrNbr"].Value = frm.mMessierNbr;
                        row.Cells["notes"].Value = frm.mNotes;
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Rereads the list, exactly as the Refresh button does.
        /// </summary>
        private void btnFind_Click(object sender, EventArgs e)
        {
            try
            {
                displayAllNGCBestList();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Passes the current in-memory data set, so unsaved edits are what get exported, not what
        /// is stored on disk.
        /// </summary>
        private void btnExportList_Click(object sender, EventArgs e)
        {
            try
            {
                var xmlhlp = new XMLHelper();
                xmlhlp.exportMeteorListToXML(DataSetNGCBest);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Failures here are shown as a plain message rather than as fatal.
        /// </summary>
        private void btnSave_Click(object sender, EventArgs e)
        {
            try
            {
                // save to disk
                saveAllChanges();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgOK(ex.Message, "");
            }
        }

        /// <summary>
        /// Writes the whole data set back through the data layer and refreshes the chart data.
        /// DGVAnyChanges is cleared only after both steps succeed. If an exception occurs, the flag
        /// stays set, so closing the form still prompts to save.
        /// </summary>
        private void saveAllChanges()
        {
            try
            {
                if (DataSetNGCBest.Tables.Count == 0)
                {
                    AwbMsg.MsgOK("There are no NGC best records", "");
                    return;
                }

                // Validate() runs validation on the focused control, so a cell still being edited
                // is committed before the error check and the write.
                Validate();
                // Any cell with error text blocks the save completely; nothing is written.
                if (doesGridHaveErrors())
                {
                    AwbMsg.MsgOK("Correct errors before attempting a save", "");
                    return;
                }

                dal.writeNGCFinestDStoXML(ref DataSetNGCBest);
                dal.getAllNGCFinestAsChartData(true);  // sets StaticData.XMLNGCBest;
                AwbMsg.MsgOK("All changes saved", "");
                DGVAnyChanges = false;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgOK(ex.Message, "");
            }
        }

        /// <summary>
        /// Scans every cell in every row and stops at the first one with non-empty ErrorText. An
        /// empty grid returns false.
        /// </summary>
        private bool doesGridHaveErrors()
        {
            bool anyErrors = false;
            foreach (DataGridViewRow r in dgvNGCBest.Rows)
            {
                foreach (DataGridViewCell c in r.Cells)
                {
                    if (c.ErrorText.Length > 0)
                    {
                        anyErrors = true;
                        break;
                    }
                }

                if (anyErrors)
                    break;
            }

            return anyErrors;
        }

        /// <summary>
        /// Rebuilds the three display cells from the hidden columns each time a row is painted. For
        /// example, ngcoric "N", nbr 224, RA 0 h 42 m 44.3 s and Dec "+" 41° 16′ 9″ give "NGC 224",
        /// "00:42:44.3" and "+41:16:09.0". Any ngcoric other than "N" is labelled "IC".
        /// </summary>
        private void dgvNGCBest_RowPostPaint(object sender, DataGridViewRowPostPaintEventArgs e)
        {
            try
            {
                string ngcoric = dgvNGCBest.Rows[e.RowIndex].Cells["ngcoric"].Value.ToString();
                string nbr = dgvNGCBest.Rows[e.RowIndex].Cells["nbr"].Value.ToString();
                int ra_hrs = Convert.ToInt32(dgvNGCBest.Rows[e.RowIndex].Cells["RAhrs"].Value);
                int ra_min = Convert.ToInt32(dgvNGCBest.Rows[e.RowIndex].Cells["RAmins"].Value);
                double ra_sec = Convert.ToDouble(dgvNGCBest.Rows[e.RowIndex].Cells["RAsecs"].Value);
                string dec_sign = Convert.ToString(dgvNGCBest.Rows[e.RowIndex].Cells["DecSign"].Value);
                int dec_deg = Convert.ToInt32(dgvNGCBest.Rows[e.RowIndex].Cells["DecDegs"].Value);
                int dec_min = Convert.ToInt32(dgvNGCBest.Rows[e.RowIndex].Cells["DecMins"].Value);
                double dec_sec = Convert.ToDouble(dgvNGCBest.Rows[e.RowIndex].Cells["DecSecs"].Value);
                ngcoric = ngcoric == "N" ? "NGC" : "IC";
                // A value is set only when it differs: setting a cell repaints its row, which
                // would run this handler again without end.
                setIfChanged(dgvNGCBest.Rows[e.RowIndex].Cells["NbrWithNGCorIC"], ngcoric + " " + nbr);
                setIfChanged(dgvNGCBest.Rows[e.RowIndex].Cells["ra"], ra_hrs.ToString("00") + ":" + ra_min.ToString("00") + ":" + ra_sec.ToString("00.0"));
                setIfChanged(dgvNGCBest.Rows[e.RowIndex].Cells["dec"], dec_sign + dec_deg.ToString("00") + ":" + dec_min.ToString("00") + ":" + dec_sec.ToString("00.0"));
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Uses object.Equals, so a cell already holding an equal string is left alone. A null cell
        /// value against any string counts as a change.
        /// </summary>
        private static void setIfChanged(DataGridViewCell pCell, string pValue)
        {
            if (!Equals(pCell.Value, pValue))
                pCell.Value = pValue;
        }

        /// <summary>
        /// Checks both for no tables and for an empty grid, because either case leaves no current
        /// row to delete.
        /// </summary>
        private void btnDelete_Click(object sender, EventArgs e)
        {
            try
            {
                if (DataSetNGCBest.Tables.Count == 0 || dgvNGCBest.Rows.Count == 0)
                {
                    AwbMsg.MsgOK("There are no NGC best records to delete", "");
                    return;
                }

                // Deleting the bound row takes it from the in-memory table only. The file
                // keeps the record until Save, which closing the form then offers.
                ((DataRowView)dgvNGCBest.CurrentRow.DataBoundItem).Delete();
                // Set explicitly because deleting a row raises no CellValueChanged, so the handler
                // below would never mark this change.
                DGVAnyChanges = true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// importNGCBest reports success as a bool. Only on success are the chart data and the grid
        /// reloaded, which drops unsaved in-memory edits. On failure, both are left as they were.
        /// </summary>
        private void btnImportList_Click(object sender, EventArgs e)
        {
            try
            {
                if (xmlhlp.importNGCBest())
                {
                    // save data and update underlying static data to use.
                    dal.getAllNGCFinestAsChartData(true);
                    displayAllNGCBestList();
                    AwbMsg.MsgOK("Successfully loaded data from export file", "");
                }
                else
                    AwbMsg.MsgOK("Data not loaded due to data format errors in the file", "Error");
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// For example, changing a name through btnEdit_Click sets the flag, while RowPostPaint
        /// writing the RA text does not, because RA has no DataPropertyName.
        /// </summary>
        private void dgvNGCBest_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            // Only the bound columns hold the file's values; NbrWithNGCorIC, RA and Dec are
            // display copies set on each paint.
            if (dgvNGCBest.Columns[e.ColumnIndex].DataPropertyName.Length > 0)
                DGVAnyChanges = true;
        }
    }
}
