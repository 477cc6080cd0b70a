using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace astro;

partial class frmConstObjectsList {
	private readonly IContainer components;
	internal Button cmdClose;
	internal ComboBox cbConstList2;
	internal Button btnFind;
	internal DataGridView dgvObjects;
	internal CheckBox chkShowBrightStars2;
	internal CheckBox chkShowObjectMessier2;
	internal CheckBox chkShowObjectNGC2;
	internal CheckBox chkShowObjectCaldwell2;
	internal GroupBox GroupBox1;
	internal ToolTip ToolTip1;

	protected override void Dispose(bool disposing) {
		if (disposing && components != null) {
			components.Dispose();
		}
		base.Dispose(disposing);
	}

	[System.Diagnostics.DebuggerStepThrough]
	private void InitializeComponent() {
		var resources = new ComponentResourceManager(typeof(frmConstObjectsList));
		cbConstList2 = new ComboBox();
		btnFind = new Button();
		dgvObjects = new DataGridView();
		chkShowBrightStars2 = new CheckBox();
		chkShowObjectMessier2 = new CheckBox();
		chkShowObjectNGC2 = new CheckBox();
		chkShowObjectCaldwell2 = new CheckBox();
		GroupBox1 = new GroupBox();
		((ISupportInitialize)dgvObjects).BeginInit();
		GroupBox1.SuspendLayout();
		SuspendLayout();
		//
		// cbConstList2
		//
		cbConstList2.FormattingEnabled = true;
		cbConstList2.Location = new Point(11, 20);
		cbConstList2.Name = "_cbConstList2";
		cbConstList2.Size = new Size(218, 24);
		cbConstList2.TabIndex = 0;
		cbConstList2.SelectedIndexChanged += cbConstList_SelectedIndexChanged;
		cbConstList2.KeyPress += cbConstList_KeyPress;
		//
		// btnFind
		//
		btnFind.Location = new Point(569, 18);
		btnFind.Name = "_btnFind";
		btnFind.Size = new Size(75, 25);
		btnFind.TabIndex = 1;
		btnFind.Text = "Find";
		btnFind.UseVisualStyleBackColor = true;
		btnFind.Click += b_find_Click;
		//
		// dgvObjects
		//
		dgvObjects.AllowUserToAddRows = false;
		dgvObjects.AllowUserToDeleteRows = false;
		dgvObjects.AllowUserToOrderColumns = true;
		dgvObjects.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
		dgvObjects.Location = new Point(12, 99);
		dgvObjects.Name = "_dgvObjects";
		dgvObjects.ReadOnly = true;
		dgvObjects.Size = new Size(656, 286);
		dgvObjects.TabIndex = 2;
		//
		// chkShowBrightStars2
		//
		chkShowBrightStars2.AutoSize = true;
		chkShowBrightStars2.Location = new Point(247, 20);
		chkShowBrightStars2.Name = "_chkShowBrightStars2";
		chkShowBrightStars2.Size = new Size(94, 20);
		chkShowBrightStars2.TabIndex = 3;
		chkShowBrightStars2.Text = "Bright Stars";
		chkShowBrightStars2.UseVisualStyleBackColor = true;
		//
		// chkShowObjectMessier2
		//
		chkShowObjectMessier2.AutoSize = true;
		chkShowObjectMessier2.Checked = true;
		chkShowObjectMessier2.CheckState = CheckState.Checked;
		chkShowObjectMessier2.Location = new Point(342, 20);
		chkShowObjectMessier2.Name = "_chkShowObjectMessier2";
		chkShowObjectMessier2.Size = new Size(74, 20);
		chkShowObjectMessier2.TabIndex = 4;
		chkShowObjectMessier2.Text = "Messier";
		chkShowObjectMessier2.UseVisualStyleBackColor = true;
		//
		// chkShowObjectNGC2
		//
		chkShowObjectNGC2.AutoSize = true;
		chkShowObjectNGC2.Location = new Point(497, 20);
		chkShowObjectNGC2.Name = "_chkShowObjectNGC2";
		chkShowObjectNGC2.Size = new Size(55, 20);
		chkShowObjectNGC2.TabIndex = 5;
		chkShowObjectNGC2.Text = "NGC";
		chkShowObjectNGC2.UseVisualStyleBackColor = true;
		//
		// chkShowObjectCaldwell2
		//
		chkShowObjectCaldwell2.AutoSize = true;
		chkShowObjectCaldwell2.Checked = true;
		chkShowObjectCaldwell2.CheckState = CheckState.Checked;
		chkShowObjectCaldwell2.Location = new Point(418, 20);
		chkShowObjectCaldwell2.Name = "_chkShowObjectCaldwell2";
		chkShowObjectCaldwell2.Size = new Size(77, 20);
		chkShowObjectCaldwell2.TabIndex = 6;
		chkShowObjectCaldwell2.Text = "Caldwell";
		chkShowObjectCaldwell2.UseVisualStyleBackColor = true;
		//
		// GroupBox1
		//
		GroupBox1.Controls.Add(cbConstList2);
		GroupBox1.Controls.Add(chkShowObjectNGC2);
		GroupBox1.Controls.Add(chkShowObjectCaldwell2);
		GroupBox1.Controls.Add(btnFind);
		GroupBox1.Controls.Add(chkShowBrightStars2);
		GroupBox1.Controls.Add(chkShowObjectMessier2);
		GroupBox1.Location = new Point(12, 12);
		GroupBox1.Name = "_GroupBox1";
		GroupBox1.Size = new Size(656, 81);
		GroupBox1.TabIndex = 7;
		GroupBox1.TabStop = false;
		GroupBox1.Text = "Search Criteria";
		//
		// frmConstObjectsList
		//
		ClientSize = new Size(679, 397);
		Controls.Add(GroupBox1);
		Controls.Add(dgvObjects);
		Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
		FormBorderStyle = FormBorderStyle.FixedSingle;
		Icon = (Icon)resources.GetObject("$this.Icon");
		MaximizeBox = false;
		Name = "frmConstObjectsList";
		Text = "Objects by Constellation";
		Load += frmConstObjectsList_Load;
		((ISupportInitialize)dgvObjects).EndInit();
		GroupBox1.ResumeLayout(false);
		GroupBox1.PerformLayout();
		ResumeLayout(false);
	}
}
