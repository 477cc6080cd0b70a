using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace astro;

partial class frmConstellations {
	private IContainer components;
	internal DataGridView grdDataGrid2;
	internal ToolTip ToolTip1;

	protected override void Dispose(bool disposing) {
		if (disposing && components != null) {
			components.Dispose();
		}
		base.Dispose(disposing);
	}

	[System.Diagnostics.DebuggerStepThrough]
	private void InitializeComponent() {
		components = new Container();
		var resources = new ComponentResourceManager(typeof(frmConstellations));
		grdDataGrid2 = new DataGridView();
		ToolTip1 = new ToolTip(components);
		((ISupportInitialize)grdDataGrid2).BeginInit();
		SuspendLayout();
		//
		// grdDataGrid2
		//
		grdDataGrid2.AllowUserToAddRows = false;
		grdDataGrid2.AllowUserToDeleteRows = false;
		grdDataGrid2.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
		grdDataGrid2.Dock = DockStyle.Fill;
		grdDataGrid2.Location = new Point(0, 0);
		grdDataGrid2.Name = "_grdDataGrid2";
		grdDataGrid2.ReadOnly = true;
		grdDataGrid2.Size = new Size(872, 371);
		grdDataGrid2.TabIndex = 4;
		grdDataGrid2.CellPainting += _grdDataGrid2_CellPainting;
		grdDataGrid2.ColumnHeaderMouseClick += _grdDataGrid2_ColumnHeaderMouseClick;
		//
		// frmConstellations
		//
		AutoScaleBaseSize = new Size(6, 15);
		BackColor = SystemColors.Control;
		ClientSize = new Size(872, 371);
		Controls.Add(grdDataGrid2);
		Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
		ForeColor = SystemColors.ControlText;
		FormBorderStyle = FormBorderStyle.FixedSingle;
		Icon = (Icon)resources.GetObject("$this.Icon");
		MaximizeBox = false;
		Name = "frmConstellations";
		Text = "Constellations";
		Load += frmConstellations_Load_1;
		((ISupportInitialize)grdDataGrid2).EndInit();
		ResumeLayout(false);
	}
}
