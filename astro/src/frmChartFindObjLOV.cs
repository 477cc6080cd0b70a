/*
 * Shows a read-only pick list of one kind of sky object, chosen by lovObject, and hands the picked
 * row's number or name, constellation code, right ascension and declination back to the caller
 * through read-only properties. The caller sets lovObject before the form loads. frmLOV_Load then
 * sets the window title and calls populateGrid, which queries the data layer, copies each record
 * into an eight-column LOVList row and binds the grid. OK, or a double-click on the grid, copies
 * the current row into the output fields and closes the form; Cancel blanks those fields and
 * closes it. Each handler catches its exceptions and reports them through AwbMsg.MsgFatal with its
 * own method name.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using EvroRio;
using System.Data;
using System.Reflection;
using System.Windows.Forms;

namespace astro
{

    public partial class frmChartFindObjLOV
    {
        /// <summary>
        /// Supplies every list shown here, with one query per LOVtype branch in populateGrid.
        /// </summary>
        private readonly DataAccessLayer dal = new DataAccessLayer();
        /// <summary>
        /// Called once per populateGrid run to prepare dgvLOV before the eight columns are added.
        /// </summary>
        private readonly BasDataGridUtils dataGrid = new BasDataGridUtils();
        /// <summary>
        /// Backing field of lovObject. If it is never set it holds LOVtype.messier, because that
        /// member is 0, so the form then lists Messier objects.
        /// </summary>
        private LOVtype _showLOVtype;

        /// <summary>
        /// Output values set by btnOK_Click from the hidden col7 and col8 cells and reset to 0 by
        /// btnCancel_Click; they are meant to be read after the form has closed.
        /// </summary>
        private double _ra;
        private double _dec;
        /// <summary>
        /// Both start as "". Closing the window any way other than OK or Cancel leaves whatever an
        /// earlier OK on the same instance stored here.
        /// </summary>
        private string _outObjectNbr = "";
        private string _outObjectConstCode = "";
        public double RA
        {
            get
            {
                return _ra;
            }
        }
        public double Dec
        {
            get
            {
                return _dec;
            }
        }

        /// <summary>
        /// Holds the first grid column of the picked row, trimmed: the catalogue number, or the
        /// name for stars and quasars, with any "NGC " or "IC " prefix removed for those two types.
        /// </summary>
        public string outObjectNbr
        {
            get
            {
                return _outObjectNbr;
            }
        }

        public string outObjectConstCode
        {
            get
            {
                return _outObjectConstCode;
            }
        }

        /// <summary>
        /// Must be set before the form is shown, because frmLOV_Load reads it to choose both the
        /// title and the query, and btnOK_Click reads it again to decide whether to strip the
        /// NGC/IC prefix.
        /// </summary>
        public LOVtype lovObject
        {
            get
            {
                return _showLOVtype;
            }
            set
            {
                _showLOVtype = value;
            }
        }

        public frmChartFindObjLOV()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Runs on the form's Load event. A lovObject value outside the six members matches no
        /// case, so the title stays "List Of Values" from the designer and populateGrid takes its
        /// default branch.
        /// </summary>
        private void frmLOV_Load(object sender, EventArgs e)
        {
            try
            {

                switch (lovObject)
                {
                    case LOVtype.messier:
                        Text = "Messier Objects";
                        break;
                    case LOVtype.caldwell:
                        Text = "Caldwell Objects";
                        break;
                    case LOVtype.NGC:
                        Text = "NGC Objects";
                        break;
                    case LOVtype.IC:
                        Text = "IC Objects";
                        break;
                    case LOVtype.Quasar:
                        Text = "Bright Quasars";
                        break;
                    case LOVtype.StarName:
                        Text = "Bright Stars";
                        break;
                }

                // The wait cursor covers the query and the grid build. populateGrid catches its
                // own exceptions, so the default cursor is restored even when loading fails.
                Cursor.Current = Cursors.WaitCursor;
                populateGrid(_showLOVtype);
                Cursor.Current = Cursors.Default;

            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Rebuilds dgvLOV from scratch for pType. Each branch turns its records into LOVList rows
        /// and marks which column indexes are shown and what their headers say. The shared code
        /// after the switch then creates col1 to col8, binds calLOV and lets the last visible
        /// column fill the spare width.
        /// </summary>
        private void populateGrid(LOVtype pType)
        {
            try
            {
                List<LOVList> calLOV = new List<LOVList>();
                // Entry i of both arrays describes grid column "col" + (i + 1). Every column
                // starts hidden with an empty header, so a branch only sets the columns it shows.
                bool[] visCol = { false, false, false, false, false, false, false, false };
                string[] calColNames = { "", "", "", "", "", "", "", "" };
                var ngc = new NGC2021();

                // Detaches the previous list before the grid is set up again and its columns are
                // added.
                dgvLOV.DataSource = null;
                dataGrid.initReadOnlyDataViewGrid(dgvLOV, true);

                using (new DataSet())
                {
                    switch (pType)
                    {
                        case LOVtype.StarName:
                            {
                                // Stars come back sorted by magV ascending, so the brightest
                                // (lowest magnitude) come first.
                                var ds = dal.getAllBrightestStarsAsFilteredList("", "", "magV", "ASC");
                                foreach (BrightestStarsList row in ds)
                                {
                                    // A missing name becomes "", so btnOK_Click still finds a
                                    // value to call ToString on in cell 0.
                                    var col1 = row.name ?? "";
                                    var col2 = row.ConstCode;
                                    var col3 = row.magV.ToString();
                                    var col4 = "";
                                    var col5 = "";
                                    var col6 = "";
                                    var col7 = row.ra.ToString();
                                    var col8 = row.dec.ToString();
                                    var Lov = new LOVList(col1, col2, col3, col4, col5, col6, col7, col8);
                                    calLOV.Add(Lov);
                                }

                                // what columns to show in grid below
                                visCol[0] = true;
                                // Only col1 to col3 are shown for stars, so the fill step below
                                // stretches col3, "Mag".
                                visCol[1] = true;
                                visCol[2] = true;
                                visCol[3] = false;

                                calColNames[0] = "Name";
                                calColNames[1] = "Constellation";
                                calColNames[2] = "Mag";
                                break;
                            }

                        case LOVtype.Quasar:
                            {
                                // Quasars are sorted by magV ascending and also show their
                                // distance and notes in col4 and col5.
                                var ds1 = dal.getAllBrightQuasarsAsFilteredList("magV", "ASC", "");
                                foreach (QuasarsList row in ds1)
                                {
                                    var col1 = row.name ?? "";
                                    var col2 = row.constCode;
                                    var col3 = row.magV.ToString();
                                    var col4 = row.dist;
                                    var col5 = row.notes;
                                    var col6 = "";
                                    var col7 = row.ra.ToString();
                                    var col8 = row.dec.ToString();
                                    var Lov = new LOVList(col1, col2, col3, col4, col5, col6, col7, col8);
                                    calLOV.Add(Lov);
                                }

                                // what columns to show in grid below
                                visCol[0] = true;
                                visCol[1] = true;
                                visCol[2] = true;
                                visCol[3] = true;
                                visCol[4] = true;

                                calColNames[0] = "Name";
                                calColNames[1] = "Constellation";
                                calColNames[2] = "Mag";
                                calColNames[3] = "Dist (mly)";
                                calColNames[4] = "Notes";
                                break;
                            }

                        case LOVtype.messier:
                            {
                                // Messier numbers are turned into text for col1, which btnOK_Click
                                // returns as outObjectNbr; for example, 31 becomes "31".
                                var ds4 = dal.getAllMessierAsFilteredList("", "", "", "nbr", "ASC");

                                foreach (MessierList row in ds4)
                                {
                                    var col1 = row.nbr.ToString();
                                    var col2 = row.constCode;
                                    var col3 = row.type;
                                    var col4 = row.magV.ToString();
                                    var col5 = row.notes;
                                    var col6 = "";
                                    var col7 = row.ra.ToString();
                                    var col8 = row.dec.ToString();
                                    var Lov = new LOVList(col1, col2, col3, col4, col5, col6, col7, col8);
                                    calLOV.Add(Lov);
                                }

                                // what columns to show in grid below
                                visCol[0] = true;
                                visCol[1] = true;
                                visCol[2] = true;
                                visCol[3] = true;
                                visCol[4] = true;

                                calColNames[0] = "Nbr";
                                calColNames[1] = "Constellation";
                                calColNames[2] = "Type";
                                calColNames[3] = "Magnitude";
                                calColNames[4] = "Notes";

                                break;
                            }

                        case LOVtype.caldwell:
                            {
                                // Same shape as the Messier branch, with the same five visible
                                // columns and headers.
                                var ds4 = dal.getAllCaldwellAsFilteredList("", "", "", "nbr", "ASC");

                                foreach (CaldwellList row in ds4)
                                {
                                    var col1 = row.nbr.ToString();
                                    var col2 = row.constCode;
                                    var col3 = row.type;
                                    var col4 = row.magV.ToString();
                                    var col5 = row.notes;
                                    var col6 = "";
                                    var col7 = row.ra.ToString();
                                    var col8 = row.dec.ToString();
                                    var Lov = new LOVList(col1, col2, col3, col4, col5, col6, col7, col8);
                                    calLOV.Add(Lov);
                                }

                                // what columns to show in grid below
                                visCol[0] = true;
                                visCol[1] = true;
                                visCol[2] = true;
                                visCol[3] = true;
                                visCol[4] = true;

                                calColNames[0] = "Nbr";
                                calColNames[1] = "Constellation";
                                calColNames[2] = "Type";
                                calColNames[3] = "Magnitude";
                                calColNames[4] = "Notes";

                                break;
                            }

                        case LOVtype.NGC:
                            {
                                // NGC and IC share one query and one row type, and differ only in
                                // the second argument: "N" here and "I" in the IC branch. nbr and
                                // magV are passed on as they are, without ToString.
                                var ds3 = dal.getAllNGC2021AsFilteredList("", "N", "", "", "nbr", "ASC");
                                foreach (NGCList row in ds3)
                                {
                                    var col1 = row.nbr;
                                    var col2 = row.constCode;
                                    var col3 = row.type;
                                    var col4 = row.magV;
                                    var col5 = row.notes;
                                    var col6 = "";
                                    var col7 = row.ra.ToString();
                                    var col8 = row.dec.ToString();
                                    var Lov = new LOVList(col1, col2, col3, col4, col5, col6, col7, col8);
                                    calLOV.Add(Lov);
                                }

                                visCol[0] = true;
                                visCol[1] = true;
                                visCol[2] = true;
                                visCol[3] = true;
                                visCol[4] = true;

                                calColNames[0] = "Nbr";
                                calColNames[1] = "Constellation";
                                calColNames[2] = "Type";
                                calColNames[3] = "Magnitude";
                                calColNames[4] = "Notes";

                                break;
                            }
                        case LOVtype.IC:
                            {
                                // Same as the NGC branch except for "I", so numbers shown here may
                                // carry an "IC " prefix that btnOK_Click removes.
                                var ds3 = dal.getAllNGC2021AsFilteredList("", "I", "", "", "nbr", "ASC");
                                foreach (NGCList row in ds3)
                                {
                                    var col1 = row.nbr;
                                    var col2 = row.constCode;
                                    var col3 = row.type;
                                    var col4 = row.magV;
                                    var col5 = row.notes;
                                    var col6 = "";
                                    var col7 = row.ra.ToString();
                                    var col8 = row.dec.ToString();
                                    var Lov = new LOVList(col1, col2, col3, col4, col5, col6, col7, col8);
                                    calLOV.Add(Lov);
                                }

                                visCol[0] = true;
                                visCol[1] = true;
                                visCol[2] = true;
                                visCol[3] = true;
                                visCol[4] = true;

                                calColNames[0] = "Nbr";
                                calColNames[1] = "Constellation";
                                calColNames[2] = "Type";
                                calColNames[3] = "Magnitude";
                                calColNames[4] = "Notes";

                                break;
                            }

                        // Any other value leaves calLOV empty and every visCol entry false, so the
                        // grid gets eight hidden columns and none of them is set to fill.
                        default:
                            AwbMsg.MsgOK("Invalid type passed to FrmChartFindObjLOV", "");
                            break;
                    }
                }

                // Adds col1 to col8 in index order, so cell index i lines up with LOVList member
                // col(i+1); btnOK_Click relies on this when it reads cells 0, 1, 6 and 7. Hidden
                // columns are still created, which is why RA and Dec exist in cells 6 and 7
                // although they are never shown.
                for (var i = 0; i <= 7; i++)
                {
                    var colIdx = dgvLOV.Columns.Add("col" + (i + 1).ToString(CultureInfo.InvariantCulture), calColNames[i]);
                    // DataPropertyName ties this column to the LOVList member of the same name
                    // once DataSource is set below.
                    dgvLOV.Columns[colIdx].DataPropertyName = "col" + (i + 1).ToString(CultureInfo.InvariantCulture);

                    dgvLOV.Columns[colIdx].Visible = visCol[i];
                }

                dgvLOV.DataSource = calLOV;

                // resize DataGrid.  
                dgvLOV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);


                // SIZE COLUMN to show entire text
                if (visCol[7] == true)
                {
                    // After AutoResizeColumns sizes every column to its content, this chain sets
                    // only the highest-index visible column to Fill, so it takes the remaining
                    // width. For example, for quasars visCol[4] is the highest true entry, so col5
                    // "Notes" fills; visCol[5] to visCol[7] are never set true by any branch.
                    dgvLOV.Columns["col8"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill; // last column
                }
                else if (visCol[6] == true)
                {
                    dgvLOV.Columns["col7"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill; // last column
                }
                else if (visCol[5] == true)
                {
                    dgvLOV.Columns["col6"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;   // last column
                }
                else if (visCol[4] == true)
                {
                    dgvLOV.Columns["col5"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;  // last column
                }
                else if (visCol[3] == true)
                {
                    dgvLOV.Columns["col4"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;  //last column
                }
                else if (visCol[2] == true)
                {
                    dgvLOV.Columns["col3"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill; // last column
                }
                else if (visCol[1] == true)
                {
                    dgvLOV.Columns["col2"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                }
                else if (visCol[0] == true)
                {
                    dgvLOV.Columns["col1"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                }
                dgvLOV.Focus();  // needed so that pressing ENTER key returns first select row.
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }

        }

        /// <summary>
        /// Reads the grid's current row. If the list is empty, CurrentRow is null; the resulting
        /// exception is reported by the catch, Close is not reached and the form stays open.
        /// </summary>
        private void btnOK_Click(object sender, EventArgs e)
        {
            try
            {
                _outObjectNbr = dgvLOV.CurrentRow.Cells[0].Value.ToString();
                _outObjectConstCode = dgvLOV.CurrentRow.Cells[1].Value.ToString(); // column 2 is constellation

                // Uses a non-short-circuit "|", which gives the same result as "||" here. Example:
                // "NGC 224" becomes "224" and "IC 434" becomes "434"; the Trim calls below then
                // remove any leftover spaces.
                if (lovObject == LOVtype.NGC | lovObject == LOVtype.IC)
                {
                    _outObjectNbr = _outObjectNbr.Replace("NGC ", "");
                    _outObjectNbr = _outObjectNbr.Replace("IC ", "");
                }

                _outObjectNbr = _outObjectNbr.Trim();
                _outObjectConstCode = _outObjectConstCode.Trim();

                // Every LOVtype member passes this test, so the else branch is reached only for a
                // value cast from outside the enum.
                if (lovObject == LOVtype.messier | lovObject == LOVtype.caldwell | lovObject == LOVtype.NGC | lovObject == LOVtype.IC | lovObject == LOVtype.StarName | lovObject == LOVtype.Quasar)
                {
                    // If the text cannot be parsed, the exception is caught and the form stays
                    // open, but _outObjectNbr and _outObjectConstCode have already been
                    // overwritten by this click.
                    _ra = Convert.ToDouble(dgvLOV.CurrentRow.Cells[6].Value);
                    _dec = Convert.ToDouble(dgvLOV.CurrentRow.Cells[7].Value);
                }
                else
                {
                    _ra = 0d;
                    _dec = 0d;
                    AwbMsg.MsgOK("Error", "Invalid object type");
                }
                Close();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// A double-click on the grid runs the OK path for whichever row is current, so it closes
        /// the form just as OK does.
        /// </summary>
        private void dgvLOV_DoubleClick(object sender, EventArgs e)
        {
            try
            {
                btnOK_Click(sender, e);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Blanks all four outputs before closing, so values left by an earlier OK on the same
        /// instance do not reach the caller.
        /// </summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            try
            {
                _outObjectNbr = "";
                _outObjectConstCode = "";
                _ra = 0d;
                _dec = 0d;
                Close();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// messier is 0 and the other members follow in order as 1 to 5; only these six values
        /// match a case in frmLOV_Load and populateGrid.
        /// </summary>
        public enum LOVtype
        {
            messier = 0,   
            caldwell,
            NGC,
            IC,
            StarName,
            Quasar
        }
    }
}
