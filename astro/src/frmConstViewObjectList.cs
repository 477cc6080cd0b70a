/*
 * Lists, in a read-only grid, the catalogue objects that lie in one constellation, taken from
 * whichever catalogues the option checkboxes select. The caller sets constCode, and constname for
 * the title, before the form loads. The Load handler and every checkbox toggle call populateGrid,
 * which rebuilds the grid columns and binds them to a fresh list from getAllConstObjects. That
 * method scans the shared ChartObjectsDataSets tables and keeps entries whose constellation code
 * matches. It splits each match's RA and Dec into sexagesimal parts and wraps it as a
 * constViewConstObjectList row. Failures are reported through AwbMsg.MsgFatal instead of being
 * rethrown.
 */
using RalroMex;
using EvroRio;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Reflection;
using System.Windows.Forms;

namespace astro
{
    public partial class frmConstViewObjectList
    {
        /// <summary>
        /// InitializeComponent wires the checkboxes and the Load handler, so constCode has to be
        /// set after construction but before the form is shown; otherwise the first query runs with
        /// a null code.
        /// </summary>
        public frmConstViewObjectList()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The code that each catalogue entry's constCode is compared against. Null is treated like
        /// an empty string by the ?? "" in every comparison.
        /// </summary>
        private string _mconstCode;
        /// <summary>
        /// Used only to build the window title at load time.
        /// </summary>
        private string _mconstName;

        /// <summary>
        /// populateGrid reads this at every refresh, so a new value takes effect on the next
        /// checkbox toggle.
        /// </summary>
        public string constCode
        {
            get
            {
                return _mconstCode;
            }

            set
            {
                _mconstCode = value;
            }
        }

        public string constname
        {
            get
            {
                return _mconstName;
            }

            set
            {
                _mconstName = value;
            }
        }

        /// <summary>
        /// Used only to load the bright star table into ChartObjectsDataSets before it is scanned.
        /// The other catalogues are read as already loaded.
        /// </summary>
        private DataAccessLayer dal = new DataAccessLayer();
        private readonly BasDataGridUtils dataGrid = new BasDataGridUtils();

        /// <summary>
        /// With constname "Orion" the title becomes "Orion Objects"; a null name gives " Objects".
        /// populateGrid catches its own errors, so this catch only sees failures from setting the
        /// title.
        /// </summary>
        private void frmObjectList_Load(object sender, System.EventArgs e)
        {
            try
            {
                Text = _mconstName + " Objects";
                populateGrid();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }

        }

        /// <summary>
        /// Rebuilds the grid from scratch on each call: it unbinds the old list, fetches the new
        /// one, defines the columns, then binds. Each column's DataPropertyName ties it to a
        /// property of constViewConstObjectList by name.
        /// </summary>
        private void populateGrid()
        {
            try
            {
                Cursor.Current = Cursors.WaitCursor;
                // Unbinding first lets the columns be redefined without the previous list still
                // attached.
                dgrdConstObjects.DataSource = null;
                var myData = getAllConstObjects(constCode);
                dataGrid.initReadOnlyDataViewGrid(dgrdConstObjects, true);
                // Columns.Add returns the new column's index, which is then used to set its
                // DataPropertyName. The column is named "magV" but bound to "magnitude", so code
                // that looks columns up by name must use "magV".
                int i = dgrdConstObjects.Columns.Add("source", "Source");
                dgrdConstObjects.Columns[i].DataPropertyName = "source";
                i = dgrdConstObjects.Columns.Add("nbr", "Nbr");
                dgrdConstObjects.Columns[i].DataPropertyName = "nbr";
                i = dgrdConstObjects.Columns.Add("type", "Type");
                dgrdConstObjects.Columns[i].DataPropertyName = "type";
                i = dgrdConstObjects.Columns.Add("magV", "Mag");
                dgrdConstObjects.Columns[i].DataPropertyName = "magnitude";
                i = dgrdConstObjects.Columns.Add("raStr", "ra");
                dgrdConstObjects.Columns[i].DataPropertyName = "raStr";
                i = dgrdConstObjects.Columns.Add("decStr", "dec");
                dgrdConstObjects.Columns[i].DataPropertyName = "decStr";
                i = dgrdConstObjects.Columns.Add("notes", "Notes");
                dgrdConstObjects.Columns[i].DataPropertyName = "notes";
                dgrdConstObjects.DataSource = myData;
                // Sizes every column to its content first; then "notes" is switched to Fill so it
                // takes the remaining width. Reversing these two steps would let AutoResizeColumns
                // size the notes column like the others.
                dgrdConstObjects.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
                dgrdConstObjects.Columns["notes"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;

                Cursor.Current = Cursors.Default;
                dgrdConstObjects.Focus();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Builds the row list in a fixed catalogue order: bright stars, Messier, Caldwell, NGC
        /// Best, NGC, IC, each only if its checkbox is checked. Every catalogue array is read from
        /// index 1 up to its count. If an exception occurs, the rows collected so far are still
        /// returned after the message.
        /// </summary>
        private List<constViewConstObjectList> getAllConstObjects(string pConstCode)
        {
            List<constViewConstObjectList> myData = new List<constViewConstObjectList>();
            try
            {
                Calculatiions calc = new Calculatiions();
                // These ref outputs are shared by all rows. Each DecimalToHMS call overwrites them
                // just before the row constructor copies them in.
                int raH = 0, raMin = 0;
                double raSec = 0.0;
                int decD = 0, decMin = 0;
                double decSec = 0.0;
                myData.Clear();
                if (cbBrightStars.Checked)
                {
                    // The bright star table is reloaded on every refresh before it is scanned.
                    dal.getAllBrightestStarsAsChartData();
                    for (var i = 1; i <= ChartObjectsDataSets.brightStars.TotalBrightStars; i++)
                    {
                        string displayedName;
                        // A star with an empty Name is shown by its ID instead.
                        if (ChartObjectsDataSets.brightStars.pos[i].Name.Length > 0)
                        {
                            displayedName = ChartObjectsDataSets.brightStars.pos[i].Name;
                        }

                        else
                        {
                            displayedName = ChartObjectsDataSets.brightStars.pos[i].ID;
                        }

                        // For bright stars the conversion runs for every star before the
                        // constellation test. Dec goes through the same DecimalToHMS as RA, giving
                        // degrees, minutes and seconds.
                        calc.DecimalToHMS(ChartObjectsDataSets.brightStars.pos[i].Dec, ref decD, ref decMin, ref decSec);
                        calc.DecimalToHMS(ChartObjectsDataSets.brightStars.pos[i].RA, ref raH, ref raMin, ref raSec);
                        // Because of ?? "", a null code and an empty code compare equal. With a
                        // null pConstCode, entries with no code match.
                        if ((ChartObjectsDataSets.brightStars.pos[i].constCode ?? "") == (pConstCode ?? ""))
                        {
                            // Magnitude is rounded to one decimal with the invariant culture, so
                            // 1.64 shows as "1.6". The spectral type goes into Notes, and the last
                            // argument passes the undivided decimal Dec.
                            constViewConstObjectList r = new constViewConstObjectList("Bright Star", displayedName, "STAR"
                                     , ChartObjectsDataSets.brightStars.pos[i].MagVisual.ToString("F1", CultureInfo.InvariantCulture), raH, raMin
                                    , raSec, decD, decMin, decSec, "Spectral type: " + ChartObjectsDataSets.brightStars.pos[i].SpectralType, ChartObjectsDataSets.brightStars.pos[i].Dec);
                            myData.Add(r);
                        }
                    }
                }

                if (cbMessier.Checked)
                {
                    // Messier numbers are scanned with a fixed upper bound of 110 rather than a
                    // loaded count.
                    for (var i = 1; i <= 110; i++)
                    {
                        if ((ChartObjectsDataSets.messier[i].constCode ?? "") == (pConstCode ?? ""))
                        {
                            calc.DecimalToHMS(ChartObjectsDataSets.messier[i].RA, ref raH, ref raMin, ref raSec);
                            calc.DecimalToHMS(ChartObjectsDataSets.messier[i].Dec, ref decD, ref decMin, ref decSec);
                            constViewConstObjectList r = new constViewConstObjectList("Messier"
                                                                                      , ChartObjectsDataSets.messier[i].no.ToString(CultureInfo.InvariantCulture)
                                                                                      , ChartObjectsDataSets.messier[i].chartObjectType
                                                                                      , ChartObjectsDataSets.messier[i].Mag.ToString(CultureInfo.InvariantCulture)
                                                                                      , raH, raMin, raSec, decD, decMin, decSec, ChartObjectsDataSets.messier[i].description, ChartObjectsDataSets.messier[i].Dec);
                            myData.Add(r);
                        }
                    }
                }

                if (cbCaldwell.Checked)
                {
                    // The bound comes from CaldwellNbrLoaded. Mag.ToString() here uses the current
                    // culture, unlike the invariant formatting used for Messier.
                    for (int i = 1, loopTo2 = ChartObjectsDataSets.CaldwellNbrLoaded; i <= loopTo2; i++)
                    {
                        if ((ChartObjectsDataSets.caldwell[i].constCode ?? "") == (pConstCode ?? ""))
                        {
                            calc.DecimalToHMS(ChartObjectsDataSets.caldwell[i].RA, ref raH, ref raMin, ref raSec);
                            calc.DecimalToHMS(ChartObjectsDataSets.caldwell[i].Dec, ref decD, ref decMin, ref decSec);
                            constViewConstObjectList r = new constViewConstObjectList("Caldwell"
                                                                                      , ChartObjectsDataSets.caldwell[i].no.ToString(CultureInfo.InvariantCulture)
                                                                                      , ChartObjectsDataSets.caldwell[i].chartObjectType
                                                                                      , ChartObjectsDataSets.caldwell[i].Mag.ToString()
                                                                                      , raH, raMin, raSec, decD, decMin, decSec, ChartObjectsDataSets.caldwell[i].description, ChartObjectsDataSets.caldwell[i].Dec);

                            myData.Add(r);
                        }
                    }
                }

                if (cbNGCBest.Checked)
                {
                    for (int i = 1, loopTo3 = ChartObjectsDataSets.NGCFinest.Total; i <= loopTo3; i++)
                    {
                        // Entries that carry a Messier or Caldwell number are skipped, so those
                        // objects show only under their own catalogue and never twice. This
                        // happens whether or not those checkboxes are checked. The
                        // non-short-circuit & evaluates all three tests for every entry.
                        if ((ChartObjectsDataSets.NGCFinest.pos[i].ConstCode ?? "") == (pConstCode ?? "") & ChartObjectsDataSets.NGCFinest.pos[i].MsrNbr.Length == 0 & ChartObjectsDataSets.NGCFinest.pos[i].CaldwellNbr.Length == 0)
                        {
                            calc.DecimalToHMS(ChartObjectsDataSets.NGCFinest.pos[i].RA, ref raH, ref raMin, ref raSec);
                            calc.DecimalToHMS(ChartObjectsDataSets.NGCFinest.pos[i].Dec, ref decD, ref decMin, ref decSec);
                            constViewConstObjectList r = new constViewConstObjectList("NGC Best"
                                                                                      , ChartObjectsDataSets.NGCFinest.pos[i].id.ToString(CultureInfo.InvariantCulture)
                                                                                      , ChartObjectsDataSets.NGCFinest.pos[i].chartObjectType
                                                                                      , ChartObjectsDataSets.NGCFinest.pos[i].Magnitude.ToString("F1")
                                                                                      , raH, raMin, raSec, decD, decMin, decSec, ChartObjectsDataSets.NGCFinest.pos[i].remarks, ChartObjectsDataSets.NGCFinest.pos[i].Dec);

                            myData.Add(r);
                        }
                    }
                }

                if (cbNGC.Checked)
                {
                    for (int i = 1, loopTo4 = ChartObjectsDataSets.NGC2021.Total; i <= loopTo4; i++)
                    {
                        // NGC2021 holds both NGC and IC entries, and NGCorIC "N" selects the NGC
                        // ones. Unlike NGC Best, nothing is filtered out, which matches the "(not
                        // filtered)" label, so an object may also appear under Messier or
                        // Caldwell.
                        if ((ChartObjectsDataSets.NGC2021.pos[i].ConstCode ?? "") == (pConstCode ?? "") & ChartObjectsDataSets.NGC2021.pos[i].NGCorIC == "N")
                        {
                            calc.DecimalToHMS(ChartObjectsDataSets.NGC2021.pos[i].RA, ref raH, ref raMin, ref raSec);
                            calc.DecimalToHMS(ChartObjectsDataSets.NGC2021.pos[i].Dec, ref decD, ref decMin, ref decSec);
                            constViewConstObjectList r = new constViewConstObjectList("NGC"
                                                                                      , ChartObjectsDataSets.NGC2021.pos[i].no.ToString(CultureInfo.InvariantCulture)
                                                                                      , ChartObjectsDataSets.NGC2021.pos[i].chartObjectType
                                                                                      , ChartObjectsDataSets.NGC2021.pos[i].VMAG.ToString("F1")
                                                                                      , raH, raMin, raSec, decD, decMin, decSec, ChartObjectsDataSets.NGC2021.pos[i].ID, ChartObjectsDataSets.NGC2021.pos[i].Dec);

                            myData.Add(r);
                        }
                    }
                }

                if (cbIC.Checked)
                {
                    // Scans the same NGC2021 table a second time, keeping NGCorIC "I" entries; ID
                    // goes into Notes here as for NGC.
                    for (int i = 1, loopTo5 = ChartObjectsDataSets.NGC2021.Total; i <= loopTo5; i++)
                    {
                        if ((ChartObjectsDataSets.NGC2021.pos[i].ConstCode ?? "") == (pConstCode ?? "") & ChartObjectsDataSets.NGC2021.pos[i].NGCorIC == "I")
                        {
                            calc.DecimalToHMS(ChartObjectsDataSets.NGC2021.pos[i].RA, ref raH, ref raMin, ref raSec);
                            calc.DecimalToHMS(ChartObjectsDataSets.NGC2021.pos[i].Dec, ref decD, ref decMin, ref decSec);
                            constViewConstObjectList r = new constViewConstObjectList("IC"
                                                                                      , ChartObjectsDataSets.NGC2021.pos[i].no.ToString(CultureInfo.InvariantCulture)
                                                                                      , ChartObjectsDataSets.NGC2021.pos[i].chartObjectType
                                                                                      , ChartObjectsDataSets.NGC2021.pos[i].VMAG.ToString("F1")
                                                                                      , raH, raMin, raSec, decD, decMin, decSec, ChartObjectsDataSets.NGC2021.pos[i].ID, ChartObjectsDataSets.NGC2021.pos[i].Dec);

                            myData.Add(r);
                        }
                    }
                }

                return myData;
            }
            catch (Exception ex)
            {
                // Returning the partial list lets populateGrid still bind whatever was gathered
                // before the failure.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
                return myData;
            }
        }

        /// <summary>
        /// Refreshes the grid with the current checkbox state.
        /// </summary>
        private void showBestDoubleStars_Click(object sender, EventArgs e)
        {
            try
            {
                populateGrid();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Refreshes the grid with the current checkbox state.
        /// </summary>
        private void showBestObjects_Click(object sender, EventArgs e)
        {
            try
            {
                populateGrid();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Refreshes the grid with the current checkbox state.
        /// </summary>
        private void showHerschel400_Click(object sender, EventArgs e)
        {
            try
            {
                populateGrid();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The designer attaches this handler to all six checkboxes, so toggling any one rebuilds
        /// the whole list from every checked catalogue.
        /// </summary>
        private void cbBrightStars_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                populateGrid();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
