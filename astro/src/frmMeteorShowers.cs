/*
 * Shows meteor shower records in a read-only grid and lets the user add, edit, delete, save,
 * refresh, import and export them. The records are held in a data set read through
 * DataAccessLayer. Adding writes straight to the store through addRecordtoXMLFile and then reloads
 * the grid. Editing and deleting change only the bound data set, which saveAllChanges later writes
 * back. DGVAnyChanges is raised by any cell value change and cleared after a reload or a save; the
 * closing handler uses it to offer a save. Each write also calls
 * getAllMeteorShowerRadiantsAsChartData(true) to rebuild the radiant chart data.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;
using System.Drawing;
using System.Globalization;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using astro.My;
using EvroRio;
using Microsoft.VisualBasic.CompilerServices;

namespace astro;

[DesignerGenerated]
public class frmMeteorShowers : Form
{
	/// <summary>
	/// Set by CellValueChanged and cleared after each reload and successful save; FormClosing
	/// offers a save only while it is true.
	/// </summary>
	private bool DGVAnyChanges;

	private IContainer components;

	internal DataGridView dgvMeteorShowers;

	/// <summary>
	/// Backing field for DataSetMeteorShowers. It starts as the designer's empty data set and is
	/// replaced by each load from the data access layer.
	/// </summary>
	private System.Data.DataSet _DataSetMeteorShowers;
	internal Button btnRefresh;
	internal Button btnEdit;
	internal Button btnExportList;
	internal Button btnImportList;
	internal Button btnAdd;
	internal Button btnSave;
	internal Button btnDelete;
	/// <summary>
	/// Reads the shower data set, writes it back and rebuilds radiant chart data for this form.
	/// </summary>
	private readonly DataAccessLayer dal = new DataAccessLayer();

	/// <summary>
	/// Used only for import; export builds its own XMLHelper.
	/// </summary>
	private readonly XMLHelper xmlhlp = new XMLHelper();

	public frmMeteorShowers()
	{
		this.InitializeComponent();
		// Routes the designer's empty data set through the property so it is non-null when Load
		// calls Clear on it.
		this.DataSetMeteorShowers = this._DataSetMeteorShowers;
	}

	private void frmMeteorShowers2_Load(object sender, EventArgs e)
	{
		try
		{
			// Centres the form in the MDI parent before the first load.
			My.MyProject.Forms.frmMDI.utlCenterForm(this, true);
			displayAllMeteorShowList();
		}
		catch (Exception ex)
		{
			EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}

	/// <summary>
	/// Replaces the data set with a fresh read from the store, binds the grid to its "shower"
	/// table, inserts the list-of-values button column, then sets headers and widths and sorts by
	/// name. Any name lookup that fails throws, and the catch reports it.
	/// </summary>
	private void displayAllMeteorShowList()
	{
		try
		{
			// Clears the data set that is still bound to the grid, so an early return below leaves
			// the grid showing no rows.
			DataSetMeteorShowers.Clear();
			// load an updated copy of the xml in case of file import
			DataSetMeteorShowers = this.dal.getMeteorShowerAsDataSet();
			DGVAnyChanges = false;
			// disable so no changes trigger message to save
			if (DataSetMeteorShowers.Tables.Count == 0)
			{
				return;
			}
			// The list-of-values button comes off while the grid rebinds, which would put it first.
			if (dgvMeteorShowers.Columns["ConstCodeLOV"] != null)
				dgvMeteorShowers.Columns.Remove("ConstCodeLOV");
			dgvMeteorShowers.DataSource = this.DataSetMeteorShowers;
			dgvMeteorShowers.DataMember = "shower";
			// The list-of-values button beside the constellation, which CCDDataGridView_CellClick
			// answers with FrmLOV.
			dgvMeteorShowers.Columns.Insert(dgvMeteorShowers.Columns["radiantConstellation"].Index + 1, new DataGridViewButtonColumn { Name = "ConstCodeLOV", HeaderText = "", Width = 20 });
			dgvMeteorShowers.Columns["name"].HeaderText = "Name";
			dgvMeteorShowers.Columns["dateOfMax"].HeaderText = "Date of max";
			dgvMeteorShowers.Columns["ZHR"].HeaderText = "ZHR";
			dgvMeteorShowers.Columns["radiantConstellation"].HeaderText = "Const";
			dgvMeteorShowers.Columns["radiantRAHrs"].HeaderText = "RA Hrs";
			dgvMeteorShowers.Columns["radiantRAMins"].HeaderText = "RA Mins";
			dgvMeteorShowers.Columns["radiantDecSign"].HeaderText = "Dec +/-";
			dgvMeteorShowers.Columns["radiantDecDegs"].HeaderText = "Dec Degrees";
			dgvMeteorShowers.Columns["notes"].HeaderText = "Notes";
            dgvMeteorShowers.Columns["name"].Width = 200;
            dgvMeteorShowers.Columns["dateOfMax"].Width = 100;
            dgvMeteorShowers.Columns["ZHR"].Width = 60;
            dgvMeteorShowers.Columns["radiantConstellation"].Width = 50;
            dgvMeteorShowers.Columns["radiantRAHrs"].Width = 50;
            dgvMeteorShowers.Columns["radiantRAMins"].Width = 50;
            dgvMeteorShowers.Columns["radiantDecSign"].Width = 50;
            dgvMeteorShowers.Columns["radiantDecDegs"].Width = 75;
            dgvMeteorShowers.Columns["notes"].Width = 600;

			// sort by name
			dgvMeteorShowers.Sort(dgvMeteorShowers.Columns["name"], ListSortDirection.Ascending);
			dgvMeteorShowers.Refresh();
			// Reset again after rebinding and sorting, so the flag ends false whatever events
			// fired during the rebind.
			DGVAnyChanges = false;
		}
		catch (Exception ex)
		{
			EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}

	/// <summary>
	/// Raised when the grid cannot accept a cell value; the exception text is shown so the user can
	/// retype it or press Escape.
	/// </summary>
	private void ccdDataGridView_DataError(object sender, DataGridViewDataErrorEventArgs e)
	{
		try
		{
			EvroRio.AwbMsg.MsgOK("Data Error, please change value or cancel editing via the Escape Key. " + Environment.NewLine + Environment.NewLine + "Error Text: " + e.Exception.Message, "");
			// this suppresses the default error alert message box display so as to allow correction
			e.ThrowException = false;
		}
		catch (Exception ex)
		{
			EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}

	private void ccdDataGridView_CellEnter(object sender, DataGridViewCellEventArgs e)
	{
		try
		{
			dgvMeteorShowers.Columns[e.ColumnIndex].Name.ToUpper(CultureInfo.InvariantCulture);
		}
		catch (Exception ex)
		{
			EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}

	/// <summary>
	/// Both checks use the non-short-circuit |, so Rows.Count is read even when there are no
	/// tables. DataRowView.Delete only marks the row deleted in the data set; the store changes
	/// when the user saves.
	/// </summary>
	private void btnDelete_Click(object sender, EventArgs e)
	{
		try
		{
			if (DataSetMeteorShowers.Tables.Count == 0 | dgvMeteorShowers.Rows.Count == 0)
			{
				EvroRio.AwbMsg.MsgOK("There are no meteor shower records to delete", "");
			}
			else
			{
				((System.Data.DataRowView)dgvMeteorShowers.CurrentRow.DataBoundItem).Delete();
			}
		}
		catch (Exception ex)
		{
			EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}

	private void btnSave_Click(object sender, EventArgs e)
	{
		try
		{
			saveAllChanges();
		}
		catch (Exception ex)
		{
			EvroRio.AwbMsg.MsgOK(ex.Message, "");
		}
	}

	/// <summary>
	/// Shared by the Save button and FormClosing. Validate commits any pending cell edit so it
	/// reaches the data set, and cells with error text block the write. Failures show as plain
	/// messages rather than fatal ones.
	/// </summary>
	private void saveAllChanges()
	{
		try
		{
			if (DataSetMeteorShowers.Tables.Count == 0)
			{
				EvroRio.AwbMsg.MsgOK("There are no meteor shower records", "");
			}
			else
			{
				// remove edit mode
				Validate();
				if (doesGridHaveErrors())
				{
					// stops save to xml error
					EvroRio.AwbMsg.MsgOK("Correct errors before attempting a save", "");
				}
				else
				{
					// The field is passed rather than the property because C# cannot pass a
					// property by ref. The next line sends whatever the data access layer leaves
					// in the field back through the property.
					this.dal.writeMeteorShowerDStoXML(ref _DataSetMeteorShowers);
					DataSetMeteorShowers = _DataSetMeteorShowers;
					this.dal.getAllMeteorShowerRadiantsAsChartData(true);
					// refresh chart data
					EvroRio.AwbMsg.MsgOK("All changes saved", "");
					DGVAnyChanges = false;
				}
			}
		}
		catch (Exception ex)
		{
			EvroRio.AwbMsg.MsgOK(ex.Message, "");
		}
	}

	/// <summary>
	/// Returns true at the first cell with non-empty ErrorText; the inner break leaves the row and
	/// the flag check leaves the outer loop. An empty grid returns false.
	/// </summary>
	private bool doesGridHaveErrors()
	{
		bool errFound = false;
		foreach (DataGridViewRow row in dgvMeteorShowers.Rows)
		{
			foreach (DataGridViewCell cell in row.Cells)
			{
				if (cell.ErrorText.Length > 0)
				{
					// cell with error text detected
					errFound = true;
					break;
				}
			}

			if (errFound)
			{
				// exit outer loop as well
				break;
			}
		}

		return errFound;
	}

	private void frmMaintainMyObjects_FormClosed(object sender, FormClosedEventArgs e)
	{
		try
		{
			My.MyProject.Forms.frmMDI.RestablishMDILogo();
		}
		catch (Exception ex)
		{
			EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}

	/// <summary>
	/// Header clicks (RowIndex -1) are ignored. Only the list-of-values column opens FrmLOV. A
	/// non-empty OutParams[1] is written into the constellation cell of the clicked row, which
	/// raises CellValueChanged and marks the grid changed.
	/// </summary>
	private void CCDDataGridView_CellClick(object sender, DataGridViewCellEventArgs e)
	{
		try
		{
			if (e.RowIndex == -1)
			{
				return;
			}
			var const_ = dgvMeteorShowers.Rows[e.RowIndex].Cells[dgvMeteorShowers.Columns["radiantConstellation"].Index];
			if ((dgvMeteorShowers.Columns[e.ColumnIndex].Name.ToUpper(CultureInfo.InvariantCulture) ?? "") == "CONSTCODELOV")
			{
				using (var _RAPlotPanel = new FrmLOV(FrmLOV.LOVtype.constellation))
				{
					_RAPlotPanel.ShowDialog();
					if (!string.IsNullOrEmpty(_RAPlotPanel.OutParams[1]))
					{
						const_.Value = _RAPlotPanel.OutParams[1];
					}
				}
			}
		}
		catch (Exception ex)
		{
			EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}

	/// <summary>
	/// The prompt appears only while DGVAnyChanges is set. The data set is disposed whether the
	/// user answers Yes or No, and also after a failed save, which saveAllChanges reports itself.
	/// </summary>
	private void frmMaintainMyObjects_FormClosing(object sender, FormClosingEventArgs e)
	{
		try
		{
			if (DGVAnyChanges)
			{
				if (EvroRio.AwbMsg.MsgYesNo("Save changes?", "") == DialogResult.Yes)
				{
					saveAllChanges();
				}
			}

			DataSetMeteorShowers.Dispose();
		}
		catch (Exception ex)
		{
			EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}

	/// <summary>
	/// The record is written only when the dialog sets mOK. The reload that follows replaces the
	/// data set with the file's contents, so unsaved grid edits or deletions do not survive it.
	/// </summary>
	private void btnAdd_Click(object sender, EventArgs e)
	{
		try
		{
			var _pAddNewMeteorShower = new frmAddNewMeteorShower();
			_pAddNewMeteorShower.mInvocationMode = "ADD";
			_pAddNewMeteorShower.ShowDialog();
			if (_pAddNewMeteorShower.mOK)
			{
				addRecordtoXMLFile(_pAddNewMeteorShower.mName, _pAddNewMeteorShower.mDateOfMaxDay, _pAddNewMeteorShower.mDateOfMaxMonth, _pAddNewMeteorShower.mZHR, _pAddNewMeteorShower.mConstCode, _pAddNewMeteorShower.mRaHrs, _pAddNewMeteorShower.mRaMins, _pAddNewMeteorShower.mDecSign, _pAddNewMeteorShower.mDecDegs, _pAddNewMeteorShower.mNotes);
				displayAllMeteorShowList();
				// refresh the data set with the newly added records
			}

			_pAddNewMeteorShower.Dispose();
		}
		catch (Exception ex)
		{
			EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}

	/// <summary>
	/// Stores the date as "dd-MMM" from a fixed year of 2021 and all numbers as strings. For
	/// example, day 12 and month 8 become "12-Aug", with the month name from the current culture.
	/// An impossible date, such as 29 February, since 2021 is not a leap year, makes the DateTime
	/// constructor throw into the caller's catch.
	/// </summary>
	private void addRecordtoXMLFile(string pName, int pDateOfMaxDay, int pDateOfMaxMonth, int pZHR, string pConstCode, int pRaHrs, int pRaMins, string pDecSign, int pDecDegs, string pNotes)
	{
		// always add with a standard year of 2021 instead of the current year (so can query only by month and day)
		var curDate = new DateTime(2021, pDateOfMaxMonth, pDateOfMaxDay);
		// the stored dataset
		{
			var ds = new System.Data.DataSet();
			ds = dal.getMeteorShowerAsDataSet();
			// No table exists when the store holds no showers, so one is built here with the nine
			// string columns the grid expects.
			if (ds.Tables.Count == 0)
			{
				// no tables previously - create a table
				using (var withBlock = new System.Data.DataTable("shower"))
				{
					withBlock.Columns.Add("name");
					withBlock.Columns.Add("dateOfMax");
					withBlock.Columns.Add("ZHR");
					withBlock.Columns.Add("radiantConstellation");
					withBlock.Columns.Add("radiantRAHrs");
					withBlock.Columns.Add("radiantRAMins");
					withBlock.Columns.Add("radiantDecSign");
					withBlock.Columns.Add("radiantDecDegs");
					withBlock.Columns.Add("notes");

					// add the new row to the table
					var row = withBlock.NewRow();
					row["name"] = pName;
					row["dateOfMax"] = curDate.ToString("dd-MMM");
					row["ZHR"] = pZHR.ToString();
					row["radiantConstellation"] = pConstCode;
					row["radiantRAHrs"] = pRaHrs.ToString();
					row["radiantRAMins"] = pRaMins.ToString();
					row["radiantDecSign"] = pDecSign;
					row["radiantDecDegs"] = pDecDegs.ToString();
					row["notes"] = pNotes;
					withBlock.Rows.Add(row);

					// add the new table to the dataset
					ds.Tables.Add(withBlock);
				}

				// write the whole data set to the XML file, replacing it if it was already there
				dal.writeMeteorShowerDStoXML(ref ds);
			}
			else
			{
				// new record - to add
				var row = ds.Tables[0].NewRow();
				row["name"] = pName;
				row["dateOfMax"] = curDate.ToString("dd-MMM");
				row["ZHR"] = pZHR.ToString();
				row["radiantConstellation"] = pConstCode;
				row["radiantRAHrs"] = pRaHrs.ToString();
				row["radiantRAMins"] = pRaMins.ToString();
				row["radiantDecSign"] = pDecSign;
				row["radiantDecDegs"] = pDecDegs.ToString();
				row["notes"] = pNotes;
				ds.Tables[0].Rows.Add(row);

				// write the whole data set to the XML file, replacing it if it was already there
				dal.writeMeteorShowerDStoXML(ref ds);
			}

			ds.Dispose();
		}
		// refresh the meteor shower radiant chart data
		dal.getAllMeteorShowerRadiantsAsChartData(true);
	}

	/// <summary>
	/// Loads the selected row into the dialog in EDIT mode and, if confirmed, writes the results
	/// back into the grid cells. This updates the bound data set and sets DGVAnyChanges through
	/// CellValueChanged. Chart data is rebuilt whether or not the dialog was confirmed.
	/// </summary>
	private void btnEdit_Click(object sender, EventArgs e)
	{
		try
		{
			if (DataSetMeteorShowers.Tables.Count == 0)
			{
				EvroRio.AwbMsg.MsgOK("There are no observation records to edit", "");
			}
			else
			{
				// edit the current record
				var _pAddNewMeteorShower = new frmAddNewMeteorShower();
				_pAddNewMeteorShower.mInvocationMode = "EDIT";
				// pass the parameters
				var selectedIndex = dgvMeteorShowers.SelectedCells[0].RowIndex;
				var dgvRow = dgvMeteorShowers.Rows[selectedIndex];

				_pAddNewMeteorShower.mName = dgvRow.Cells["name"].Value.ToString();
				// Cells hold strings, so any non-numeric text makes Convert.ToInt32 throw into the
				// catch.
				_pAddNewMeteorShower.mZHR = Convert.ToInt32(dgvRow.Cells["ZHR"].Value);
				_pAddNewMeteorShower.mConstCode = dgvRow.Cells["radiantConstellation"].Value.ToString();
				_pAddNewMeteorShower.mRaHrs = Convert.ToInt32(dgvRow.Cells["radiantRAHrs"].Value);
				_pAddNewMeteorShower.mRaMins = Convert.ToInt32(dgvRow.Cells["radiantRAMins"].Value);
				_pAddNewMeteorShower.mDecSign = dgvRow.Cells["radiantDecSign"].Value.ToString();
				_pAddNewMeteorShower.mDecDegs = Convert.ToInt32(dgvRow.Cells["radiantDecDegs"].Value);
				// A DBNull cell gives an empty string from ToString.
				_pAddNewMeteorShower.mNotes = dgvRow.Cells["notes"].Value.ToString() ?? "";
				// extract date of max
				var tempDate = Convert.ToDateTime(dgvRow.Cells["dateOfMax"].Value.ToString() + "-2021");
				_pAddNewMeteorShower.mDateOfMaxDay = tempDate.Day;
				_pAddNewMeteorShower.mDateOfMaxMonth = tempDate.Month;
				_pAddNewMeteorShower.ShowDialog();
				if (_pAddNewMeteorShower.mOK)
				{
					// update the data grid view with the new data in the current record
					dgvRow.Cells["name"].Value = _pAddNewMeteorShower.mName;
					dgvRow.Cells["ZHR"].Value = _pAddNewMeteorShower.mZHR;
					dgvRow.Cells["radiantConstellation"].Value = _pAddNewMeteorShower.mConstCode;
					dgvRow.Cells["radiantRAHrs"].Value = _pAddNewMeteorShower.mRaHrs;
					dgvRow.Cells["radiantRAMins"].Value = _pAddNewMeteorShower.mRaMins;
					dgvRow.Cells["radiantDecSign"].Value = _pAddNewMeteorShower.mDecSign;
					dgvRow.Cells["radiantDecDegs"].Value = _pAddNewMeteorShower.mDecDegs;
					dgvRow.Cells["notes"].Value = _pAddNewMeteorShower.mNotes;
					// Uses the same fixed year and "dd-MMM" format as addRecordtoXMLFile, so
					// edited and added rows match.
					var dat = new System.DateTime(2021, _pAddNewMeteorShower.mDateOfMaxMonth, _pAddNewMeteorShower.mDateOfMaxDay);
					dgvRow.Cells["dateOfMax"].Value = dat.ToString("dd-MMM");

					// the data in the data grid must be written out by the save button
				}

				_pAddNewMeteorShower.Dispose();

				dal.getAllMeteorShowerRadiantsAsChartData(true);
			}
		}
		catch (Exception ex)
		{
			EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}

	private void btnRefresh_Click(object sender, EventArgs e)
	{
		try
		{
			displayAllMeteorShowList();
		}
		catch (Exception ex)
		{
			EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}

	private void MyObjectsDataGridView_CellValueChanged(object sender, DataGridViewCellEventArgs e)
	{
		// Every value change, including those written by the Edit dialog and the list-of-values
		// button, marks the grid for the save prompt.
		DGVAnyChanges = true;
	}

	private void btnExportList_Click(object sender, EventArgs e)
	{
		try
		{
			var _xMLHelper = new XMLHelper();
			// Exports the in-memory data set, so grid edits not yet saved are part of what is
			// passed.
			_xMLHelper.exportMeteorListToXML(DataSetMeteorShowers);
		}
		catch (Exception ex)
		{
			EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}

	private void btnImportList_Click(object sender, EventArgs e)
	{
		try
		{
			// importMeteorShowers reports success as a bool. On success, chart data is rebuilt
			// before the grid is reloaded from the store.
			var result = xmlhlp.importMeteorShowers();
			if (result)
			{
				// reload meteor shower radiants into stats chart
				dal.getAllMeteorShowerRadiantsAsChartData(true);

				displayAllMeteorShowList();
				EvroRio.AwbMsg.MsgOK("Successfully loaded data from export file", "");
			}
			else
			{
				EvroRio.AwbMsg.MsgOK("Data not loaded due to data format errors in the file", "");
			}
		}
		catch (Exception ex)
		{
			EvroRio.AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
		}
	}

	[DebuggerNonUserCode]
	protected override void Dispose(bool disposing)
	{
		// The finally block makes base.Dispose run even if disposing the component container
		// throws.
		try
		{
			if (disposing && this.components != null)
			{
				this.components.Dispose();
			}
		}
		finally
		{
			base.Dispose(disposing);
		}
	}

	/// <summary>
	/// The grid is ReadOnly and disallows user-added rows. Rows therefore enter only through the
	/// Add dialog, and values change only through the Edit dialog and the list-of-values button.
	/// Load and the closing handlers are attached after the controls are set up.
	/// </summary>
	[DebuggerStepThrough]
	private void InitializeComponent()
	{
		DataGridViewCellStyle dataGridViewCellStyle = new DataGridViewCellStyle();
		ComponentResourceManager resources = new ComponentResourceManager(typeof(frmMeteorShowers));
		dgvMeteorShowers = new DataGridView();
		dgvMeteorShowers.DataError += ccdDataGridView_DataError;
		dgvMeteorShowers.CellEnter += ccdDataGridView_CellEnter;
		dgvMeteorShowers.CellClick += CCDDataGridView_CellClick;
		dgvMeteorShowers.CellValueChanged += MyObjectsDataGridView_CellValueChanged;
		_DataSetMeteorShowers = new System.Data.DataSet();
		btnRefresh = new Button();
		btnRefresh.Click += btnRefresh_Click;
		btnEdit = new Button();
		btnEdit.Click += btnEdit_Click;
		btnExportList = new Button();
		btnExportList.Click += btnExportList_Click;
		btnImportList = new Button();
		btnImportList.Click += btnImportList_Click;
		btnAdd = new Button();
		btnAdd.Click += btnAdd_Click;
		btnSave = new Button();
		btnSave.Click += btnSave_Click;
		btnDelete = new Button();
		btnDelete.Click += btnDelete_Click;
		((System.ComponentModel.ISupportInitialize)dgvMeteorShowers).BeginInit();
		((System.ComponentModel.ISupportInitialize)_DataSetMeteorShowers).BeginInit();
		SuspendLayout();
		// 
		// dgvMeteorShowers
		// 
		dgvMeteorShowers.AllowUserToAddRows = false;
		dgvMeteorShowers.AllowUserToResizeRows = false;
		dataGridViewCellStyle.BackColor = Color.FromArgb(192, 255, 255);
		dgvMeteorShowers.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle;
		dgvMeteorShowers.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
		dgvMeteorShowers.Location = new Point(-1, 1);
		dgvMeteorShowers.Name = "dgvMeteorShowers";
		dgvMeteorShowers.ReadOnly = true;
		dgvMeteorShowers.Size = new Size(958, 409);
		dgvMeteorShowers.TabIndex = 1;
		// 
		// _DataSetMeteorShowers
		// 
		_DataSetMeteorShowers.DataSetName = "NewDataSet";
		// 
		// btnRefresh
		// 
		btnRefresh.Location = new Point(686, 416);
		btnRefresh.Name = "btnRefresh";
		btnRefresh.Size = new Size(87, 29);
		btnRefresh.TabIndex = 52;
		btnRefresh.Text = "Refresh";
		btnRefresh.UseVisualStyleBackColor = true;
		// 
		// btnEdit
		// 
		btnEdit.Location = new Point(225, 416);
		btnEdit.Name = "btnEdit";
		btnEdit.Size = new Size(146, 29);
		btnEdit.TabIndex = 47;
		btnEdit.Text = "Edit Current Record";
		btnEdit.UseVisualStyleBackColor = true;
		// 
		// btnExportList
		// 
		btnExportList.Location = new Point(779, 416);
		btnExportList.Name = "btnExportList";
		btnExportList.Size = new Size(87, 29);
		btnExportList.TabIndex = 45;
		btnExportList.Text = "Export List";
		btnExportList.UseVisualStyleBackColor = true;
		// 
		// btnImportList
		// 
		btnImportList.Location = new Point(872, 416);
		btnImportList.Name = "btnImportList";
		btnImportList.Size = new Size(87, 29);
		btnImportList.TabIndex = 44;
		btnImportList.Text = "Import List";
		btnImportList.UseVisualStyleBackColor = true;
		// 
		// btnAdd
		// 
		btnAdd.Location = new Point(73, 416);
		btnAdd.Name = "btnAdd";
		btnAdd.Size = new Size(146, 29);
		btnAdd.TabIndex = 43;
		btnAdd.Text = "Add New Record";
		btnAdd.UseVisualStyleBackColor = true;
		// 
		// btnSave
		// 
		btnSave.Location = new Point(546, 416);
		btnSave.Name = "btnSave";
		btnSave.Size = new Size(134, 29);
		btnSave.TabIndex = 42;
		btnSave.Text = "Save All Changes";
		btnSave.UseVisualStyleBackColor = true;
		// 
		// btnDelete
		// 
		btnDelete.Location = new Point(377, 416);
		btnDelete.Name = "btnDelete";
		btnDelete.Size = new Size(163, 29);
		btnDelete.TabIndex = 41;
		btnDelete.Text = "Delete Current Record";
		btnDelete.UseVisualStyleBackColor = true;
		// 
		// frmMeteorShowers
		// 
		AutoScaleDimensions = new SizeF(8.0f, 16.0f);
		AutoScaleMode = AutoScaleMode.Font;
		ClientSize = new Size(966, 449);
		Controls.Add(dgvMeteorShowers);
		Controls.Add(btnRefresh);
		Controls.Add(btnEdit);
		Controls.Add(btnExportList);
		Controls.Add(btnImportList);
		Controls.Add(btnAdd);
		Controls.Add(btnSave);
		Controls.Add(btnDelete);
		Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point, 0);
		FormBorderStyle = FormBorderStyle.FixedSingle;
		Icon = (Icon)resources.GetObject("$this.Icon");
		Margin = new Padding(4);
		MaximizeBox = false;
		Name = "frmMeteorShowers";
		Text = "Meteor Showers";
		((System.ComponentModel.ISupportInitialize)dgvMeteorShowers).EndInit();
		((System.ComponentModel.ISupportInitialize)_DataSetMeteorShowers).EndInit();
		Load += frmMeteorShowers2_Load;
		FormClosed += frmMaintainMyObjects_FormClosed;
		FormClosing += frmMaintainMyObjects_FormClosing;
		ResumeLayout(false);
	}

	/// <summary>
	/// Both accessors lock on the form instance through MethodImplOptions.Synchronized. All code
	/// here except the ref call in saveAllChanges reaches the data set through this property.
	/// </summary>
	internal virtual System.Data.DataSet DataSetMeteorShowers
	{
		[MethodImpl(MethodImplOptions.Synchronized)]
		get
		{
			return _DataSetMeteorShowers;
		}

		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			_DataSetMeteorShowers = value;
		}
	}
}
