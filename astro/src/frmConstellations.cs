/*
 * Shows every constellation in a read-only grid, sorted by a column and direction that the data
 * layer applies. The Load handler added in the constructor fills the grid sorted by code
 * ascending. Clicking the header of one of the first four columns reloads the data sorted on that
 * column. The header painter draws a sort icon on those same four headers. lastColumnSorted and
 * sortDirection carry state between clicks: clicking the same header again flips the direction,
 * and clicking a new one starts at ascending.
 */
using System;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;

using EvroRio;

namespace astro;

public partial class frmConstellations : Form {
	readonly BasDataGridUtils dataGrid = new BasDataGridUtils();
	readonly System.Drawing.Image ColumnSortIcon = My.Resources.Resources.columnSort.ToBitmap();
	string lastColumnSorted = string.Empty;
	string sortDirection = "ASC";

	public frmConstellations() {
		InitializeComponent();
		FormClosed += frmConstellations_FormClosed;
		// Load is also wired in the designer to frmConstellations_Load_1, which has an empty body,
		// so this handler does the actual setup.
		Load += frmConstellations_Load;
	}

	private void frmConstellations_FormClosed(object sender, FormClosedEventArgs e) {
		try {
			My.MyProject.Forms.frmMDI.RestablishMDILogo();
		} catch (Exception ex) {
			AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}

	private void frmConstellations_Load(object sender, EventArgs e) {
		try {
			My.MyProject.Forms.frmMDI.utlCenterForm(this, true);
			PopulateGrid();
		} catch (Exception ex) {
			AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);

		}
	}

	/// <summary>
	/// Records the sort column before loading, so the header click handler can tell whether the
	/// next click repeats the same column.
	/// </summary>
	private void PopulateGrid(string pSortByCol = "ConstCode", string pSortDirection = "ASC") {
		try {
			var dal = new DataAccessLayer();
			lastColumnSorted = pSortByCol;
			grdDataGrid2.DataSource = null;
			var dt = dal.getAllConstellationsAsList(pSortByCol, pSortDirection);
			dataGrid.initReadOnlyDataViewGrid(grdDataGrid2, true);
			grdDataGrid2.ScrollBars = ScrollBars.Both;
			int colNum;
			colNum = grdDataGrid2.Columns.Add("ConstCode", "Code");
			grdDataGrid2.Columns[colNum].DataPropertyName = "ConstCode";
			grdDataGrid2.Columns[colNum].Width = 50;
			colNum = grdDataGrid2.Columns.Add("name", "Name");
			grdDataGrid2.Columns[colNum].DataPropertyName = "name";
			// The column Name is the key passed back as the sort column when its header is
			// clicked; DataPropertyName is the table field the column shows.
			colNum = grdDataGrid2.Columns.Add("first_mag_stars", "1st Mag Stars");
			grdDataGrid2.Columns[colNum].DataPropertyName = "firstmagstars";
			colNum = grdDataGrid2.Columns.Add("area_sq_degrees", "Area (sq degs)");
			grdDataGrid2.Columns[colNum].DataPropertyName = "areasqdegrees";
			grdDataGrid2.Columns[colNum].Width = 85;
			colNum = grdDataGrid2.Columns.Add("messier_objects", "Messier Objects");
			grdDataGrid2.Columns[colNum].DataPropertyName = "messierobjects";
			grdDataGrid2.Columns[colNum].Width = 260;
			colNum = grdDataGrid2.Columns.Add("caldwell_objects", "Caldwell Objects");
			grdDataGrid2.Columns[colNum].DataPropertyName = "caldwellobjects";
			grdDataGrid2.Columns[colNum].Width = 260;
			grdDataGrid2.DataSource = dt;
			grdDataGrid2.Focus();
		} catch (Exception ex) {
			AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}

	}

	private void frmConstellations_Load_1(object sender, EventArgs e) {

	}

	/// <summary>
	/// For the header cells (RowIndex -1) of columns 0 to 3, paints the normal background and text,
	/// then draws an 8x12 region of the sort icon 17 pixels in from the right edge; Handled skips
	/// default painting. Other cells paint normally.
	/// </summary>
	private void _grdDataGrid2_CellPainting(object sender, DataGridViewCellPaintingEventArgs e) {
		if ((e.ColumnIndex == 0 ||
				 e.ColumnIndex == 1 ||
				 e.ColumnIndex == 2 ||
				 e.ColumnIndex == 3)
				 && e.RowIndex == -1) {
			var headerAreaRect = new Rectangle(e.CellBounds.Left + e.CellBounds.Width - 17, 10, 8, 12);
			var headerImageRect = new Rectangle(8, 12, 8, 12);
			_ = grdDataGrid2.Columns[e.ColumnIndex].HeaderText;
			e.PaintBackground(e.CellBounds, true);
			e.PaintContent(e.CellBounds);
			e.Graphics.DrawImage(ColumnSortIcon, headerAreaRect, headerImageRect, GraphicsUnit.Pixel);
			e.Handled = true;
		} else
			e.Handled = false;
	}

	/// <summary>
	/// Example: with lastColumnSorted "ConstCode", clicking Name sorts "name" ASC; clicking Name
	/// again sees lastColumnSorted "name" and flips to DESC. Headers not listed below do nothing.
	/// </summary>
	private void _grdDataGrid2_ColumnHeaderMouseClick(object sender, DataGridViewCellMouseEventArgs e) {
		try {
			switch (grdDataGrid2.Columns[e.ColumnIndex].Name) {
				case "ConstCode":
					sortDirection = lastColumnSorted == "ConstCode" ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC";
					PopulateGrid("ConstCode", sortDirection);
					break;
				case "name":
					sortDirection = lastColumnSorted == "name" ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC";
					PopulateGrid("name", sortDirection);
					break;
				case "first_mag_stars":
					sortDirection = lastColumnSorted == "first_mag_stars" ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC";
					PopulateGrid("first_mag_stars", sortDirection);
					break;
				case "area_sq_degrees":
					sortDirection = lastColumnSorted == "area_sq_degrees" ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC";
					PopulateGrid("area_sq_degrees", sortDirection);
					break;
			}


		} catch (Exception ex) {
			AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}
}
