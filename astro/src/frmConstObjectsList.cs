/*
 * Lists the deep-sky objects and bright stars of one chosen constellation in a read-only grid. On
 * load the form centres itself and fills the combo box and the parallel row list gConstList from
 * the same constellation table, in the same order. Picking an entry stores its constellation code.
 * Pressing Find passes that code and the four catalogue checkboxes to the data layer, and binds
 * the returned table to columns built in code. Errors are reported through the shared message
 * helpers rather than thrown.
 */
using System;
using System.Collections;
using System.Data;
using System.Reflection;
using System.Windows.Forms;

using EvroRio;

namespace astro;

public partial class frmConstObjectsList : Form {
	/// <summary>
	/// Holds one DataRow per combo box item, index for index, so a SelectedIndex can be turned back
	/// into its row.
	/// </summary>
	private ArrayList gConstList;
	/// <summary>
	/// Constellation code sent to the object query; it is set by the selection handler, first when
	/// the list loads.
	/// </summary>
	private string gSelectedConstCode = "";
	private int gCurrConstIndex = -1;
	readonly BasDataGridUtils dataGrid = new BasDataGridUtils();
	readonly DataAccessLayer dal = new DataAccessLayer();
	public frmConstObjectsList() {
		InitializeComponent();
		FormClosed += frmConstObjectsList_FormClosed;
	}

	private void frmConstObjectsList_FormClosed(object sender, FormClosedEventArgs e) {
		try {
			My.MyProject.Forms.frmMDI.RestablishMDILogo();
		} catch (Exception ex) {
			AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}

	private void cmdClose_Click(object sender, EventArgs e) {
		try {
			KeyExit();
		} catch (Exception ex) {
			AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}

	public void KeyExit() {
		try {
			Close();
		} catch (Exception ex) {
			AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}

	/// <summary>
	/// Lets a typed character through only when UtlAlphaOnly returns non-zero for its character
	/// code; any other character is swallowed.
	/// </summary>
	private void txtConst_KeyPress(object sender, KeyPressEventArgs e) {
		int keyAscii = (int)(e.KeyChar);
		try {
			if (FieldValidation.UtlAlphaOnly((short)keyAscii) == 0) {
				e.Handled = true;
			} else {
				e.Handled = false;
			}
		} catch (Exception ex) {
			AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}

	/// <summary>
	/// Clears the data source, rows and columns first, so pressing Find again rebuilds the grid
	/// instead of adding a second set of columns.
	/// </summary>
	public void PopulateConstObjectsGrid() {
		try {
			dgvObjects.DataSource = null;
			dgvObjects.Rows.Clear();
			dgvObjects.Columns.Clear();
			var dal = new DataAccessLayer();
			var dt = dal.getAllConstObjectsAsFilteredList(gSelectedConstCode, chkShowObjectMessier2.Checked, chkShowObjectCaldwell2.Checked, chkShowObjectNGC2.Checked, chkShowBrightStars2.Checked);
			dataGrid.initReadOnlyDataViewGrid(dgvObjects, true);
			int colNum;
			// Each column is bound by DataPropertyName to a field of the returned table, so only
			// these seven fields show, in this order.
			colNum = dgvObjects.Columns.Add("source", "Source");
			dgvObjects.Columns[colNum].DataPropertyName = "source";
			colNum = dgvObjects.Columns.Add("nbr", "Nbr");
			dgvObjects.Columns[colNum].DataPropertyName = "nbr";
			colNum = dgvObjects.Columns.Add("type", "Type");
			dgvObjects.Columns[colNum].DataPropertyName = "type";
			colNum = dgvObjects.Columns.Add("magV", "Mag");
			dgvObjects.Columns[colNum].DataPropertyName = "magV";
			colNum = dgvObjects.Columns.Add("raStr", "RA");
			dgvObjects.Columns[colNum].DataPropertyName = "raStr";
			colNum = dgvObjects.Columns.Add("decStr", "Dec");
			dgvObjects.Columns[colNum].DataPropertyName = "decStr";
			colNum = dgvObjects.Columns.Add("notes", "Notes");
			dgvObjects.Columns[colNum].DataPropertyName = "notes";
			dgvObjects.DataSource = dt;
			// Columns are first sized to their contents, then Notes is set to fill whatever width
			// is left.
			dgvObjects.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
			dgvObjects.Columns["notes"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
			FieldValidation.UtlChangeCursor(1);
			dgvObjects.Focus();
		} catch (Exception ex) {
			AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}

	}

	private void b_find_Click(object sender, EventArgs e) {
		try {
			PopulateConstObjectsGrid();
		} catch (Exception ex) {
			AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}

	/// <summary>
	/// Swallows every typed character, so the combo text can't be edited and the code always comes
	/// from a listed item.
	/// </summary>
	private void cbConstList_KeyPress(object sender, KeyPressEventArgs e) {
		e.Handled = true;
	}

	private void cbConstList_SelectedIndexChanged(object sender, EventArgs e) {
		try {
			gCurrConstIndex = cbConstList2.SelectedIndex;
			// The combo items and gConstList were filled from the same rows in the same order, so
			// the index picks the matching row.
			DataRow drList = (DataRow)gConstList[gCurrConstIndex];
			gSelectedConstCode = Convert.ToString(drList["ConstCode"]);
		} catch (Exception ex) {
			MessageBox.Show(ex.Message, "Unexpected Error");
		}
	}

	private void populateConstList() {
		try {
			DataTable dt;
			DataSet ds = new DataSet();
			ds = dal.getConstellationsAsDataSet();
			dt = ds.Tables[0];
			gConstList.Clear();
			cbConstList2.Items.Clear();
			// Both loops walk the same rows, which keeps combo item i and gConstList[i] on the
			// same constellation, shown as code, " - ", name.
			gConstList = new ArrayList(dt.Rows.Count);
			foreach (DataRow dr in dt.Rows)
				gConstList.Add(dr);
			foreach (DataRow dr in dt.Rows)
				cbConstList2.Items.Add(dr["ConstCode"].ToString() + " - " + dr["name"].ToString());
			// Raises SelectedIndexChanged, so the first constellation's code is stored before the
			// user picks anything; gConstList must already be filled here.
			cbConstList2.SelectedIndex = 0;
			ds.Dispose();
		} catch (Exception ex) {
			MessageBox.Show(ex.Message, "Unexpected Error");
		}
	}

	private void frmConstObjectsList_Load(object sender, EventArgs e) {
		try {
			My.MyProject.Forms.frmMDI.utlCenterForm(this, true);
			// Gives gConstList a value before populateConstList calls Clear on it, which would
			// otherwise throw on null.
			gConstList = [];
			populateConstList();
		} catch (Exception ex) {
			AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}
}
