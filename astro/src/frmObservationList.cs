/*
 * Maintains the user's observation list: a read-only grid bound to a DataSet from DataAccessLayer,
 * with dialogs for adding, editing and picking codes, and an altitude/azimuth chart for the object
 * on the current row. Load works out today's sun rise and set, builds the chart and fills the grid
 * through displayAllObservationList, which refresh, add and import also call to replace the
 * DataSet. Changes made by the list-of-values buttons or the edit dialog live only in
 * DataSetMyObjects until saveAllChanges writes them back. DGVAnyChanges, raised by
 * CellValueChanged, drives the save prompt on closing. Cell and row checks record problems in
 * ErrorText, and a save is refused while any cell still carries one; new records bypass the
 * DataSet and go straight to the file through XMLHelper before a reload.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using ObneFen;
using EvroRio;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace astro
{
    public partial class frmObservationList
    {
        /// <summary>
        /// Builds the controls and attaches every grid, button and form event handler through
        /// InitializeComponent; the data, the chart and the sun times are only set up later, in
        /// frmObservationList_Load.
        /// </summary>
        public frmObservationList()
        {
            InitializeComponent();
            DataSetMyObjects = _DataSetMyObjects;
        }

        /// <summary>
        /// Shared converter used by isDecGood and MyObjectsDataGridView_RowEnter to turn three-part
        /// RA and Dec values into a single decimal number through HmsToDecimal.
        /// </summary>
        private readonly Calculatiions calc = new Calculatiions();
        /// <summary>
        /// Starts as an empty 24 by 3 float array. Each time a named row is entered it is replaced
        /// by the array GetRADec12to12AltAz returns, which is then handed to the chart as its
        /// points.
        /// </summary>
        private Array _altAzarray = Array.CreateInstance(typeof(float), 24, 3);
        /// <summary>
        /// Computes the altitude/azimuth points for the object on the row being entered.
        /// </summary>
        private readonly AltAzData altAzData = new AltAzData();
        /// <summary>
        /// Holds today's sun rise and set after frmObservationList_Load calls SunRiseSet. RowEnter
        /// reuses those same values for every chart it draws, so they are not recomputed while the
        /// form stays open.
        /// </summary>
        private readonly Sun sun = new Sun();
        /// <summary>
        /// Supplies the list as a DataSet, writes it back on save, and is asked to reload its own
        /// list through getAllObservationList(true) after each add, edit, save and successful
        /// import.
        /// </summary>
        private readonly DataAccessLayer dal = new DataAccessLayer();
        /// <summary>
        /// Used only by btnAdd_Click; the export and import handlers create their own XMLHelper
        /// instead.
        /// </summary>
        private readonly XMLHelper xmlh = new XMLHelper();
        /// <summary>
        /// True once any grid cell value has changed since the last load or save.
        /// MyObjectsDataGridView_CellValueChanged is the only place that sets it to true, and
        /// frmMaintainMyObjects_FormClosing reads it to decide whether to offer a save.
        /// </summary>
        private bool DGVAnyChanges;

        /// <summary>
        /// Runs once when the form loads. The chart and the sun times must exist before the grid is
        /// filled, because MyObjectsDataGridView_RowEnter reads both _drawAltAzGraph and sun as
        /// soon as a row is entered. Any failure is reported through AwbMsg.MsgFatal and leaves the
        /// remaining setup steps undone.
        /// </summary>
        private void frmObservationList_Load(object sender, EventArgs e)
        {
            try
            {
                My.MyProject.Forms.frmMDI.utlCenterForm(this, true);
                // Daylight saving is passed on as 1 or 0 for today in the user's time zone;
                // RowEnter repeats the same test for each object's curve.
                int sunDst = 0;
                if ((bool)globalSettings.UserTZInfo.IsDaylightSavingTime(DateTime.Today))
                    sunDst = 1;
                sun.SunRiseSet(DateTime.Today, sunDst, globalSettings.UserTZ.TotalHours, globalSettings.UserLongitude, globalSettings.UserLatitude);
                // Wraps the altAzGraph picture box with the colours held in globalSettings; the
                // title given here is replaced by the object's name once a named row is entered.
                _drawAltAzGraph = new AltAzGraph(ref altAzGraph, "Messier Altitude / Azimuth", globalSettings.ColourAltAzGraphBorderLine, globalSettings.ColourAltAzGphBackground, globalSettings.ColourAltAzGph3DBorder, globalSettings.ColourAltAzGraphDataLines, globalSettings.ColourAltAzGraphContainerBackgroundStart, globalSettings.ColourAltAzGraphContainerBackgroundEnd, globalSettings.ColourAltAzGraphNight, globalSettings.ColourAltAzAltGraphLabel);
                // Prepares the chart with today's sun rise and set before any object curve is
                // plotted.
                _drawAltAzGraph.Init12to12AltAzChart((double)sun.RiseDblHorizon, (double)sun.SetDblHorizon, false, false, false);
                displayAllObservationList();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Replaces the grid's data with a fresh DataSet from dal and rebuilds its columns. Clear
        /// empties the old DataSet first, so edits not yet saved are discarded and DGVAnyChanges is
        /// reset without any prompt; refresh, add and import all go through this. When dal returns
        /// a DataSet with no tables the method stops early, and on a refresh the grid is then left
        /// on the old DataSet, now without rows.
        /// </summary>
        private void displayAllObservationList()
        {
            try
            {
                DataSetMyObjects.Clear();
                DataSetMyObjects = dal.getMyObjectsAsDataSet();
                DGVAnyChanges = false;
                if (DataSetMyObjects.Tables.Count == 0)
                    return;
                // The list-of-values buttons come off while the grid rebinds: left on, they stand
                // first and a row is entered before its bound columns are back.
                foreach (string lov in new[] { "ConstCodeLOV", "TypeCodeLOV" })
                {
                    if (MyObjectsDataGridView.Columns[lov] != null)
                        MyObjectsDataGridView.Columns.Remove(lov);
                }
                // The rows come from the table named row, and the grid creates one column per
                // field of that table. The header and width lines below look columns up by these
                // field names, so a missing field throws there and the error goes to
                // AwbMsg.MsgFatal.
                MyObjectsDataGridView.DataSource = (object)DataSetMyObjects;
                MyObjectsDataGridView.DataMember = "row";
                // The list-of-values buttons beside the constellation and the type, which
                // CCDDataGridView_CellClick answers with FrmLOV.
                foreach (var (lov, beside) in new[] { ("ConstCodeLOV", "ConstCode"), ("TypeCodeLOV", "type") })
                {
                    // Each button goes straight after its partner column. For example, with
                    // ConstCode at index 1 the button lands at index 2 and every later column
                    // shifts one place right, which is why type is looked up by name rather than
                    // by position.
                    MyObjectsDataGridView.Columns.Insert(MyObjectsDataGridView.Columns[beside].Index + 1, new DataGridViewButtonColumn { Name = lov, HeaderText = "", Width = 20 });
                }
                // Headers and widths are set by column name, so they hold whatever positions the
                // button inserts or a user reordering leave the columns in.
                MyObjectsDataGridView.Columns["name"].HeaderText = "Name";
                MyObjectsDataGridView.Columns["ConstCode"].HeaderText = "Constellation";
                MyObjectsDataGridView.Columns["type"].HeaderText = "Type";
                MyObjectsDataGridView.Columns["RAhrs"].HeaderText = "RA Hrs";
                MyObjectsDataGridView.Columns["RAmins"].HeaderText = "Mins";
                MyObjectsDataGridView.Columns["RAsecs"].HeaderText = "Secs";
                MyObjectsDataGridView.Columns["DecSign"].HeaderText = "Dec Sign";
                MyObjectsDataGridView.Columns["DecDegs"].HeaderText = "Degs";
                MyObjectsDataGridView.Columns["DecMins"].HeaderText = "Mins";
                MyObjectsDataGridView.Columns["DecSecs"].HeaderText = "Secs";
                MyObjectsDataGridView.Columns["magV"].HeaderText = "Mag";
                MyObjectsDataGridView.Columns["size"].HeaderText = "size";
                MyObjectsDataGridView.Columns["dist"].HeaderText = "Distance";
                MyObjectsDataGridView.Columns["ImagingNotes"].HeaderText = "Imaging Notes";
                MyObjectsDataGridView.Columns["ObservationNotes"].HeaderText = "Observation Notes";
                MyObjectsDataGridView.Columns["name"].Width = 100;
                MyObjectsDataGridView.Columns["ConstCode"].Width = 100;
                MyObjectsDataGridView.Columns["type"].Width = 60;
                MyObjectsDataGridView.Columns["RAhrs"].Width = 40;
                MyObjectsDataGridView.Columns["RAmins"].Width = 50;
                MyObjectsDataGridView.Columns["RAsecs"].Width = 50;
                MyObjectsDataGridView.Columns["DecSign"].Width = 50;
                MyObjectsDataGridView.Columns["DecDegs"].Width = 50;
                MyObjectsDataGridView.Columns["DecMins"].Width = 50;
                MyObjectsDataGridView.Columns["DecSecs"].Width = 50;
                MyObjectsDataGridView.Columns["magV"].Width = 50;
                MyObjectsDataGridView.Columns["size"].Width = 50;
                MyObjectsDataGridView.Columns["dist"].Width = 75;
                MyObjectsDataGridView.Columns["ImagingNotes"].Width = 500;
                MyObjectsDataGridView.Columns["ObservationNotes"].Width = 500;
                // Rows are shown sorted by designation, ascending.
                MyObjectsDataGridView.Sort((DataGridViewColumn)MyObjectsDataGridView.Columns["name"], ListSortDirection.Ascending);
                MyObjectsDataGridView.Refresh();
                // Cleared a second time after the rebinding, so that any CellValueChanged raised
                // while the grid filled or sorted does not count as a user change.
                DGVAnyChanges = false;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Checks one cell as focus leaves it and marks problems only through that cell's
        /// ErrorText. e.Cancel is never set, so focus still moves, and it falls to
        /// ccdDataGridView_RowValidating or the save to stop bad data. Column names are compared
        /// case-sensitively, and the checks run in sequence, each later message overwriting an
        /// earlier one.
        /// </summary>
        private void ccdDataGridView_CellValidating(object sender, DataGridViewCellValidatingEventArgs e)
        {
            try
            {
                string strValueEntered = "";
                strValueEntered = e.FormattedValue.ToString() ?? "";
                // Clearing first lets a corrected value drop a message left by an earlier check.
                MyObjectsDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].ErrorText = (string)null;
                if (Operators.CompareString(MyObjectsDataGridView.Columns[e.ColumnIndex].Name, "name", false) == 0 && strValueEntered.Length == 0)
                    MyObjectsDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].ErrorText = "Please enter a Designation";
                if (Operators.CompareString(MyObjectsDataGridView.Columns[e.ColumnIndex].Name, "type", false) == 0 && strValueEntered.Length == 0)
                    MyObjectsDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].ErrorText = "Please enter the object type (click the List of Values Button for valid codes)";
                if (Operators.CompareString(MyObjectsDataGridView.Columns[e.ColumnIndex].Name, "RAhrs", false) == 0 && strValueEntered.Length == 0)
                    MyObjectsDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].ErrorText = "Please enter RA hours";
                if (Operators.CompareString(MyObjectsDataGridView.Columns[e.ColumnIndex].Name, "RAmins", false) == 0 && strValueEntered.Length == 0)
                    MyObjectsDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].ErrorText = "Please enter RA minutes";
                if (Operators.CompareString(MyObjectsDataGridView.Columns[e.ColumnIndex].Name, "RAsecs", false) == 0 && strValueEntered.Length == 0)
                    MyObjectsDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].ErrorText = "Please enter RA seconds";
                if (Operators.CompareString(MyObjectsDataGridView.Columns[e.ColumnIndex].Name, "DecSign", false) == 0 && strValueEntered.Length == 0)
                    MyObjectsDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].ErrorText = "Please enter Dec sign (+ or -)";
                if (Operators.CompareString(MyObjectsDataGridView.Columns[e.ColumnIndex].Name, "DecDegs", false) == 0 && strValueEntered.Length == 0)
                    MyObjectsDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].ErrorText = "Please enter Dec degrees";
                if (Operators.CompareString(MyObjectsDataGridView.Columns[e.ColumnIndex].Name, "DecMins", false) == 0 && strValueEntered.Length == 0)
                    MyObjectsDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].ErrorText = "Please enter Dec mins";
                // Also true for an empty sign, so an empty DecSign ends with this message in place
                // of the one set just above.
                if (Operators.CompareString(MyObjectsDataGridView.Columns[e.ColumnIndex].Name, "DecSign", false) == 0 && Operators.CompareString(strValueEntered, "+", false) != 0 && Operators.CompareString(strValueEntered, "-", false) != 0)
                    MyObjectsDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].ErrorText = "Dec sign must be + or -";
                // Magnitude may be left empty; a non-empty value must parse as a float with "." as
                // the decimal separator, so "4.5" passes on every locale.
                if (Operators.CompareString(MyObjectsDataGridView.Columns[e.ColumnIndex].Name, "magV", false) == 0 && strValueEntered.Length > 0)
                {
                    try
                    {
                        float.Parse(strValueEntered, CultureInfo.InvariantCulture);
                    }
                    catch (FormatException)
                    {
                        MyObjectsDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].ErrorText = "Invalid format - Mag must be a number";
                    }
                }
                // Worked case for an empty RAhrs: the empty check above sets "Please enter RA
                // hours". int.Parse then throws FormatException and the integer message replaces
                // it, and Convert.ToInt32 throws again, leaving the "must be greater than 0"
                // format message. A value too large for int raises OverflowException, which
                // neither inner catch takes, so it reaches AwbMsg.MsgFatal. DecSecs has no
                // separate empty check and depends on this block alone.
                if ((Operators.CompareString(MyObjectsDataGridView.Columns[e.ColumnIndex].Name, "RAhrs", false) == 0 | Operators.CompareString(MyObjectsDataGridView.Columns[e.ColumnIndex].Name, "RAmins", false) == 0 | Operators.CompareString(MyObjectsDataGridView.Columns[e.ColumnIndex].Name, "RAsecs", false) == 0 | Operators.CompareString(MyObjectsDataGridView.Columns[e.ColumnIndex].Name, "DecDegs", false) == 0 | Operators.CompareString(MyObjectsDataGridView.Columns[e.ColumnIndex].Name, "DecMins", false) == 0) | Operators.CompareString(MyObjectsDataGridView.Columns[e.ColumnIndex].Name, "DecSecs", false) == 0)
                {
                    try
                    {
                        int.Parse(strValueEntered, CultureInfo.InvariantCulture);
                    }
                    catch (FormatException)
                    {
                        MyObjectsDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].ErrorText = "Invalid format - " + MyObjectsDataGridView.Columns[e.ColumnIndex].Name + " must be an integer";
                    }
                    try
                    {
                        // A negative integer such as -5 parses, so only this comparison catches
                        // it; zero is accepted.
                        if (Convert.ToInt32(strValueEntered, CultureInfo.InvariantCulture) < 0)
                            MyObjectsDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].ErrorText = MyObjectsDataGridView.Columns[e.ColumnIndex].Name + " must br greater than 0";
                    }
                    catch (FormatException)
                    {
                        MyObjectsDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].ErrorText = "Invalid format - " + MyObjectsDataGridView.Columns[e.ColumnIndex].Name + " must be greater than 0";
                    }
                }
                // An empty constellation is allowed; a non-empty one must pass
                // validateCodes.validateConstCode.
                if (Operators.CompareString(MyObjectsDataGridView.Columns[e.ColumnIndex].Name, "ConstCode", false) == 0 && strValueEntered.Length > 0)
                {
                    string RetVal = "";
                    if (!validateCodes.validateConstCode(strValueEntered, ref RetVal))
                        MyObjectsDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].ErrorText = "Invalid constellation code - click the List of Values Button for valid codes";
                }
                // Unlike the constellation, the type is passed to validateDSOType even when empty,
                // and it is checked against the codes for the observation list.
                if (Operators.CompareString(MyObjectsDataGridView.Columns[e.ColumnIndex].Name, "type", false) == 0 && !validateCodes.validateDSOType(strValueEntered, validateCodes.DSOtype.observationList))
                    MyObjectsDataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex].ErrorText = "Invalid object type code - click the List of Values Button for valid codes";
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Handles values the bound DataSet cannot accept, such as text in a numeric column. After
        /// the message, ThrowException is cleared so the grid swallows the exception and the user
        /// can change or escape the edit.
        /// </summary>
        private void ccdDataGridView_DataError(object sender, DataGridViewDataErrorEventArgs e)
        {
            try
            {
                AwbMsg.MsgOK("Data Error, please change value or cancel editing via the Escape Key. \r\n\r\nError Text: " + e.Exception.Message);
                e.ThrowException = false;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Checks a whole row before focus leaves it, but only when the current row has uncommitted
        /// changes; a clean row passes at once with its row message cleared. The checks are joined
        /// with short-circuit ||, so the first failure sets its messages and e.Cancel, keeping the
        /// user on the row, and the later checks are skipped. For example, a row with an empty name
        /// and an RA hour of 30 reports only the missing designation.
        /// </summary>
        private void ccdDataGridView_RowValidating(object sender, DataGridViewCellCancelEventArgs e)
        {
            try
            {
                DataGridViewRow dgvRow = MyObjectsDataGridView.Rows[e.RowIndex];
                MyObjectsDataGridView.Rows[e.RowIndex].ErrorText = (string)null;
                if (!MyObjectsDataGridView.IsCurrentRowDirty)
                    return;
                // Cells are looked up by column name because the inserted list-of-values buttons
                // shift column positions.
                DataGridViewCell dgvCellDesignation = dgvRow.Cells[MyObjectsDataGridView.Columns["name"].Index];
                DataGridViewCell dgvCellConstellation = dgvRow.Cells[MyObjectsDataGridView.Columns["ConstCode"].Index];
                DataGridViewCell dgvCellRaHrs = dgvRow.Cells[MyObjectsDataGridView.Columns["RAhrs"].Index];
                DataGridViewCell dgvCellRaMins = dgvRow.Cells[MyObjectsDataGridView.Columns["RAmins"].Index];
                DataGridViewCell dgvCellRaSecs = dgvRow.Cells[MyObjectsDataGridView.Columns["RAsecs"].Index];
                DataGridViewCell dgvCellDecSgn = dgvRow.Cells[MyObjectsDataGridView.Columns["DecSign"].Index];
                DataGridViewCell dgvCellDecDegs = dgvRow.Cells[MyObjectsDataGridView.Columns["DecDegs"].Index];
                DataGridViewCell dgvCellDecMins = dgvRow.Cells[MyObjectsDataGridView.Columns["DecMins"].Index];
                DataGridViewCell dgvCellDecSecs = dgvRow.Cells[MyObjectsDataGridView.Columns["DecSecs"].Index];
                DataGridViewCell dgvCellMag = dgvRow.Cells[MyObjectsDataGridView.Columns["magV"].Index];
                DataGridViewCell dgvCellDistance = dgvRow.Cells[MyObjectsDataGridView.Columns["dist"].Index];
                DataGridViewCell dgvCellSize = dgvRow.Cells[MyObjectsDataGridView.Columns["size"].Index];
                DataGridViewCell dgvCellType = dgvRow.Cells[MyObjectsDataGridView.Columns["type"].Index];
                // isDecGood runs only after degrees, minutes and seconds have each passed their
                // own check, so it always receives three valid integers; the type is checked last.
                e.Cancel = !this.isDesignationGood(ref dgvCellDesignation) || !this.isConstellationGood(ref dgvCellConstellation) || !this.isRaHrsGood(ref dgvCellRaHrs) || !this.isRaMinsGood(ref dgvCellRaMins) || !this.isRASecsGood(ref dgvCellRaSecs) || !this.isDecSignGood(ref dgvCellDecSgn) || !this.isDecDegsGood(ref dgvCellDecDegs) || !this.isDecMinsGood(ref dgvCellDecMins) || !this.isDecSecsGood(ref dgvCellDecSecs) || !this.isDecGood(ref dgvCellDecDegs, ref dgvCellDecMins, ref dgvCellDecSecs) || !this.isMagGood(ref dgvCellMag) || !this.isDistanceGood(ref dgvCellDistance) || !this.isSizeGood(ref dgvCellSize) || !this.isTypeGood(ref dgvCellType);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Requires a non-empty designation; a DBNull value prints as an empty string, so an unset
        /// field counts as empty. Each is*Good method follows the same pattern: clear the cell
        /// message, and on failure set both the cell and the row ErrorText and return false. On an
        /// exception it reports through AwbMsg.MsgFatal and returns false, which cancels the row
        /// change.
        /// </summary>
        private bool isDesignationGood(ref DataGridViewCell cell)
        {
            try
            {
                cell.ErrorText = (string)null;
                if (Operators.CompareString(cell.Value.ToString(), "", false) == 0)
                {
                    cell.ErrorText = "Please enter a Designation";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Please enter a Designation";
                    return false;
                }
                else
                    return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Unlike the designation, an empty constellation is valid; a non-empty code must pass
        /// validateCodes.validateConstCode.
        /// </summary>
        private bool isConstellationGood(ref DataGridViewCell cell)
        {
            try
            {
                cell.ErrorText = (string)null;
                string strCell = cell.Value.ToString();
                if (Operators.CompareString(strCell, "", false) == 0)
                {
                    return true;
                }
                else
                {
                    string RetVal = "";
                    if (!validateCodes.validateConstCode(strCell, ref RetVal))
                    {
                        cell.ErrorText = "Invalid constellation code - click the List of Values Button for valid codes";
                        MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Invalid constellation code - click the List of Values Button for valid codes";
                        return false;
                    }
                    else
                        return true;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// The type is required and must be one of the codes validateDSOType accepts for the
        /// observation list.
        /// </summary>
        private bool isTypeGood(ref DataGridViewCell cell)
        {
            try
            {
                cell.ErrorText = (string)null;
                string strCell = cell.Value.ToString();
                if (Operators.CompareString(strCell, "", false) == 0)
                {
                    cell.ErrorText = "Please enter an object type";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Please enter an object type";
                    return false;
                }
                else if (!validateCodes.validateDSOType(strCell, validateCodes.DSOtype.observationList))
                {
                    cell.ErrorText = "Invalid object type  - click the List of Values Button for valid codes";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Invalid object type - click the List of Values Button for valid codes";
                    return false;
                }
                else
                    return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// RA hours must be an integer from 0 to 23, so 23 passes and 24 fails. int.Parse checks
        /// the format and Convert.ToInt16 then does the range test. A value that fits an int but
        /// not a short, such as 40000, therefore throws OverflowException into the outer catch and
        /// AwbMsg.MsgFatal.
        /// </summary>
        private bool isRaHrsGood(ref DataGridViewCell cell)
        {
            try
            {
                cell.ErrorText = (string)null;
                if (Operators.CompareString(cell.Value.ToString(), "", false) == 0)
                {
                    cell.ErrorText = "Please enter the RA hours";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Please enter RA hours";
                    return false;
                }
                try
                {
                    int.Parse(cell.Value.ToString(), CultureInfo.InvariantCulture);
                }
                catch (FormatException)
                {
                    cell.ErrorText = "Invalid format - RA hours must be a number";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Invalid format - RA hours must be an integer";
                    return false;
                }
                // The single | evaluates both conversions even when the first comparison is
                // already true.
                if (Convert.ToInt16(cell.Value.ToString(), CultureInfo.InvariantCulture) < 0 | Convert.ToInt16(cell.Value.ToString(), CultureInfo.InvariantCulture) > 23)
                {
                    cell.ErrorText = "RA hours must be between 0 and 23";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "RA hours must be between 0 and 23";
                    return false;
                }
                else
                    return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Same steps as isRaHrsGood, with a range of 0 to 59.
        /// </summary>
        private bool isRaMinsGood(ref DataGridViewCell cell)
        {
            try
            {
                cell.ErrorText = (string)null;
                if (Operators.CompareString(cell.Value.ToString(), "", false) == 0)
                {
                    cell.ErrorText = "Please enter the RA minutes";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Please enter RA minutes";
                    return false;
                }
                try
                {
                    int.Parse(cell.Value.ToString(), CultureInfo.InvariantCulture);
                }
                catch (FormatException)
                {
                    cell.ErrorText = "Invalid format - RA minutes must be a number";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Invalid format - RA minutes must be a number";
                    return false;
                }
                if (Convert.ToInt16(cell.Value.ToString(), CultureInfo.InvariantCulture) < 0 | Convert.ToInt16(cell.Value.ToString(), CultureInfo.InvariantCulture) > 59)
                {
                    cell.ErrorText = "RA minutes must be between 0 and 59";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "RA minutes must be between 0 and 59";
                    return false;
                }
                else
                    return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        private bool isRASecsGood(ref DataGridViewCell cell)
        {
            try
            {
                cell.ErrorText = (string)null;
                if (Operators.CompareString(cell.Value.ToString(), "", false) == 0)
                {
                    cell.ErrorText = "Please enter the RA seconds";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Please enter RA seconds";
                    return false;
                }
                try
                {
                    int.Parse(cell.Value.ToString(), CultureInfo.InvariantCulture);
                }
                catch (FormatException)
                {
                    cell.ErrorText = "Invalid format - RA seconds must be a number";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Invalid format - RA seconds must be a number";
                    return false;
                }
                if (Convert.ToInt16(cell.Value.ToString(), CultureInfo.InvariantCulture) < 0 | Convert.ToInt16(cell.Value.ToString(), CultureInfo.InvariantCulture) > 59)
                {
                    cell.ErrorText = "RA seconds must be between 0 and 59";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "RA seconds must be between 0 and 59";
                    return false;
                }
                else
                    return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Accepts exactly "+" or "-", compared case-sensitively. Anything else, including an empty
        /// value or a space, fails with the same message.
        /// </summary>
        private bool isDecSignGood(ref DataGridViewCell cell)
        {
            try
            {
                cell.ErrorText = (string)null;
                if (Operators.CompareString(cell.Value.ToString(), "", false) == 0)
                {
                    cell.ErrorText = "Please enter the Dec sign as + or -";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Please enter the Dec sign as + or -";
                    return false;
                }
                else if (Operators.CompareString(cell.Value.ToString(), "+", false) != 0 & Operators.CompareString(cell.Value.ToString(), "-", false) != 0)
                {
                    cell.ErrorText = "Please enter the Dec sign as + or -";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Please enter the Dec sign as + or -";
                    return false;
                }
                else
                    return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Degrees hold only the size of the declination, 0 to 90; the sign is kept separately in
        /// DecSign, so -45 is stored as "-" and 45.
        /// </summary>
        private bool isDecDegsGood(ref DataGridViewCell cell)
        {
            try
            {
                cell.ErrorText = (string)null;
                if (Operators.CompareString(cell.Value.ToString(), "", false) == 0)
                {
                    cell.ErrorText = "Please enter the Dec degrees";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Please enter Dec degrees";
                    return false;
                }
                try
                {
                    int.Parse(cell.Value.ToString(), CultureInfo.InvariantCulture);
                }
                catch (FormatException)
                {
                    cell.ErrorText = "Invalid format - Dec degrees must be a number";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Invalid format - Dec degrees must be a number";
                    return false;
                }
                if (Convert.ToInt16(cell.Value.ToString(), CultureInfo.InvariantCulture) < 0 | Convert.ToInt16(cell.Value.ToString(), CultureInfo.InvariantCulture) > 90)
                {
                    cell.ErrorText = "Dec degrees must be between 0 and 90";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Dec degrees must be between 0 and 90";
                    return false;
                }
                else
                    return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Same steps as isRaHrsGood, with a range of 0 to 59.
        /// </summary>
        private bool isDecMinsGood(ref DataGridViewCell cell)
        {
            try
            {
                cell.ErrorText = (string)null;
                if (Operators.CompareString(cell.Value.ToString(), "", false) == 0)
                {
                    cell.ErrorText = "Please enter the Dec minutes";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Please enter Dec minutes";
                    return false;
                }
                try
                {
                    int.Parse(cell.Value.ToString(), CultureInfo.InvariantCulture);
                }
                catch (FormatException)
                {
                    cell.ErrorText = "Invalid format - Dec minutes must be a number";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Invalid format - Dec minutes must be a number";
                    return false;
                }
                if (Convert.ToInt16(cell.Value.ToString(), CultureInfo.InvariantCulture) < 0 | Convert.ToInt16(cell.Value.ToString(), CultureInfo.InvariantCulture) > 59)
                {
                    cell.ErrorText = "Dec minutes must be between 0 and 59";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Dec minutes must be between 0 and 59";
                    return false;
                }
                else
                    return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Same steps as isRaHrsGood, with a range of 0 to 59.
        /// </summary>
        private bool isDecSecsGood(ref DataGridViewCell cell)
        {
            try
            {
                cell.ErrorText = (string)null;
                if (Operators.CompareString(cell.Value.ToString(), "", false) == 0)
                {
                    cell.ErrorText = "Please enter the Dec seconds";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Please enter Dec seconds";
                    return false;
                }
                try
                {
                    int.Parse(cell.Value.ToString(), CultureInfo.InvariantCulture);
                }
                catch (FormatException)
                {
                    cell.ErrorText = "Invalid format - Dec seconds must be a number";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Invalid format - Dec seconds must be a number";
                    return false;
                }
                if (Convert.ToInt16(cell.Value.ToString(), CultureInfo.InvariantCulture) < 0 | Convert.ToInt16(cell.Value.ToString(), CultureInfo.InvariantCulture) > 59)
                {
                    cell.ErrorText = "Dec seconds must be between 0 and 59";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Dec seconds must be between 0 and 59";
                    return false;
                }
                else
                    return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Rejects the row when calc.HmsToDecimal of the degrees, minutes and seconds is above
        /// 90.0; the sign is not applied here. The first parameter receives the DecDegs cell, and
        /// any message is placed on it. It does not clear ErrorText first and depends on
        /// isDecDegsGood having just cleared the degrees cell.
        /// </summary>
        private bool isDecGood(ref DataGridViewCell cellDecHrs, ref DataGridViewCell cellDecMins, ref DataGridViewCell cellDecSecs)
        {
            try
            {
                try
                {
                    int.Parse(cellDecHrs.Value.ToString(), CultureInfo.InvariantCulture);
                    int.Parse(cellDecMins.Value.ToString(), CultureInfo.InvariantCulture);
                    int.Parse(cellDecSecs.Value.ToString(), CultureInfo.InvariantCulture);
                }
                catch (FormatException)
                {
                    cellDecHrs.ErrorText = "Invalid value - Dec must be between 0 and 90";
                    MyObjectsDataGridView.Rows[cellDecHrs.RowIndex].ErrorText = "Invalid value - Dec must be between 0 and 90";
                    return false;
                }
                if (calc.HmsToDecimal(Convert.ToInt32(cellDecHrs.Value), Convert.ToInt32(cellDecMins.Value), Convert.ToDouble(cellDecSecs.Value)) > 90.0)
                {
                    cellDecHrs.ErrorText = "Invalid value - Dec must be between 0 and 90";
                    MyObjectsDataGridView.Rows[cellDecHrs.RowIndex].ErrorText = "Invalid value - Dec must be between 0 and 90";
                    return false;
                }
                else
                    return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Magnitude may be empty; otherwise it must parse as a float with the invariant culture.
        /// </summary>
        private bool isMagGood(ref DataGridViewCell cell)
        {
            try
            {
                cell.ErrorText = (string)null;
                if (Operators.CompareString(cell.Value.ToString(), "", false) == 0)
                {
                    return true;
                }
                try
                {
                    float.Parse(cell.Value.ToString(), CultureInfo.InvariantCulture);
                }
                catch (FormatException)
                {
                    cell.ErrorText = "Invalid format - Mag must be nothing or a number";
                    MyObjectsDataGridView.Rows[cell.RowIndex].ErrorText = "Invalid format - Mag must be nothing or a number";
                    return false;
                }
                return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Distance accepts any value; the method only clears the cell message.
        /// </summary>
        private bool isDistanceGood(ref DataGridViewCell cell)
        {
            try
            {
                cell.ErrorText = (string)null;
                return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Size accepts any value; the method only clears the cell message.
        /// </summary>
        private bool isSizeGood(ref DataGridViewCell cell)
        {
            try
            {
                cell.ErrorText = (string)null;
                return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        private void ccdDataGridView_CellEnter(object sender, DataGridViewCellEventArgs e)
        {
            try
            {
                MyObjectsDataGridView.Columns[e.ColumnIndex].Name.ToUpper(CultureInfo.InvariantCulture);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Deletes the current row's DataRowView from the bound table, so the deletion exists only
        /// in DataSetMyObjects until Save All Changes writes it. The single | evaluates both counts
        /// even when there are no tables.
        /// </summary>
        private void btnDelete_Click(object sender, EventArgs e)
        {
            try
            {
                if (DataSetMyObjects.Tables.Count == 0 | MyObjectsDataGridView.Rows.Count == 0)
                {
                    AwbMsg.MsgOK("There are no observation records to delete");
                }
                else
                {
                    ((System.Data.DataRowView)MyObjectsDataGridView.CurrentRow.DataBoundItem).Delete();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Errors from the save are shown with AwbMsg.MsgOK rather than MsgFatal.
        /// </summary>
        private void btnSave_Click(object sender, EventArgs e)
        {
            try
            {
                this.saveAllChanges();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgOK(ex.Message);
            }
        }

        /// <summary>
        /// Writes the DataSet back only when the grid carries no cell errors.
        /// frmMaintainMyObjects_FormClosing also calls it when the user chooses to save.
        /// </summary>
        private void saveAllChanges()
        {
            try
            {
                if (DataSetMyObjects.Tables.Count == 0)
                {
                    AwbMsg.MsgOK("There are no observation records");
                }
                else
                {
                    // Runs validation on the active control first, so a pending grid change is
                    // checked before the error scan below.
                    Validate();
                    if (doesGridHaveErrors())
                    {
                        AwbMsg.MsgOK("Correct errors before attempting a save");
                    }
                    else
                    {
                        // The DataSet goes by ref because writeMyObjectsDStoXML may hand back a
                        // different instance, which is then stored back into the property.
                        var ds = DataSetMyObjects;
                        dal.writeMyObjectsDStoXML(ref ds);
                        DataSetMyObjects = ds;
                        // After a successful write, dal reloads its own list with
                        // getAllObservationList(true), while the grid keeps its current DataSet.
                        dal.getAllObservationList(true);
                        AwbMsg.MsgOK("All changes saved");
                        DGVAnyChanges = false;
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgOK(ex.Message);
            }
        }

        /// <summary>
        /// Returns true at the first cell anywhere in the grid with non-empty ErrorText. Row-level
        /// messages are not scanned, but every is*Good failure also sets the cell message, so a
        /// failed row check is still found.
        /// </summary>
        private bool doesGridHaveErrors()
        {
            foreach (DataGridViewRow row in MyObjectsDataGridView.Rows)
            {
                foreach (DataGridViewCell cell in row.Cells)
                {
                    if (cell.ErrorText.Length > 0) return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Asks the MDI parent to restore its logo once this child window has closed.
        /// </summary>
        private void frmMaintainMyObjects_FormClosed(object sender, FormClosedEventArgs e)
        {
            try
            {
                My.MyProject.Forms.frmMDI.RestablishMDILogo();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens a list-of-values dialog when one of the two button columns is clicked and puts the
        /// chosen code into the partner cell. Setting Value works although the grid is read-only,
        /// because ReadOnly blocks only user edits. The assignment raises CellValueChanged, which
        /// marks the list as changed.
        /// </summary>
        private void CCDDataGridView_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            try
            {
                // Header clicks arrive with RowIndex -1; returning here keeps the Rows lookup
                // below from throwing and leaves header sorting to the grid.
                if (e.RowIndex == -1)
                {
                    return;
                }

                DataGridViewRow dgvRow = MyObjectsDataGridView.Rows[e.RowIndex];
                DataGridViewCell dgvCellConstellation = dgvRow.Cells[MyObjectsDataGridView.Columns["ConstCode"].Index];
                DataGridViewCell dgvCellObjectType = dgvRow.Cells[MyObjectsDataGridView.Columns["type"].Index];

                // The name is upper-cased, so the match is on CONSTCODELOV and TYPECODELOV; clicks
                // on any other column match no case and change nothing.
                string strColName = MyObjectsDataGridView.Columns[e.ColumnIndex].Name.ToUpper(CultureInfo.InvariantCulture) ?? "";

                switch (strColName)
                {
                    case "CONSTCODELOV":
                        using (var f = new FrmLOV(FrmLOV.LOVtype.constellation))
                        {
                            f.ShowDialog();
                            // OutParams[1] holds the picked code; an empty or null value leaves
                            // the cell unchanged.
                            if (!string.IsNullOrEmpty(f.OutParams[1]))
                            {
                                dgvCellConstellation.Value = f.OutParams[1];
                            }
                        }
                        break;
                    case "TYPECODELOV":
                        using (var f = new FrmLOV(FrmLOV.LOVtype.ObservationListObjectType))
                        {
                            f.ShowDialog();
                            if (!string.IsNullOrEmpty(f.OutParams[1]))
                            {
                                dgvCellObjectType.Value = f.OutParams[1];
                            }
                        }
                        break;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Offers a save only when DGVAnyChanges is set. e.Cancel is never set, so the form closes
        /// whatever the answer, even when saveAllChanges refuses because of grid errors, and the
        /// DataSet is disposed afterwards.
        /// </summary>
        private void frmMaintainMyObjects_FormClosing(object sender, FormClosingEventArgs e)
        {
            try
            {
                if (DGVAnyChanges)
                {
                    if (AwbMsg.MsgYesNo("Save changes?") == DialogResult.Yes)
                        this.saveAllChanges();
                }
                DataSetMyObjects.Dispose();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens frmAddNewMyObject in ADD mode and, when the user confirms, writes the new record
        /// straight to the XML file through xmlh rather than into the grid's DataSet. The grid is
        /// rebuilt from dal whenever the dialog returns mOK, even if isObservationRecordValid
        /// refused the record, and that rebuild discards unsaved grid edits.
        /// </summary>
        private void btnAdd_Click(object sender, EventArgs e)
        {
            try
            {
                var f = new frmAddNewMyObject();
                f.mInvocationMode = "ADD";
                f.ShowDialog();
                if (f.mOK)
                {
                    // Every numeric field is passed as text, and magnitude uses the invariant
                    // culture, so the file gets a "." decimal separator on any locale.
                    if (xmlh.isObservationRecordValid(f.mDesignation, f.mConstCode, f.mType, f.mRaHrs.ToString(),
                        f.mRaMins.ToString(), f.mRASecs.ToString(), f.mDecSign, f.mDecDegs.ToString(),
                        f.mDecMins.ToString(), f.mDecSecs.ToString(), f.mMag.ToString(CultureInfo.InvariantCulture), f.mSize,
                        f.mDistance, f.mImagingNotes, f.mObservationNotes))
                    {
                        xmlh.addMyObjectsRectoXMLFile(f.mDesignation, f.mConstCode, f.mType, f.mRaHrs.ToString(),
                                                     f.mRaMins.ToString(), f.mRASecs.ToString(), f.mDecSign,
                                                     f.mDecDegs.ToString(), f.mDecMins.ToString(), f.mDecSecs.ToString(),
                                                     f.mMag.ToString(CultureInfo.InvariantCulture), f.mSize, f.mDistance, f.mImagingNotes, f.mObservationNotes);

                        // dal reloads its list so that the displayAllObservationList call below
                        // reads the new record.
                        dal.getAllObservationList(true);
                    }
                    displayAllObservationList();
                }
                f.Dispose();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Entering a row fills both notes boxes and redraws today's altitude/azimuth curve for
        /// that object. This handler has no try block, so exceptions from it are not routed through
        /// AwbMsg.
        /// </summary>
        private void MyObjectsDataGridView_RowEnter(object sender, DataGridViewCellEventArgs e)
        {
            txtImagingNotes.Clear();
            txtObservationNotes.Clear();

            // DBNull prints as an empty string, so a record without notes shows empty boxes.
            txtImagingNotes.Text = MyObjectsDataGridView.Rows[e.RowIndex].Cells["ImagingNotes"].Value.ToString() ?? "";
            txtObservationNotes.Text = MyObjectsDataGridView.Rows[e.RowIndex].Cells["ObservationNotes"].Value.ToString() ?? "";
            double curObjRAdeciHrs = 0.0;
            double curObjDecDeg = 0.0;
            int sunDst = 0;
            // Rows with no designation leave the previous curve and title on the chart.
            if (!string.IsNullOrEmpty(Convert.ToString(MyObjectsDataGridView.Rows[e.RowIndex].Cells["name"].Value)))
            {
                // RA hours, minutes and seconds and Dec degrees, minutes and seconds both go
                // through the same HmsToDecimal, with the seconds converted as double.
                curObjRAdeciHrs = calc.HmsToDecimal(Convert.ToInt32(MyObjectsDataGridView.Rows[e.RowIndex].Cells["RAhrs"].Value),
                                                   Convert.ToInt32(MyObjectsDataGridView.Rows[e.RowIndex].Cells["RAmins"].Value), 
                                                   Convert.ToDouble(MyObjectsDataGridView.Rows[e.RowIndex].Cells["RAsecs"].Value));
                curObjDecDeg = calc.HmsToDecimal(Convert.ToInt32(MyObjectsDataGridView.Rows[e.RowIndex].Cells["DecDegs"].Value), 
                                                Convert.ToInt32(MyObjectsDataGridView.Rows[e.RowIndex].Cells["DecMins"].Value), 
                                                Convert.ToDouble(MyObjectsDataGridView.Rows[e.RowIndex].Cells["DecSecs"].Value));
                // The stored degrees are unsigned, so a "-" sign negates the decimal value
                // HmsToDecimal returned.
                if (Operators.CompareString(Convert.ToString(MyObjectsDataGridView.Rows[e.RowIndex].Cells["DecSign"].Value), "-", false) == 0)
                {
                    curObjDecDeg = -curObjDecDeg;
                }
                if ((bool)globalSettings.UserTZInfo.IsDaylightSavingTime(DateTime.Today))
                {
                    sunDst = 1;
                }
                // Latitude and longitude are passed here in latitude, longitude order, the reverse
                // of the order used in the SunRiseSet call in the load handler.
                _altAzarray = altAzData.GetRADec12to12AltAz(DateTime.Today, curObjRAdeciHrs, curObjDecDeg, globalSettings.UserTZ.TotalHours, 
                                                           sunDst, globalSettings.UserLatitude, globalSettings.UserLongitude);
                _drawAltAzGraph.PlotXYPoints = _altAzarray;
                _drawAltAzGraph.Title = "Alt & Az for " + MyObjectsDataGridView.Rows[e.RowIndex].Cells["name"].Value.ToString() + " on " + DateTime.Today.ToShortDateString();
                // Drawn against the sun rise and set computed when the form loaded.
                _drawAltAzGraph.DrawAltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false, false, false, false);
            }
        }

        /// <summary>
        /// Copies the selected row into frmAddNewMyObject in EDIT mode and, on OK, writes the
        /// dialog's values back into the grid cells, where they stay unsaved until Save All
        /// Changes. The row comes from the first selected cell, so with no selection the index
        /// lookup throws and the error goes to AwbMsg.MsgFatal.
        /// </summary>
        private void btnEdit_Click(object sender, EventArgs e)
        {
            try
            {
                if (DataSetMyObjects.Tables.Count == 0)
                {
                    AwbMsg.MsgOK("There are no observation records to edit");
                    return;
                }
                var f = new frmAddNewMyObject();
                f.mInvocationMode = "EDIT";
                int index = MyObjectsDataGridView.SelectedCells[0].RowIndex;
                DataGridViewRow dgvMyObjectsRow = MyObjectsDataGridView.Rows[index];
                f.mDesignation = dgvMyObjectsRow.Cells["name"].Value.ToString();
                f.mConstCode = dgvMyObjectsRow.Cells["ConstCode"].Value.ToString();
                f.mType = dgvMyObjectsRow.Cells["type"].Value.ToString();
                f.mRaHrs = Convert.ToInt32(dgvMyObjectsRow.Cells["RAhrs"].Value);
                f.mRaMins = Convert.ToInt32(dgvMyObjectsRow.Cells["RAmins"].Value);
                f.mRASecs = Convert.ToInt32(dgvMyObjectsRow.Cells["RAsecs"].Value);
                f.mDecSign = dgvMyObjectsRow.Cells["DecSign"].Value.ToString();
                f.mDecDegs = Convert.ToInt32(dgvMyObjectsRow.Cells["DecDegs"].Value);
                f.mDecMins = Convert.ToInt32(dgvMyObjectsRow.Cells["DecMins"].Value);
                f.mDecSecs = Convert.ToInt32(dgvMyObjectsRow.Cells["DecSecs"].Value);
                f.mDistance = dgvMyObjectsRow.Cells["dist"].Value.ToString() ?? "";
                f.mSize = dgvMyObjectsRow.Cells["size"].Value.ToString() ?? "";
                f.mImagingNotes = dgvMyObjectsRow.Cells["ImagingNotes"].Value.ToString() ?? "";
                f.mObservationNotes = dgvMyObjectsRow.Cells["ObservationNotes"].Value.ToString() ?? "";

                // An empty magnitude reaches the dialog as 0.0; otherwise it is parsed with the
                // invariant culture and rounded to two places, so "4.567" arrives as 4.57.
                var strMag = dgvMyObjectsRow.Cells["magV"].Value.ToString() ?? "";
                if (strMag.Length == 0)
                    f.mMag = 0.0;
                else
                    f.mMag = Math.Round(Convert.ToSingle(strMag, CultureInfo.InvariantCulture), 2);
                f.ShowDialog();
                // - Save User changes
                if ((bool)f.mOK)
                {
                    // Each assignment raises CellValueChanged, which sets DGVAnyChanges, so
                    // closing without saving brings up the prompt. If the dialog leaves mMag at
                    // the 0.0 given for an empty magnitude, that cell is written back as "0".
                    dgvMyObjectsRow.Cells["name"].Value = f.mDesignation;
                    dgvMyObjectsRow.Cells["ConstCode"].Value = f.mConstCode;
                    dgvMyObjectsRow.Cells["type"].Value = f.mType;
                    dgvMyObjectsRow.Cells["RAhrs"].Value = f.mRaHrs;
                    dgvMyObjectsRow.Cells["RAmins"].Value = f.mRaMins;
                    dgvMyObjectsRow.Cells["RAsecs"].Value = f.mRASecs;
                    dgvMyObjectsRow.Cells["DecSign"].Value = f.mDecSign;
                    dgvMyObjectsRow.Cells["DecDegs"].Value = f.mDecDegs;
                    dgvMyObjectsRow.Cells["DecMins"].Value = f.mDecMins;
                    dgvMyObjectsRow.Cells["DecSecs"].Value = f.mDecSecs;
                    dgvMyObjectsRow.Cells["dist"].Value = f.mDistance;
                    dgvMyObjectsRow.Cells["size"].Value = f.mSize;
                    dgvMyObjectsRow.Cells["ImagingNotes"].Value = f.mImagingNotes;
                    dgvMyObjectsRow.Cells["ObservationNotes"].Value = f.mObservationNotes;
                    // Magnitude is written back as text rounded to two decimal places, with the "."
                    // of the file on every locale.
                    dgvMyObjectsRow.Cells["magV"].Value = Math.Round(f.mMag, 2).ToString(CultureInfo.InvariantCulture);
                }
                f.Dispose();
                // dal reloads its list whether or not the dialog was confirmed; the grid's own
                // changes are not written here.
                dal.getAllObservationList(true);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Re-reads the list from dal. Unsaved grid changes are discarded without a prompt, because
        /// displayAllObservationList clears the old DataSet and resets DGVAnyChanges.
        /// </summary>
        private void btnRefresh_Click(object sender, EventArgs e)
        {
            try
            {
                this.displayAllObservationList();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Any value change, whether from a list-of-values pick or the edit dialog, marks the list
        /// as unsaved.
        /// </summary>
        private void MyObjectsDataGridView_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            DGVAnyChanges = true;
        }

        /// <summary>
        /// Exports the DataSet as it stands in memory, changes not yet saved included, using a
        /// local XMLHelper.
        /// </summary>
        private void btnExportList_Click(object sender, EventArgs e)
        {
            try
            {
                var xmlh = new XMLHelper();
                xmlh.exportMyObjectsToXML(DataSetMyObjects);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Only when importMyObjects reports success are dal's list and the grid reloaded, and that
        /// grid reload also drops unsaved grid changes.
        /// </summary>
        private void btnImportList_Click(object sender, EventArgs e)
        {
            try
            {
                var xmlh = new XMLHelper();
                if ((bool)xmlh.importMyObjects())
                {
                    dal.getAllObservationList(true);
                    this.displayAllObservationList();
                    AwbMsg.MsgOK("Successfully loaded data from export file", "Data Loaded");
                }
                else
                {
                    AwbMsg.MsgOK("Data not loaded due to data format errors in the file");
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
