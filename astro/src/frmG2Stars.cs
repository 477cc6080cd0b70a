/*
 * Lists G2V stars in a read-only grid that re-sorts when a header is clicked. Load centres the
 * form and fills the grid by right ascension, ascending. A header click picks a data-layer key,
 * sets the direction from the previous sort, and calls PopulateGrid, which fetches the sorted list
 * and rebuilds and rebinds the five columns. lastColumnSorted and sortDirection hold the previous
 * sort between clicks. Every header is painted with the sort icon, since every column has a sort
 * case.
 */
using EvroRio;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using Resources = astro.My.Resources.Resources;

// ============================================================================
// G2V Stars - This class is used to fill and display G2V Stars
// ============================================================================

namespace astro
{
    public partial class frmG2Stars : Form
    {
        public frmG2Stars()
        {
            InitializeComponent();
        }

        #region Local variables

        /// <summary>
        /// Prepares the grid at the start of every PopulateGrid call.
        /// </summary>
        BasDataGridUtils dataGrid = new BasDataGridUtils();
        private readonly Image ColumnSortIcon = Resources.columnSort.ToBitmap();
        /// <summary>
        /// Holds the data-layer key of the current sort, so it contains "ra" or "dec" rather than
        /// the column names raStr or decStr.
        /// </summary>
        string lastColumnSorted = string.Empty;
        /// <summary>
        /// Flipped only when the same key is clicked twice in a row.
        /// </summary>
        string sortDirection = "ASC";  // Default

        #endregion

        #region Form events

        private void frmG2Stars_Load(object sender, EventArgs e)
        {
            try
            {
                My.MyProject.Forms.frmMDI.utlCenterForm(this, true);
                // Starts sorted by ra ascending, so the first click on RA gives DESC.
                PopulateGrid("ra", "ASC");
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void frmG2Stars_MaximizedBoundsChanged(object sender, EventArgs e)
        {
            try
            {
                // Makes the same parent call as FormClosed whenever the maximized bounds change.
                My.MyProject.Forms.frmMDI.RestablishMDILogo();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }

        }

        /// <summary>
        /// DataGrid populator
        /// </summary>
        /// <param name="pSortByCol"></param>
        /// <param name="pSortDirection"></param>
        private void PopulateGrid(string pSortByCol = "ra", string pSortDirection = "ASC" )
        {
            try
            {
                DataAccessLayer dalayer = new DataAccessLayer();
                // Stored before the fetch; the header click handler compares the next key with it.
                lastColumnSorted = pSortByCol;

                // Retrieve all the stars in List format
                grdDGV.DataSource = null;
                // The data layer sorts the list; the grid is only rebound to whatever list it
                // returns.
                List<G2VStars> tb = dalayer.getAllG2VStarsAsList(pSortByCol,pSortDirection);
                dataGrid.initReadOnlyDataViewGrid(grdDGV, true);
                // The click switch matches on these column Names, and their order gives the
                // painter's indexes 0 to 4, so hip, raStr, decStr, magV and spectralType must keep
                // these names.
                int i = grdDGV.Columns.Add("hip", "Hipparcos No.");
                grdDGV.Columns[i].DataPropertyName = "hip";

                i = grdDGV.Columns.Add("raStr", "RA");
                grdDGV.Columns[i].DataPropertyName = "raStr";

                i = grdDGV.Columns.Add("decStr", "Dec");
                grdDGV.Columns[i].DataPropertyName = "decStr";

                i = grdDGV.Columns.Add("magV", "Mag");
                grdDGV.Columns[i].DataPropertyName = "magV";

                i = grdDGV.Columns.Add("spectralType", "Spectral Type");
                grdDGV.Columns[i].DataPropertyName = "spectralType";

                // Bound after the columns exist so each DataPropertyName picks up the matching
                // G2VStars property.
                grdDGV.DataSource = tb;
                // Sizes all columns to their content, then lets spectralType take the remaining
                // width.
                grdDGV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
                grdDGV.Columns["spectralType"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                grdDGV.Focus();
            }
            catch (Exception e)
            {
                // Failures are reported under this method's name instead of reaching Load or the
                // click handler.
                AwbMsg.MsgFatal(e.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
        private void frmG2Stars_FormClosed(object sender, FormClosedEventArgs e)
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

        private void grdDGV_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            // Covers all five columns, since each one can be sorted; the row header (index -1)
            // keeps default painting.
            if (e.ColumnIndex == 0 || e.ColumnIndex == 1 || e.ColumnIndex == 2 || e.ColumnIndex == 3 || e.ColumnIndex == 4)
            {
                // RowIndex -1 is the header row; data cells keep default painting.
                if (e.RowIndex == -1)
                {
                    // The destination is 8x12 pixels, placed 17 pixels in from the right edge and
                    // 10 pixels from the top; a header at Left 0 and Width 90 gets the icon at x
                    // 73 to 81.
                    System.Drawing.Rectangle iconMarginBounds = new Rectangle(e.CellBounds.Left + e.CellBounds.Width - 17, 10, 8, 12);
                    // The region of the icon bitmap that is copied into the header.
                    System.Drawing.Rectangle iconBounds = new Rectangle(8, 12, 8, 12);
                    string cname = grdDGV.Columns[e.ColumnIndex].HeaderText;

                    e.PaintBackground(e.CellBounds, true);
                    e.PaintContent(e.CellBounds);
                    e.Graphics.DrawImage(ColumnSortIcon, iconMarginBounds, iconBounds, GraphicsUnit.Pixel);

                    // Stops the grid from painting over the header just drawn.
                    e.Handled = true;
                }
                else { e.Handled = false; }
            }
            else { e.Handled = false; }

        }
        private void grdDGV_ColumnHeaderMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            try
            {
                // Each case flips the direction only if its key was the last one sorted, and
                // otherwise restarts at ASC; RA and Dec compare and sort by ra and dec. Example:
                // after Load (ra ASC), clicking RA gives ra DESC, then clicking Mag gives magV
                // ASC.
                switch (grdDGV.Columns[e.ColumnIndex].Name)
                {
                    case "hip":
                        sortDirection = (lastColumnSorted == "hip") ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC";
                        PopulateGrid("hip", sortDirection);
                        break;
                    case "raStr":
                        sortDirection = (lastColumnSorted == "ra") ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC";
                        PopulateGrid("ra", sortDirection);
                        break;
                    case "decStr":
                        sortDirection = (lastColumnSorted == "dec") ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC";
                        PopulateGrid("dec", sortDirection);
                        break;
                    case "magV":
                        sortDirection = (lastColumnSorted == "magV") ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC";
                        PopulateGrid("magV", sortDirection);
                        break;
                    case "spectralType":
                        sortDirection = (lastColumnSorted == "spectralType") ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC";
                        PopulateGrid("spectralType", sortDirection);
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
