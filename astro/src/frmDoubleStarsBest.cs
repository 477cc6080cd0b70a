/*
 * Shows the best double stars in a read-only grid that re-sorts when a header is clicked. Load
 * centres the form and fills the grid by constellation, ascending. A header click turns the column
 * into a data-layer sort key, works out the direction from the previous sort, and calls
 * PopulateGrid again. PopulateGrid fetches the sorted list and rebuilds the columns.
 * lastColumnSorted and sortDirection carry the previous sort from one click to the next, and the
 * cell painter marks the sortable headers with part of the sort icon.
 */
using EvroRio;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using Control = System.Windows.Forms.Control;

// ============================================================================
// Double stars best
// ============================================================================

namespace astro
{
    public partial class frmDoubleStarsBest : Form
    {
        public frmDoubleStarsBest()
        {
            InitializeComponent();
        }

        #region Local variables

        private readonly BasDataGridUtils dataGrid = new BasDataGridUtils();
        /// <summary>
        /// Converted to a bitmap once, when the form is created, so each header repaint draws from
        /// this one image.
        /// </summary>
        private readonly System.Drawing.Image ColumnSortIcon = My.Resources.Resources.columnSort.ToBitmap();
        /// <summary>
        /// Holds the data-layer key of the current sort, for example "ra" rather than "raStr"; it
        /// stays empty until the first PopulateGrid call.
        /// </summary>
        private string lastColumnSorted = string.Empty;
        /// <summary>
        /// Starts at ASC, which matches the direction Load asks for.
        /// </summary>
        private string sortDirection = "ASC";

        #endregion

        #region Form events

        private void frmDoubleStarsBest_Load(object sender, EventArgs e)
        {
            My.MyProject.Forms.frmMDI.utlCenterForm(this, true);
            PopulateGrid("ConstCode", "ASC");
        }

        /// <summary>
        /// DataGrid populator
        /// </summary>
        /// <param name="pSortByCol"></param>
        /// <param name="pSortDirection"></param>
        private void PopulateGrid(string pSortByCol = "ConstCode", string pSortDirection = "ASC" )
        {
            try
            {
                DataAccessLayer dalayer = new DataAccessLayer();
                // Recorded before the fetch so the next header click can compare its key with this
                // one and decide whether to flip the direction.
                lastColumnSorted = pSortByCol;
                // Retrieve all the stars in List format
                grdDGV.DataSource = null;
                // The data layer does the sorting; the grid is never sorted locally, so every
                // header click fetches a fresh list.
                List<doubleStarsBestList> tb = dalayer.getAllDoubleStarsBestAsFilteredList("", pSortByCol, pSortDirection);
                dataGrid.initReadOnlyDataViewGrid(grdDGV, true);
                // The column Names are what the click switch matches, and the order they are added
                // gives the painter's indexes (0 ConstCode, 1 letter, 3 raStr, 4 decStr, 5 mag1, 6
                // mag2), so reordering these lines changes which headers get the icon.
                int i = grdDGV.Columns.Add("ConstCode", "Constellation");
                grdDGV.Columns[i].DataPropertyName = "ConstCode";
                i = grdDGV.Columns.Add("letter", "Designation");
                grdDGV.Columns[i].DataPropertyName = "letter";
                i = grdDGV.Columns.Add("name", "Name");
                grdDGV.Columns[i].DataPropertyName = "name";
                i = grdDGV.Columns.Add("raStr", "RA");
                grdDGV.Columns[i].DataPropertyName = "raStr";
                i = grdDGV.Columns.Add("decStr", "Dec");
                grdDGV.Columns[i].DataPropertyName = "decStr";
                i = grdDGV.Columns.Add("mag1", "Mag 1");
                grdDGV.Columns[i].DataPropertyName = "mag1";
                
                i = grdDGV.Columns.Add("mag2", "Mag 2");
                grdDGV.Columns[i].DataPropertyName = "mag2";
                i = grdDGV.Columns.Add("separation", "Separation");
                grdDGV.Columns[i].DataPropertyName = "separation";
                i = grdDGV.Columns.Add("notes", "Notes");
                grdDGV.Columns[i].DataPropertyName = "notes";

                grdDGV.DataSource = tb;
                // Sizes every column to its content first, then lets Notes fill whatever width is
                // left.
                grdDGV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
                grdDGV.Columns["notes"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                grdDGV.Focus();
            }
            catch (Exception e)
            {
                // Any failure while fetching or binding is reported under this method's name
                // instead of reaching Load or the click handler.
                AwbMsg.MsgFatal(e.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
        private void frmDoubleStarsBest_FormClosed(object sender, FormClosedEventArgs e)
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
        #endregion

        #region Column sort
        /// <summary>
        /// Puts the sort icon in the header cells of the columns with a sort case: Constellation,
        /// Designation, RA, Dec, Mag 1 and Mag 2.
        /// </summary>
        private void grdDGV_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            // RowIndex -1 is the header row; index 2 (Name) is skipped because it has no sort
            // case.
            if (e.RowIndex == -1 && (e.ColumnIndex == 0 || e.ColumnIndex == 1 || e.ColumnIndex == 3 || e.ColumnIndex == 4 || e.ColumnIndex == 5 || e.ColumnIndex == 6))
            {
                e.PaintBackground(e.CellBounds, true);
                e.PaintContent(e.CellBounds);
                // Copies the 8x12 pixel region at (8,12) of the icon to 17 pixels in from the
                // header's right edge and 10 pixels from the top; a header with Left 100 and Width
                // 120 gets the icon at x 203 to 211.
                e.Graphics.DrawImage(ColumnSortIcon, new Rectangle(e.CellBounds.Left + e.CellBounds.Width - 17, 10, 8, 12), new Rectangle(8, 12, 8, 12), GraphicsUnit.Pixel);
                // Stops the grid from painting over the background, text and icon already drawn.
                e.Handled = true;
                return;
            }
            e.Handled = false;
        }

        /// <summary>
        /// Clicking the column sorted last flips ASC and DESC; another column starts at ASC. RA and
        /// Dec sort by the data layer's "ra" and "dec" keys.
        /// </summary>
        private void grdDGV_ColumnHeaderMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            try
            {
                string sortKey = grdDGV.Columns[e.ColumnIndex].Name;
                // Name, Separation and Notes fall to default, so clicking them does nothing.
                switch (sortKey)
                {
                    case "raStr":
                        sortKey = "ra";
                        break;
                    case "decStr":
                        sortKey = "dec";
                        break;
                    case "ConstCode":
                    case "letter":
                    case "mag1":
                    case "mag2":
                        break;
                    default:
                        return;
                }
                // Compared after the mapping because lastColumnSorted stores keys, not column
                // names. Example: from ra ASC, clicking RA gives DESC, clicking it again gives
                // ASC, and clicking Dec gives ASC.
                sortDirection = lastColumnSorted == sortKey ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC";
                PopulateGrid(sortKey, sortDirection);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
        #endregion
    }
}
