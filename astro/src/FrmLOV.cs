/*
 * Presents a read-only grid from which the user picks one code: either a constellation, or a
 * deep-sky object type filtered to one catalogue. The pick is handed back through the public
 * OutParams array. The constructor stores the requested LOVtype and attaches FrmLOV_Load, which
 * calls DisplayData when the form loads. DisplayData reads that type to size and title the form,
 * fill a list of LOVList rows and build eight bound columns, of which only the first two are
 * shown. OK or a cell double-click copies column 0 of the current row into OutParams[1] and closes
 * the form, while Cancel clears OutParams[1] and closes; each handler catches its own exceptions
 * and reports them through AwbMsg.MsgFatal.
 */
using RalroMex;
using EvroRio;
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Reflection;
using System.Windows.Forms;

namespace astro
{
    public partial class FrmLOV : Form
    {
        /// <summary>
        /// Selects which list DisplayData builds; cmdOk_Click treats all five values alike and
        /// always takes the first cell of the current row.
        /// </summary>
        public enum LOVtype
        {
            constellation = 0,
            ObservationListObjectType = 1,
            messierObjectTYpe = 2,
            CaldwellObjectType = 3,
            NGCObjectType = 4
        }

        private LOVtype showLOVtype;
        /// <summary>
        /// Only slot 1 is written by this form, holding the chosen code or an empty string; the
        /// constructor blanks slots 0 to 5.
        /// </summary>
        public string[] OutParams = new string[7];

        /// <summary>
        /// Outer form size applied by every case in DisplayData, replacing the designer's 244 by
        /// 418 client size with a 260 by 450 window.
        /// </summary>
        private const int gStdHeight = 450;
        private const int gStdWidth = 260;
        private const int gWidthWidth = 550;

        private readonly BasDataGridUtils dataGrid = new BasDataGridUtils();
        private readonly DataAccessLayer dal = new DataAccessLayer();

        /// <summary>
        /// showLOVtype must be set before the form loads, because DisplayData reads it inside the
        /// Load handler.
        /// </summary>
        public FrmLOV(LOVtype pLOVtype)
        {
            InitializeComponent();
            OutParams[0] = "";
            OutParams[1] = "";
            OutParams[2] = "";
            OutParams[3] = "";
            OutParams[4] = "";
            OutParams[5] = "";
            this.showLOVtype = pLOVtype;
            // Attached after InitializeComponent has wired FrmLOV_Load_1, so on Load the empty
            // designer handler runs first and this one second.
            this.Load += FrmLOV_Load;
        }

        private void cmdCancel_Click(System.Object sender, EventArgs e)
        {
            try
            {
                // Resetting slot 1 gives the same empty string the constructor set, so a cancel
                // looks the same as closing without a choice.
                OutParams[1] = "";
                this.Close();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }

        }

        private void cmdOk_Click(System.Object sender, EventArgs e)
        {
            try
            {
                // If the grid has no current row, for example an empty list, CurrentRow is null
                // and the access throws; the catch reports it and the form stays open.
                switch (showLOVtype)
                {
                    case LOVtype.constellation:
                        OutParams[1] = Convert.ToString(grdLOV.CurrentRow.Cells[0].Value);
                        break;
                    case LOVtype.ObservationListObjectType:
                        OutParams[1] = Convert.ToString(grdLOV.CurrentRow.Cells[0].Value);
                        break;
                    case LOVtype.messierObjectTYpe:
                        OutParams[1] = Convert.ToString(grdLOV.CurrentRow.Cells[0].Value);
                        break;
                    case LOVtype.CaldwellObjectType:
                        OutParams[1] = Convert.ToString(grdLOV.CurrentRow.Cells[0].Value);
                        break;
                    case LOVtype.NGCObjectType:
                        OutParams[1] = Convert.ToString(grdLOV.CurrentRow.Cells[0].Value);
                        break;
                }
                this.Close();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }

        }

        private void FrmLOV_Load(System.Object sender, EventArgs e)
        {
            try
            {
                DisplayData();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }

        }

        public void DisplayData()
        {
            List<LOVList> data = new List<LOVList>();
            // Both arrays cover the eight LOVList columns; slots left untouched stay hidden, with
            // blank headings.
            bool[] columnVisible = new bool[8];
            string[] columnHeading = new string[8] { "", "", "", "", "", "", "", "" };

            using (var ds = new DataSet())
            {
                try
                {
                    int idx;
                    switch (showLOVtype)
                    {
                        case LOVtype.constellation:
                            this.Width = gStdWidth;
                            this.Height = gStdHeight;
                            this.Text = "Constellations";
                            dal.getAllConstellationsAsChartData();
                            // Reads entries 1 through totalConst inclusive, so the constellations
                            // array is used as 1-based and index 0 is skipped.
                            for (int i = 1; i <= ChartObjectsDataSets.totalConst; i++)
                            {
                                // Only code and name are filled; the other six row values are
                                // empty strings, matching the hidden columns.
                                var dta = new LOVList(ChartObjectsDataSets.constellations[i].code, ChartObjectsDataSets.constellations[i].Name
                                    , "", "", "", "", "", "");
                                data.Add(dta);
                            }

                            columnVisible[0] = true;
                            columnVisible[1] = true;
                            columnHeading[0] = "Code";
                            columnHeading[1] = "Name";
                            break;
                        case LOVtype.messierObjectTYpe:
                            this.Width = gStdWidth;
                            this.Height = gStdHeight;
                            this.Text = "Messier Object Types";
                            dal.getAllDeepSkyObjectTypes();
                            for (int i = 1; i <= ChartObjectsDataSets.deepSkyObjectTypeNbr; i++)
                            {
                                // Exact, case-sensitive match on "Y", so a type flagged "y", blank
                                // or null is left out of the Messier list.
                                if (ChartObjectsDataSets.deepSkyObjectTypes[i].messierType == "Y")
                                {
                                    var dta = new LOVList(ChartObjectsDataSets.deepSkyObjectTypes[i].code, ChartObjectsDataSets.deepSkyObjectTypes[i].Description
                                        , "", "", "", "", "", "");
                                    data.Add(dta);
                                }
                            }

                            columnVisible[0] = true;
                            columnVisible[1] = true;
                            columnHeading[0] = "Type";
                            columnHeading[1] = "notes";
                            break;
                        case LOVtype.NGCObjectType:
                            this.Width = gStdWidth;
                            this.Height = gStdHeight;
                            this.Text = "NGC Object Types";
                            dal.getAllDeepSkyObjectTypes();
                            for (int i = 1; i <= ChartObjectsDataSets.deepSkyObjectTypeNbr; i++)
                            {
                                // Same filter as the Messier case but on the NGC flag; an empty
                                // result still builds the grid with no rows.
                                if (ChartObjectsDataSets.deepSkyObjectTypes[i].ngcType == "Y")
                                {
                                    var dta = new LOVList(ChartObjectsDataSets.deepSkyObjectTypes[i].code, ChartObjectsDataSets.deepSkyObjectTypes[i].Description
                                        , "", "", "", "", "", "");
                                    data.Add(dta);
                                }
                            }

                            columnVisible[0] = true;
                            columnVisible[1] = true;
                            columnHeading[0] = "Type";
                            columnHeading[1] = "notes";
                            break;
                        case LOVtype.ObservationListObjectType:
                            this.Width = gStdWidth;
                            this.Height = gStdHeight;
                            this.Text = "Obs List Object Types";
                            dal.getAllDeepSkyObjectTypes();
                            for (int i = 1; i <= ChartObjectsDataSets.deepSkyObjectTypeNbr; i++)
                            {
                                // Keeps only types whose observation-list flag is exactly "Y".
                                if (ChartObjectsDataSets.deepSkyObjectTypes[i].ObsListType == "Y")
                                {
                                    var dta = new LOVList(ChartObjectsDataSets.deepSkyObjectTypes[i].code, ChartObjectsDataSets.deepSkyObjectTypes[i].Description
                                        , "", "", "", "", "", "");
                                    data.Add(dta);
                                }
                            }

                            columnVisible[0] = true;
                            columnVisible[1] = true;
                            columnHeading[0] = "Type";
                            columnHeading[1] = "notes";
                            break;
                        case LOVtype.CaldwellObjectType:
                            this.Width = gStdWidth;
                            this.Height = gStdHeight;
                            this.Text = "Caldwell Object Types";
                            dal.getAllDeepSkyObjectTypes();
                            for (int i = 1; i <= ChartObjectsDataSets.deepSkyObjectTypeNbr; i++)
                            {
                                // Keeps only types whose Caldwell flag is exactly "Y".
                                if (ChartObjectsDataSets.deepSkyObjectTypes[i].caldwellType == "Y")
                                {
                                    var dta = new LOVList(ChartObjectsDataSets.deepSkyObjectTypes[i].code, ChartObjectsDataSets.deepSkyObjectTypes[i].Description
                                        , "", "", "", "", "", "");
                                    data.Add(dta);
                                }
                            }

                            columnVisible[0] = true;
                            columnVisible[1] = true;
                            columnHeading[0] = "Type";
                            columnHeading[1] = "notes";
                            break;
                        default:
                            // After the message, execution continues and builds an empty grid with
                            // all eight columns hidden, so no column is set to fill.
                            AwbMsg.MsgOK("Invalid type passed to FrmLOV", "");
                            break;
                    }

                    // set overall width of the view
                    grdLOV.Width = this.Width - 10;
                    // Called before the columns are added, so the manual columns below are created
                    // on the grid this call prepares.
                    dataGrid.initReadOnlyDataViewGrid(grdLOV, true);
                    // now define columns manually (AddColumn was not working !!)
                    // add every column and set whether it is visible
                                     
                    for (int i = 0; i <= 7; i++)
                    {

                        // Columns get the names col1 to col8, which the fill step below looks up
                        // by name.
                        idx = grdLOV.Columns.Add("col" + (i + 1).ToString(CultureInfo.InvariantCulture), columnHeading[i]);
                        // Binding matches DataPropertyName to a member of each bound item, so
                        // these names must match what LOVList exposes or the cells stay empty.
                        grdLOV.Columns[idx].DataPropertyName = "col" + (i + 1).ToString(CultureInfo.InvariantCulture);
                        grdLOV.Columns[idx].Visible = columnVisible[i];
                    }

                    // Columns exist before the data source is set, so they carry the data instead
                    // of columns generated from the list.
                    grdLOV.DataSource = data;
                    // Sizes every column to its content first; the fill step then widens only the
                    // last visible one to use the leftover space.
                    grdLOV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);

                    // let the last visible column fill the remaining width
                    if (columnVisible[7])
                    {
                        // The chain checks from col8 down and stops at the first visible column;
                        // in every case here columns 0 and 1 are visible, so col2 is the one that
                        // fills.
                        this.grdLOV.Columns["col8"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                    }
                    else if (columnVisible[6])
                    {
                        this.grdLOV.Columns["col7"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                    }
                    else if (columnVisible[5])
                    {
                        this.grdLOV.Columns["col6"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                    }
                    else if (columnVisible[4])
                    {
                        this.grdLOV.Columns["col5"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                    }
                    else if (columnVisible[3])
                    {
                        this.grdLOV.Columns["col4"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                    }
                    else if (columnVisible[2])
                    {
                        this.grdLOV.Columns["col3"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                    }
                    else if (columnVisible[1])
                    {
                        this.grdLOV.Columns["col2"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                    }
                    else if (columnVisible[0])
                    {
                        this.grdLOV.Columns["col1"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                    }

                    // Gives the grid input focus, so arrow keys move the current row that OK
                    // reads.
                    this.grdLOV.Focus();

                    return;
                }
                catch (Exception ex)
                {
                    // Reports any failure while loading or binding; the grid is left as far as it
                    // got.
                    AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
                    return;
                }
            }
        }

        private void grdLOV_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            try
            {
                // Reuses the OK logic, which reads the grid's current row rather than the row
                // index in e.
                cmdOk_Click(sender, e);

            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }

        }

        /// <summary>
        /// Wired to Load by InitializeComponent and empty; the list is filled by FrmLOV_Load, which
        /// the constructor attaches and which runs after this one.
        /// </summary>
        private void FrmLOV_Load_1(object sender, EventArgs e)
        {

        }
    }
}
