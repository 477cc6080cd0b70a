namespace astro;
public class frmBrightestStars : System.Windows.Forms.Form
{
	private readonly BasDataGridUtils dataGrid = new();
	readonly System.Drawing.Image ColumnSortIcon = astro.My.Resources.Resources.columnSort.ToBitmap();

	string lastColumnSorted = string.Empty;
	/// <summary>
	/// This holds "ASC" or "DESC" and is passed straight to the data layer.
	/// </summary>
	string sortDirection = "ASC";

	public frmBrightestStars() : base()
	{
		// This call is required by the designer.
		InitializeComponent();
		FormClosed += frmBrightestStars_FormClosed;
		Load += frmBrightestStars_Load;
	}

	//Form overrides dispose to clean up the component list.
	protected override void Dispose(bool Disposing)
	{
		if (Disposing)
		{
			if (components is not null)
			{
				components.Dispose();
			}
		}
		base.Dispose(Disposing);
	}

	//Required by the Windows Form Designer
	private System.ComponentModel.IContainer components;
	private System.Windows.Forms.DataGridView _grdDataGrid2;
	private System.Windows.Forms.ToolTip _ToolTip1;
	internal virtual System.Windows.Forms.DataGridView grdDataGrid2
	{
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
		get
		{
			return _grdDataGrid2;
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
		set
		{
			_grdDataGrid2 = value;
		}
	}
	internal virtual System.Windows.Forms.ToolTip ToolTip1
	{
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
		get
		{
			return _ToolTip1;
		}
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
		set
		{
			_ToolTip1 = value;
		}
	}
	//NOTE: The following procedure is required by the Windows Form Designer
	//It can be modified using the Windows Form Designer.  
	//Do not modify it using the code editor.
	[System.Diagnostics.DebuggerStepThrough()]
	private void InitializeComponent()
	{
		this.components = new System.ComponentModel.Container();
		var resources = new System.ComponentModel.ComponentResourceManager(typeof(frmBrightestStars));
		_grdDataGrid2 = new System.Windows.Forms.DataGridView();
		_ToolTip1 = new System.Windows.Forms.ToolTip(this.components);
		((System.ComponentModel.ISupportInitialize)this._grdDataGrid2).BeginInit();
		this.SuspendLayout();
		//
		//_grdDataGrid2
		//
		this._grdDataGrid2.AllowUserToAddRows = false;
		this._grdDataGrid2.AllowUserToDeleteRows = false;
		this._grdDataGrid2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
		this._grdDataGrid2.Dock = System.Windows.Forms.DockStyle.Fill;
		this._grdDataGrid2.Location = new System.Drawing.Point(0, 0);
		this._grdDataGrid2.Name = "_grdDataGrid2";
		this._grdDataGrid2.ReadOnly = true;
		this._grdDataGrid2.Size = new System.Drawing.Size(875, 406);
		this._grdDataGrid2.TabIndex = 3;
		this._grdDataGrid2.CellPainting += _grdDataGrid2_CellPainting;
		this._grdDataGrid2.ColumnHeaderMouseClick += _grdDataGrid2_ColumnHeaderMouseClick;
		//
		//frmBrightestStars
		//
		this.AutoScaleBaseSize = new System.Drawing.Size(6, 15);
		this.BackColor = System.Drawing.SystemColors.Control;
		this.ClientSize = new System.Drawing.Size(875, 406);
		this.Controls.Add(this._grdDataGrid2);
		this.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
		this.ForeColor = System.Drawing.SystemColors.ControlText;
		this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
		this.Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
		this.MaximizeBox = false;
		this.Name = "frmBrightestStars";
		this.Text = "Brightest 300 Stars";
		this.Load += frmBrightestStars_Load_1;
		((System.ComponentModel.ISupportInitialize)this._grdDataGrid2).EndInit();
		this.ResumeLayout(false);

	}
	private void frmBrightestStars_FormClosed(object sender, System.Windows.Forms.FormClosedEventArgs e)
	{
		try
		{
			// restablish the banner logo after we close this form
			astro.My.MyProject.Forms.frmMDI.RestablishMDILogo();
		}
		catch (System.Exception ex)
		{
			// Errors while restoring the logo are reported, not rethrown, so closing still
			// completes.
			EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
		}
	}

	private void frmBrightestStars_Load(object sender, System.EventArgs e)
	{
		try
		{
			astro.My.MyProject.Forms.frmMDI.utlCenterForm(this, true);
			PopulateGrid();
		}
		catch (System.Exception ex)
		{
			EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
		}

	}

	/// <summary>
	/// The default magV ascending puts the lowest magnitude, the brightest star, first. Columns are
	/// rebuilt on every call, including each re-sort.
	/// </summary>
	private void PopulateGrid(string pSortByCol = "magV", string pSortDirection = "ASC")
	{
		try
		{
			var ds = new DataAccessLayer();
			lastColumnSorted = pSortByCol;

			// Clear data source first
			this.grdDataGrid2.DataSource = null; // Clear the current data source
			// have to get count of stars first before proceeding.
			var lstSomeStars = ds.getAllBrightestStarsAsFilteredList("", "", pSortByCol, pSortDirection);
			dataGrid.initReadOnlyDataViewGrid(this.grdDataGrid2, true);
			// RA string and Dec string included in the list for display
			int index = this.grdDataGrid2.Columns.Add("name", "Name");
			this.grdDataGrid2.Columns[index].DataPropertyName = "name";

			index = this.grdDataGrid2.Columns.Add("ConstCode", "Constellation");
			this.grdDataGrid2.Columns[index].DataPropertyName = "ConstCode";

			index = this.grdDataGrid2.Columns.Add("letter", "Designation");
			this.grdDataGrid2.Columns[index].DataPropertyName = "letter";

			index = this.grdDataGrid2.Columns.Add("raStr", "RA");
			this.grdDataGrid2.Columns[index].DataPropertyName = "raStr";

			index = this.grdDataGrid2.Columns.Add("decStr", "Dec");
			this.grdDataGrid2.Columns[index].DataPropertyName = "decStr";

			index = this.grdDataGrid2.Columns.Add("magV", "Mag");
			this.grdDataGrid2.Columns[index].DataPropertyName = "magV";

			index = this.grdDataGrid2.Columns.Add("magAbs", "Abs Mag");
			this.grdDataGrid2.Columns[index].DataPropertyName = "magAbs";

			index = this.grdDataGrid2.Columns.Add("spectralType", "Spectral Type");
			this.grdDataGrid2.Columns[index].DataPropertyName = "spectralType";

			index = this.grdDataGrid2.Columns.Add("notes", "Notes");
			this.grdDataGrid2.Columns[index].DataPropertyName = "notes";

			// The data is bound only after the columns exist, so each column maps through its
			// DataPropertyName.
			this.grdDataGrid2.DataSource = lstSomeStars;
			// Widths are sized to the loaded cells before Notes is switched to Fill.
			this.grdDataGrid2.AutoResizeColumns(System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells);
			// notes field wildly expands - user can still scan all of the data
			this.grdDataGrid2.Columns["notes"].AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;

			this.grdDataGrid2.Focus();

		}
		catch (System.Exception ex)
		{
			EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
		}
	}

	private void frmBrightestStars_Load_1(object sender, System.EventArgs e)
	{
	}

	private void _grdDataGrid2_CellPainting(object sender, System.Windows.Forms.DataGridViewCellPaintingEventArgs e)
	{
		// Only the sortable columns get the sort icon
		if (e.ColumnIndex == 0 || e.ColumnIndex == 1 || e.ColumnIndex == 2 || e.ColumnIndex == 3 || e.ColumnIndex == 4 || e.ColumnIndex == 5 || e.ColumnIndex == 6)
		{
			// Row -1 is the column header row. Data cells fall through to normal painting.
			if (e.RowIndex == -1)
			{
				// Set the position of the around image within the cell
				var margin = new System.Drawing.Rectangle(e.CellBounds.Left + e.CellBounds.Width - 17, 10, 8, 12);
				var targetSize = new System.Drawing.Rectangle(8, 12, 8, 12); // Width, Height


				// Get the text value of the header cell
				string headerText = this._grdDataGrid2.Columns[e.ColumnIndex].HeaderText;
				// Draw the image in the header cell

				e.PaintBackground(e.CellBounds, true);
				// The content is painted before the icon so the header text stays visible.
				// Otherwise Handled leaves the header blank apart from the icon.
				e.PaintContent(e.CellBounds);
				e.Graphics.DrawImage(ColumnSortIcon, margin, targetSize, System.Drawing.GraphicsUnit.Pixel);
				e.Handled = true; // Prevents the header text from being drawn automatically
				return;
			}
		}
		e.Handled = false; // Lets the header text be drawn normally
	}

	private void _grdDataGrid2_ColumnHeaderMouseClick(object sender, System.Windows.Forms.DataGridViewCellMouseEventArgs e)
	{
		try
		{
			// Columns with no case, such as spectralType and notes, ignore header clicks.
			switch ((_grdDataGrid2.Columns[e.ColumnIndex].Name ?? ""))
			{
				case "ConstCode":
					{
						// A repeat click on the same column flips the direction, and a click on a
						// new column starts at ASC. For example, Mag ASC, then Mag gives DESC,
						// then Name gives ASC.
						sortDirection = lastColumnSorted == "ConstCode" ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC";
						PopulateGrid("ConstCode", sortDirection);
						break;
					}

				case "name":
					{
						// column 0 
						sortDirection = lastColumnSorted == "name" ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC";
						PopulateGrid("name", sortDirection);
						break;
					}

				case "letter":
					{
						// column "letter"
						sortDirection = lastColumnSorted == "letter" ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC";
						PopulateGrid("letter", sortDirection);
						break;
					}

				case "raStr":
					{
						// want to sort by RA as a float not the RA string
						sortDirection = lastColumnSorted == "ra" ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC";
						PopulateGrid("ra", sortDirection);
						break;
					}

				case "decStr":
					{
						// want to sort by Dec as float not the Dec string
						sortDirection = lastColumnSorted == "dec" ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC";
						PopulateGrid("dec", sortDirection);
						break;
					}

				case "magV":
					{
						sortDirection = lastColumnSorted == "magV" ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC";
						PopulateGrid("magV", sortDirection);
						break;
					}

				case "magAbs":
					{
						sortDirection = lastColumnSorted == "magAbs" ? (sortDirection == "ASC" ? "DESC" : "ASC") : "ASC";
						PopulateGrid("magAbs", sortDirection);
						break;
					}
			}


		}
		catch (System.Exception ex)
		{
			EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
		}
	}
}
