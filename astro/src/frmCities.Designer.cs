namespace astro;

using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic;
using System;
using System.Diagnostics;
using System.Windows.Forms;
using System.Drawing;

public partial class frmCities : Form
{
    private System.ComponentModel.IContainer components;
    internal GroupBox GroupBox1;
    internal Button btnCustomLocation;
    internal Button btnFind;
    internal TextBox txtFindCity;
    internal GroupBox GroupBox2;
    internal GroupBox GroupBox3;
    internal DataGridView dgvCountries;
    internal DataGridView dgvCities;
    internal Label Label1;
    internal Button btnCancel;
    internal Button btnOK;
    internal Label Label2;
    internal Label Label3;

    // Form overrides dispose to clean up the component list.
    [DebuggerNonUserCode()]
    protected override void Dispose(bool disposing)
    {
        try
        {
            if (disposing && components is not null)
            {
                components.Dispose();
            }
        }
        finally
        {
            base.Dispose(disposing);
        }
    }

    // NOTE: The following procedure is required by the Windows Form Designer
    // It can be modified using the Windows Form Designer.  
    // Do not modify it using the code editor.
    [DebuggerStepThrough()]
    private void InitializeComponent()
    {
        GroupBox1 = new GroupBox();
        btnFind = new Button();
        btnFind.Click += new EventHandler(btnFind_Click);
        txtFindCity = new TextBox();
        btnCustomLocation = new Button();
        btnCustomLocation.Click += new EventHandler(btnCustomLocation_Click);
        GroupBox2 = new GroupBox();
        Label1 = new Label();
        dgvCountries = new DataGridView();
        dgvCountries.CellClick += new DataGridViewCellEventHandler(dgvCountries_CellClick);
        GroupBox3 = new GroupBox();
        btnCancel = new Button();
        btnCancel.Click += new EventHandler(btnCancel_Click);
        btnOK = new Button();
        btnOK.Click += new EventHandler(btnOK_Click);
        Label2 = new Label();
        dgvCities = new DataGridView();
        Label3 = new Label();
        GroupBox1.SuspendLayout();
        GroupBox2.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)dgvCountries).BeginInit();
        GroupBox3.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)dgvCities).BeginInit();
        SuspendLayout();
        // 
        // GroupBox1
        // 
        GroupBox1.Controls.Add(btnFind);
        GroupBox1.Controls.Add(txtFindCity);
        GroupBox1.Location = new System.Drawing.Point(6, 3);
        GroupBox1.Name = "GroupBox1";
        GroupBox1.Size = new Size(378, 59);
        GroupBox1.TabIndex = 0;
        GroupBox1.TabStop = false;
        GroupBox1.Text = "Search for a city or select country below";
        // 
        // btnFind
        // 
        btnFind.Location = new System.Drawing.Point(294, 23);
        btnFind.Name = "btnFind";
        btnFind.Size = new Size(66, 22);
        btnFind.TabIndex = 1;
        btnFind.Text = "Find";
        btnFind.UseVisualStyleBackColor = true;
        // 
        // txtFindCity
        // 
        txtFindCity.Location = new System.Drawing.Point(10, 23);
        txtFindCity.Name = "txtFindCity";
        txtFindCity.Size = new System.Drawing.Size(278, 22);
        txtFindCity.TabIndex = 0;
        // 
        // btnCustomLocation
        // 
        btnCustomLocation.Location = new System.Drawing.Point(410, 19);
        btnCustomLocation.Name = "btnCustomLocation";
        btnCustomLocation.Size = new System.Drawing.Size(195, 36);
        btnCustomLocation.TabIndex = 2;
        btnCustomLocation.Text = "Define custom Locations";
        btnCustomLocation.UseVisualStyleBackColor = true;
        // 
        // GroupBox2
        // 
        GroupBox2.Controls.Add(Label1);
        GroupBox2.Controls.Add(dgvCountries);
        GroupBox2.Location = new System.Drawing.Point(6, 68);
        GroupBox2.Name = "GroupBox2";
        GroupBox2.Size = new Size(238, 434);
        GroupBox2.TabIndex = 1;
        GroupBox2.TabStop = false;
        GroupBox2.Text = "Countries";
        // 
        // Label1
        // 
        Label1.AutoSize = true;
        Label1.Location = new System.Drawing.Point(7, 21);
        Label1.Name = "Label1";
        Label1.Size = new Size(209, 16);
        Label1.TabIndex = 1;
        Label1.Text = "Click on a country to show its cities";
        // 
        // dgvCountries
        // 
        dgvCountries.AllowUserToAddRows = false;
        dgvCountries.AllowUserToDeleteRows = false;
        dgvCountries.AllowUserToResizeColumns = false;
        dgvCountries.AllowUserToResizeRows = false;
        dgvCountries.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        dgvCountries.Location = new System.Drawing.Point(9, 40);
        dgvCountries.Name = "dgvCountries";
        dgvCountries.ReadOnly = true;
        dgvCountries.Size = new System.Drawing.Size(223, 385);
        dgvCountries.TabIndex = 0;
        // 
        // GroupBox3
        // 
        GroupBox3.Controls.Add(btnCancel);
        GroupBox3.Controls.Add(btnOK);
        GroupBox3.Controls.Add(Label2);
        GroupBox3.Controls.Add(dgvCities);
        GroupBox3.Location = new System.Drawing.Point(257, 68);
        GroupBox3.Name = "GroupBox3";
        GroupBox3.Size = new Size(424, 434);
        GroupBox3.TabIndex = 2;
        GroupBox3.TabStop = false;
        GroupBox3.Text = "Cities";
        // 
        // btnCancel
        // 
        btnCancel.Location = new System.Drawing.Point(354, 405);
        btnCancel.Name = "btnCancel";
        btnCancel.Size = new Size(59, 23);
        btnCancel.TabIndex = 3;
        btnCancel.Text = "Cancel";
        btnCancel.UseVisualStyleBackColor = true;
        // 
        // btnOK
        // 
        btnOK.Location = new System.Drawing.Point(289, 405);
        btnOK.Name = "btnOK";
        btnOK.Size = new Size(59, 23);
        btnOK.TabIndex = 2;
        btnOK.Text = "OK";
        btnOK.UseVisualStyleBackColor = true;
        // 
        // Label2
        // 
        Label2.AutoSize = true;
        Label2.Location = new System.Drawing.Point(6, 21);
        Label2.Name = "Label2";
        Label2.Size = new Size(223, 16);
        Label2.TabIndex = 0;
        Label2.Text = "Click on a city and then the OK button\r\n";
        // 
        // dgvCities
        // 
        dgvCities.AllowUserToAddRows = false;
        dgvCities.AllowUserToDeleteRows = false;
        dgvCities.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        dgvCities.Location = new System.Drawing.Point(6, 40);
        dgvCities.Name = "dgvCities";
        dgvCities.ReadOnly = true;
        dgvCities.Size = new System.Drawing.Size(407, 359);
        dgvCities.TabIndex = 1;
        // 
        // Label3
        // 
        Label3.AutoSize = true;
        Label3.Location = new System.Drawing.Point(1, 505);
        Label3.Name = "Label3";
        Label3.Size = new Size(379, 16);
        Label3.TabIndex = 3;
        Label3.Text = "World city data provided by simplemaps.com/data/world-cities";
        // 
        // frmCities
        // 
        AutoScaleDimensions = new SizeF(8.0f, 16.0f);
        AutoScaleMode = AutoScaleMode.Font;
        ClientSize = new Size(687, 523);
        Controls.Add(Label3);
        Controls.Add(btnCustomLocation);
        Controls.Add(GroupBox3);
        Controls.Add(GroupBox2);
        Controls.Add(GroupBox1);
        Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point, Conversions.ToByte(0));
        FormBorderStyle = FormBorderStyle.FixedSingle;
        Margin = new Padding(4);
        MaximizeBox = false;
        Name = "frmCities";
        Text = "Location";
        GroupBox1.ResumeLayout(false);
        GroupBox1.PerformLayout();
        GroupBox2.ResumeLayout(false);
        GroupBox2.PerformLayout();
        ((System.ComponentModel.ISupportInitialize)dgvCountries).EndInit();
        GroupBox3.ResumeLayout(false);
        GroupBox3.PerformLayout();
        ((System.ComponentModel.ISupportInitialize)dgvCities).EndInit();
        Load += new EventHandler(frmCities_Load);
        ResumeLayout(false);
        PerformLayout();
    }
}
