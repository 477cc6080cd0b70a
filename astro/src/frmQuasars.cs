/*
 * Lists bright quasars in a read-only grid that the user can re-sort by clicking column headers.
 * Each sort fetches the data again from DataAccessLayer with the sort column and direction, then
 * builds the grid's columns afresh. The header-click handler and PopulateGrid share
 * lastColumnSorted and sortDirection. PopulateGrid records the sort key it was given. The next
 * click on the same column flips the direction, and a click on another column starts at ascending.
 * A custom header painter draws a sort icon near the right edge of each sortable header.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using EvroRio;
using System.Reflection;
using System.Collections.Generic;

namespace astro
{
    public partial class frmQuasars
    {
        public frmQuasars()
        {
            InitializeComponent();
        }
        private readonly BasDataGridUtils dataGrid = new BasDataGridUtils();

        /// <summary>
        /// Centres the form in the MDI parent and loads the first view, which PopulateGrid's
        /// defaults sort by magV ascending.
        /// </summary>
        private void frmQuasars_Load(object sender, EventArgs e)
        {
            try
            {
                My.MyProject.Forms.frmMDI.utlCenterForm(this, true);
                PopulateGrid();
            }
            catch (System.Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// pSortByCol is a data-layer sort key, and for some columns it differs from the grid
        /// column name (ra, dec, magAbs). It is stored in lastColumnSorted before anything is
        /// fetched, so the click handler can compare against it.
        /// </summary>
        private void PopulateGrid(string pSortByCol = "magV", string pSortDirection = "ASC")
        {
            try
            {
                lastColumnSorted = pSortByCol;
                var dA = new DataAccessLayer();
                // The data layer does the sorting, and the grid shows the list in the order it
                // comes back.
                List<QuasarsList> popGrid = dA.getAllBrightQuasarsAsFilteredList(pSortByCol, pSortDirection, "");
                grdDataGrid2.DataSource = null;
                dataGrid.initReadOnlyDataViewGrid(grdDataGrid2, true);
                // Column names here must match the case labels in the header-click handler. Their
                // order must match the indexes 0 to 6 that the header painter checks.
                var idx = grdDataGrid2.Columns.Add("name", "Name");
                grdDataGrid2.Columns[idx].DataPropertyName = "name";
                idx = grdDataGrid2.Columns.Add("ConstCode", "Constellation");
                grdDataGrid2.Columns[idx].DataPropertyName = "ConstCode";
                idx = grdDataGrid2.Columns.Add("raStr", "RA");
                grdDataGrid2.Columns[idx].DataPropertyName = "raStr";
                idx = grdDataGrid2.Columns.Add("decStr", "Dec");
                grdDataGrid2.Columns[idx].DataPropertyName = "decStr";
                idx = grdDataGrid2.Columns.Add("magV", "Mag");
                grdDataGrid2.Columns[idx].DataPropertyName = "magV";
                idx = grdDataGrid2.Columns.Add("absMagnitude", "Abs Mag");
                grdDataGrid2.Columns[idx].DataPropertyName = "absMagnitude";
                idx = grdDataGrid2.Columns.Add("dist", "Distance (Mpc)");
                grdDataGrid2.Columns[idx].DataPropertyName = "dist";
                idx = grdDataGrid2.Columns.Add("notes", "Notes");
                grdDataGrid2.Columns[idx].DataPropertyName = "notes";
                grdDataGrid2.DataSource = popGrid;
                grdDataGrid2.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
                // Notes is the last column and is set to Fill, so it takes the width left after
                // the others are sized to their content.
                grdDataGrid2.Columns["notes"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                grdDataGrid2.Focus();
            }
            catch (System.Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        // called when exiting form.
        private void frmQuasars_FormClosed(object sender, FormClosedEventArgs e)
        {
            try
            {
                // Restores the MDI parent's logo once this child form closes.
                My.MyProject.Forms.frmMDI.RestablishMDILogo();
            }
            catch (System.Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void grdDataGrid2_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {

        }

        /// <summary>
        /// Bitmap drawn into the sortable headers. It is converted once for each form instance and
        /// reused on every paint.
        /// </summary>
        private readonly Image ColumnSortIcon = astro.My.Resources.Resources.columnSort.ToBitmap();
        /// <summary>
        /// Holds the data-layer sort key of the current view, not the grid column name.
        /// PopulateGrid sets it.
        /// </summary>
        private string lastColumnSorted = string.Empty;
        /// <summary>
        /// Direction of the current view. Together with lastColumnSorted it decides whether the
        /// next click on the same header flips the direction.
        /// </summary>
        private string sortDirection = "ASC";
        private void grdDataGrid2_ColumnHeaderMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            try
            {
                // A click on the Notes header, or on any name not listed here, matches no case and
                // leaves the grid as it is.
                switch (grdDataGrid2.Columns[e.ColumnIndex].Name ?? "")
                {
                    case "name":
                        {
                            // Example: the view is sorted by name ASC. Clicking Name gives DESC,
                            // and clicking it again gives ASC. Clicking Constellation instead
                            // gives ASC, because lastColumnSorted is then name.
                            sortDirection = lastColumnSorted == "name" ? sortDirection == "ASC" ? "DESC" : "ASC" : "ASC";
                            PopulateGrid("name", sortDirection);
                            break;
                        }

                    case "ConstCode":
                        {
                            sortDirection = lastColumnSorted == "ConstCode" ? sortDirection == "ASC" ? "DESC" : "ASC" : "ASC";
                            PopulateGrid("ConstCode", sortDirection);
                            break;
                        }

                    case "raStr":
                        {
                            // The grid column is raStr but the sort key is ra. The comparison uses
                            // ra because that is what PopulateGrid stored.
                            sortDirection = lastColumnSorted == "ra" ? sortDirection == "ASC" ? "DESC" : "ASC" : "ASC";
                            PopulateGrid("ra", sortDirection);
                            break;
                        }

                    case "decStr":
                        {
                            sortDirection = lastColumnSorted == "dec" ? sortDirection == "ASC" ? "DESC" : "ASC" : "ASC";
                            PopulateGrid("dec", sortDirection);
                            break;
                        }

                    case "dist":
                        {
                            sortDirection = lastColumnSorted == "dist" ? sortDirection == "ASC" ? "DESC" : "ASC" : "ASC";
                            PopulateGrid("dist", sortDirection);
                            break;
                        }

                    case "magV":
                        {
                            // After the first load lastColumnSorted is already magV with ASC, so
                            // the first click on Mag sorts descending.
                            sortDirection = lastColumnSorted == "magV" ? sortDirection == "ASC" ? "DESC" : "ASC" : "ASC";
                            PopulateGrid("magV", sortDirection);
                            break;
                        }

                    case "absMagnitude":
                        {
                            // The sort key magAbs differs from the column name absMagnitude.
                            sortDirection = lastColumnSorted == "magAbs" ? sortDirection == "ASC" ? "DESC" : "ASC" : "ASC";
                            PopulateGrid("magAbs", sortDirection);
                            break;
                        }
                }
            }
            catch (System.Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void grdDataGrid2_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            // Indexes 0 to 6 are the seven sortable columns. Notes, at index 7, gets the default
            // painting.
            if (e.ColumnIndex == 0 || e.ColumnIndex == 1 || e.ColumnIndex == 2 || e.ColumnIndex == 3 || e.ColumnIndex == 4 || e.ColumnIndex == 5 || e.ColumnIndex == 6)
            {
                // RowIndex -1 is the column header row. Data cells are left to the default
                // painting.
                if (e.RowIndex == -1)
                {
                    int img_width = 8, img_height = 12; // The size of the image you want to draw
                    // The icon sits 17 pixels in from the cell's right edge, at a fixed y of 10.
                    // For a header with Left 100 and Width 80 it spans x 163 to 171.
                    var img_rect = new Rectangle(e.CellBounds.Left + e.CellBounds.Width - 17, 10, img_width, img_height);
                    // Source rectangle: only the 8 by 12 region of the bitmap that starts at (8,
                    // 12) is drawn.
                    var crop_rect = new Rectangle(img_width, img_height, img_width, img_height);
                    _ = grdDataGrid2.Columns[e.ColumnIndex].HeaderText;
                    // Background and header text are painted first so the icon lands on top.
                    // Setting Handled stops the grid from painting the header again over it.
                    e.PaintBackground(e.CellBounds, true);
                    e.PaintContent(e.CellBounds);
                    e.Graphics.DrawImage(ColumnSortIcon, img_rect, crop_rect, GraphicsUnit.Pixel);
                    e.Handled = true;
                    return;
                }
            }

            // All other cells are painted by the grid itself.
            e.Handled = false;
        }
    }
}
