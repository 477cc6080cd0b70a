/*
 * Shows a read-only grid of all chart stars that is loaded once when the form opens. The
 * constructor wires the close and load handlers. Loading centres the form in the MDI parent and
 * calls PopulateGrid, which fetches the star list from DataAccessLayer and binds it to columns
 * defined by hand. The Close button goes through KeyExit, and the FormClosed handler then asks the
 * MDI parent to restore its logo. Each handler reports an exception through AwbMsg.MsgFatal with
 * its own method name and does not let it escape.
 */
using System;
using EvroRio;
using System.Windows.Forms;
using System.Reflection;

namespace astro
{
    public partial class frmPPMStars
    {
        public frmPPMStars()
        {
            InitializeComponent();
            this.FormClosed += frmPPMStars_FormClosed;
            // InitializeComponent also wires Load to the empty frmPPMStars_Load_1, so both
            // handlers run on load and only this one does any work.
            this.Load += frmPPMStars_Load;
        }

        // called when exiting form.
        private void frmPPMStars_FormClosed(object sender, FormClosedEventArgs e)
        {
            try
            {
                My.MyProject.Forms.frmMDI.RestablishMDILogo();
            }
            catch (System.Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void frmPPMStars_Load(object sender, System.EventArgs e)
        {
            try
            {
                My.MyProject.Forms.frmMDI.utlCenterForm(this, true);
                this.PopulateGrid();
                grdDataGrid2.Focus();
            }
            catch (System.Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Grid helper that PopulateGrid uses to set the grid up as read-only before the columns
        /// are added.
        /// </summary>
        private readonly BasDataGridUtils dataGrid = new BasDataGridUtils();

        private void PopulateGrid()
        {
            try
            {
                var dA = new DataAccessLayer();
                FieldValidation.UtlChangeCursor(0);
                // Unbinds any earlier list so the grid is not bound while it is set up again and
                // its columns are defined.
                grdDataGrid2.DataSource = null;
                var popGrid = dA.getAllStarsAsFilteredList();

                dataGrid.initReadOnlyDataViewGrid(grdDataGrid2, true);
                // Columns are added by hand and bound through DataPropertyName, so the grid shows
                // these seven properties of each item in this order. The name passed to Add is the
                // one that Columns[...] lookups use.
                var idx = grdDataGrid2.Columns.Add("nbr", "ID");
                grdDataGrid2.Columns[idx].DataPropertyName = "nbr";
                idx = grdDataGrid2.Columns.Add("vmag", "Mag");
                grdDataGrid2.Columns[idx].DataPropertyName = "vmag";
                idx = grdDataGrid2.Columns.Add("spectralType", "Spectral Type");
                grdDataGrid2.Columns[idx].DataPropertyName = "spectralType";
                idx = grdDataGrid2.Columns.Add("raStr", "ra");
                grdDataGrid2.Columns[idx].DataPropertyName = "raStr";
                // This column is named dec but bound to the decStr property, so a lookup by name
                // must use dec.
                idx = grdDataGrid2.Columns.Add("dec", "dec");
                grdDataGrid2.Columns[idx].DataPropertyName = "decStr";
                idx = grdDataGrid2.Columns.Add("saonbr", "SAO");
                grdDataGrid2.Columns[idx].DataPropertyName = "saonbr";
                idx = grdDataGrid2.Columns.Add("starname", "Name");
                grdDataGrid2.Columns[idx].DataPropertyName = "starname";
                grdDataGrid2.DataSource = popGrid;
                grdDataGrid2.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
                // Every column is first sized to its cells, and then the name column is set to
                // Fill so it takes whatever width is left.
                grdDataGrid2.Columns["starname"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                grdDataGrid2.Focus();
            }
            catch (System.Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void cmdClose_Click(System.Object sender, System.EventArgs e)
        {
            try
            {
                // Closing this way raises FormClosed, which restores the MDI logo.
                KeyExit();
            }
            catch (System.Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        public void KeyExit()
        {
            try
            {
                this.Close();
            }
            catch (System.Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void frmPPMStars_Load_1(object sender, EventArgs e)
        {

        }
    }
}
