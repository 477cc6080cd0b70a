/*
 * Lists the best variable stars in a read-only grid; the data layer sorts them and the user can
 * re-sort by clicking headers. Loading centres the form and calls PopulateGrid with constellation
 * ascending. Each header click works out a direction from lastColumnSorted and sortDirection and
 * calls PopulateGrid again, which fetches the list again and rebuilds the eleven columns. The
 * header painter adds a sort icon to the same nine columns the click handler responds to. Closing
 * the form asks the MDI parent to restore its logo.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using EvroRio;
using System.Reflection;
using System.Collections.Generic;

namespace astro
{
    public partial class frmVariableStarsBest
    {
        public frmVariableStarsBest()
        {
            InitializeComponent();
        }

        /// <summary>
        /// This handler has no try/catch, so an exception from centring the form propagates.
        /// PopulateGrid reports its own errors.
        /// </summary>
        private void frmVariableStarsBest_Load(object sender, EventArgs e)
        {
            My.MyProject.Forms.frmMDI.utlCenterForm(this, true);
            PopulateGrid();
        }

        private readonly BasDataGridUtils dataGrid = new BasDataGridUtils();

        /// <summary>
        /// The default sort is ConstCode ascending. The sort key goes into lastColumnSorted before
        /// the fetch, so it is set even if the fetch or the grid setup then fails.
        /// </summary>
        private void PopulateGrid(string pSortByCol = "ConstCode", string pSortDirection = "ASC")
        {
            try
            {
                var dA = new DataAccessLayer();
                lastColumnSorted = pSortByCol;
                grdDGV.DataSource = null;
                // Here the sort column and direction are the second and third arguments.
                List<variableStarsBestList> popGrid = dA.getAllVarStarsBestAsFilteredList("", pSortByCol, pSortDirection);
                dataGrid.initReadOnlyDataViewGrid(grdDGV, true);

                // There are eleven columns, at indexes 0 to 10. The first nine match the switch
                // cases and the painter's index check. spectralType (9) and notes (10) are for
                // display only.
                var idx = grdDGV.Columns.Add("ConstCode", "Constellation");
                grdDGV.Columns[idx].DataPropertyName = "ConstCode";
                idx = grdDGV.Columns.Add("designation", "Designation");
                grdDGV.Columns[idx].DataPropertyName = "designation";
                idx = grdDGV.Columns.Add("raStr", "RA");
                grdDGV.Columns[idx].DataPropertyName = "raStr";
                idx = grdDGV.Columns.Add("decStr", "Dec");
                grdDGV.Columns[idx].DataPropertyName = "decStr";
                idx = grdDGV.Columns.Add("maxMag", "Max Mag");
                grdDGV.Columns[idx].DataPropertyName = "maxMag";
                idx = grdDGV.Columns.Add("minMag", "Min Mag");
                grdDGV.Columns[idx].DataPropertyName = "minMag";
                idx = grdDGV.Columns.Add("magRange", "Mag Range");
                grdDGV.Columns[idx].DataPropertyName = "magRange";
                idx = grdDGV.Columns.Add("period", "Period");
                grdDGV.Columns[idx].DataPropertyName = "period";
                idx = grdDGV.Columns.Add("type", "Type");
                grdDGV.Columns[idx].DataPropertyName = "type";
                idx = grdDGV.Columns.Add("spectralType", "Spectral Type");
                grdDGV.Columns[idx].DataPropertyName = "spectralType";
                idx = grdDGV.Columns.Add("notes", "Notes");
                grdDGV.Columns[idx].DataPropertyName = "notes";
                grdDGV.DataSource = popGrid;
                grdDGV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
                // Notes fills the width left over after the AllCells sizing.
                grdDGV.Columns["notes"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                grdDGV.Focus();
            }
            catch (System.Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        // called when exiting form.
        private void frmVariableStarsBest_FormClosed(object sender, FormClosedEventArgs e)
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

        /// <summary>
        /// Paints a sort icon into the header cells of columns 0 to 8 only.
        /// </summary>
        private void grdDGV_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            if (e.ColumnIndex == 0 || e.ColumnIndex == 1 || e.ColumnIndex == 2 || e.ColumnIndex == 3 || e.ColumnIndex == 4 || e.ColumnIndex == 5 || e.ColumnIndex == 6 || e.ColumnIndex == 7 || e.ColumnIndex == 8)
            {
                // RowIndex -1 marks the header cells.
                if (e.RowIndex == -1)
                {
                    int img_width = 8, img_height = 12; // The size of the image you want to draw
                    // The icon's x is the cell's right edge minus 17, and y is fixed at 10. For
                    // Left 300 and Width 60 that gives x 343, with 9 pixels left to the edge.
                    var img_rect = new Rectangle(e.CellBounds.Left + e.CellBounds.Width - 17, 10, img_width, img_height);
                    // Only the 8 by 12 part of the bitmap at (8, 12) is drawn.
                    var crop_rect = new Rectangle(img_width, img_height, img_width, img_height);
                    _ = grdDGV.Columns[e.ColumnIndex].HeaderText;
                    // Paint order is background, then header text, then the icon. Setting Handled
                    // to true keeps the grid's own header painting from overwriting it.
                    e.PaintBackground(e.CellBounds, true);
                    e.PaintContent(e.CellBounds);
                    e.Graphics.DrawImage(ColumnSortIcon, img_rect, crop_rect, GraphicsUnit.Pixel);
                    e.Handled = true;
                    return;
                }
            }

            // Data cells, and the headers of spectralType and notes, use the default painting.
            e.Handled = false;
        }

        /// <summary>
        /// Converted once when the form is created and reused for every header paint.
        /// </summary>
        private readonly Image ColumnSortIcon = astro.My.Resources.Resources.columnSort.ToBitmap();
        /// <summary>
        /// Data-layer sort key of the view on screen. PopulateGrid sets it and the click handler
        /// reads it.
        /// </summary>
        private string lastColumnSorted = string.Empty;
        /// <summary>
        /// Only the click handler changes this value, and PopulateGrid receives it as a parameter.
        /// </summary>
        private string sortDirection = "ASC";
        private void grdDGV_ColumnHeaderMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            try
            {
                // The column's Name, not its HeaderText, selects the case, so renaming a column in
                // PopulateGrid needs a matching case here.
                switch (grdDGV.Columns[e.ColumnIndex].Name ?? "")
                {
                    case "ConstCode":
                        {
                            // After load the view is ConstCode ASC, so the first click on
                            // Constellation gives DESC and the next gives ASC.
                            sortDirection = lastColumnSorted == "ConstCode" ? sortDirection == "ASC" ? "DESC" : "ASC" : "ASC";
                            PopulateGrid("ConstCode", sortDirection);
                            break;
                        }

                    case "designation":
                        {
                            sortDirection = lastColumnSorted == "designation" ? sortDirection == "ASC" ? "DESC" : "ASC" : "ASC";
                            PopulateGrid("designation", sortDirection);
                            break;
                        }

                    case "raStr":
                        {
                            // RA sorts by the key ra, not raStr, and comparing against ra matches
                            // what PopulateGrid stores.
                            sortDirection = lastColumnSorted == "ra" ? sortDirection == "ASC" ? "DESC" : "ASC" : "ASC";
                            PopulateGrid("ra", sortDirection);
                            break;
                        }

                    case "decStr":
                        {
                            // Likewise Dec sorts by the key dec.
                            sortDirection = lastColumnSorted == "dec" ? sortDirection == "ASC" ? "DESC" : "ASC" : "ASC";
                            PopulateGrid("dec", sortDirection);
                            break;
                        }

                    case "maxMag":
                        {
                            sortDirection = lastColumnSorted == "maxMag" ? sortDirection == "ASC" ? "DESC" : "ASC" : "ASC";
                            PopulateGrid("maxMag", sortDirection);
                            break;
                        }

                    case "minMag":
                        {
                            sortDirection = lastColumnSorted == "minMag" ? sortDirection == "ASC" ? "DESC" : "ASC" : "ASC";
                            PopulateGrid("minMag", sortDirection);
                            break;
                        }

                    case "magRange":
                        {
                            // Example: after sorting by period DESC, clicking Mag Range compares
                            // magRange with period. The columns differ, so the direction resets to
                            // ASC.
                            sortDirection = lastColumnSorted == "magRange" ? sortDirection == "ASC" ? "DESC" : "ASC" : "ASC";
                            PopulateGrid("magRange", sortDirection);
                            break;
                        }

                    case "period":
                        {
                            sortDirection = lastColumnSorted == "period" ? sortDirection == "ASC" ? "DESC" : "ASC" : "ASC";
                            PopulateGrid("period", sortDirection);
                            break;
                        }

                    case "type":
                        {
                            sortDirection = lastColumnSorted == "type" ? sortDirection == "ASC" ? "DESC" : "ASC" : "ASC";
                            PopulateGrid("type", sortDirection);
                            break;
                        }
                }
            }
            catch (System.Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }
    }
    
}
