using System.Drawing;
using System.Windows.Forms;

namespace astro
{
    public partial class frmAddNewNGCBest : System.Windows.Forms.Form
    {

        // Form overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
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

        private System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(frmAddNewNGCBest));
            this.btnObjectTypeLOV = new System.Windows.Forms.Button();
            this.txtObjectType = new System.Windows.Forms.TextBox();
            this.Label5 = new System.Windows.Forms.Label();
            this.txtNotes = new System.Windows.Forms.TextBox();
            this.Label4 = new System.Windows.Forms.Label();
            this.txtStatus = new System.Windows.Forms.TextBox();
            this.txtRAMins = new System.Windows.Forms.TextBox();
            this.txtRAMins.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtRAHrs_KeyPress);
            this.txtRAHrs = new System.Windows.Forms.TextBox();
            this.txtRAHrs.TextChanged += new System.EventHandler(this.txtRAHrs_TextChanged);
            this.txtRAHrs.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtRAHrs_KeyPress);
            this.rbDecSouth = new System.Windows.Forms.RadioButton();
            this.rbDecNorth = new System.Windows.Forms.RadioButton();
            this.txtDecMins = new System.Windows.Forms.TextBox();
            this.txtDecMins.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtRAHrs_KeyPress);
            this.btnComstLOV = new System.Windows.Forms.Button();
            this.txtCaldwellNbr = new System.Windows.Forms.TextBox();
            this.txtCaldwellNbr.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtRAHrs_KeyPress);
            this.Label12 = new System.Windows.Forms.Label();
            this.txtSize = new System.Windows.Forms.TextBox();
            this.Label11 = new System.Windows.Forms.Label();
            this.txtMag = new System.Windows.Forms.TextBox();
            this.txtMag.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtMag_KeyPress);
            this.Label10 = new System.Windows.Forms.Label();
            this.Label7 = new System.Windows.Forms.Label();
            this.txtDecDegs = new System.Windows.Forms.TextBox();
            this.txtDecDegs.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtRAHrs_KeyPress);
            this.Label3 = new System.Windows.Forms.Label();
            this.txtConstCode = new System.Windows.Forms.TextBox();
            this.Label2 = new System.Windows.Forms.Label();
            this.txtNbr = new System.Windows.Forms.TextBox();
            this.txtNbr.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtRAHrs_KeyPress);
            this.Label1 = new System.Windows.Forms.Label();
            this.btnCancel = new System.Windows.Forms.Button();
            this.btnOK = new System.Windows.Forms.Button();
            this.cbNGCorIC = new System.Windows.Forms.ComboBox();
            this.txtName = new System.Windows.Forms.TextBox();
            this.Label6 = new System.Windows.Forms.Label();
            this.txtMessierNbr = new System.Windows.Forms.TextBox();
            this.txtMessierNbr.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtRAHrs_KeyPress);
            this.Label8 = new System.Windows.Forms.Label();
            this.txtRASecs = new System.Windows.Forms.TextBox();
            this.txtRASecs.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtMag_KeyPress);
            this.txtDecSecs = new System.Windows.Forms.TextBox();
            this.txtDecSecs.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtMag_KeyPress);
            this.SuspendLayout();

            // 
            // btnObjectTypeLOV
            // 
            this.btnObjectTypeLOV.Location = new System.Drawing.Point(214, 92);
            this.btnObjectTypeLOV.Name = "btnObjectTypeLOV";
            this.btnObjectTypeLOV.Size = new System.Drawing.Size(24, 24);
            this.btnObjectTypeLOV.TabIndex = 6;
            this.btnObjectTypeLOV.UseVisualStyleBackColor = true;
            this.btnObjectTypeLOV.Click += new System.EventHandler(this.btnObjectTypeLOV_Click);

            // 
            // txtObjectType
            // 
            this.txtObjectType.CharacterCasing = CharacterCasing.Upper;
            this.txtObjectType.Location = new System.Drawing.Point(166, 93);
            this.txtObjectType.MaxLength = 3;
            this.txtObjectType.Name = "txtObjectType";
            this.txtObjectType.Size = new System.Drawing.Size(44, 22);
            this.txtObjectType.TabIndex = 5;

            // 
            // Label5
            // 
            this.Label5.AutoSize = true;
            this.Label5.Location = new System.Drawing.Point(7, 93);
            this.Label5.Name = "Label5";
            this.Label5.Size = new System.Drawing.Size(100, 16);
            this.Label5.TabIndex = 63;
            this.Label5.Text = "Object Type (*):";

            // 
            // txtNotes
            // 
            this.txtNotes.Location = new System.Drawing.Point(166, 294);
            this.txtNotes.MaxLength = 400;
            this.txtNotes.Multiline = true;
            this.txtNotes.Name = "txtNotes";
            this.txtNotes.ScrollBars = ScrollBars.Vertical;
            this.txtNotes.Size = new System.Drawing.Size(362, 56);
            this.txtNotes.TabIndex = 19;

            // 
            // Label4
            // 
            this.Label4.AutoSize = true;
            this.Label4.Location = new System.Drawing.Point(7, 296);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(46, 16);
            this.Label4.TabIndex = 62;
            this.Label4.Text = "Notes:";

            // 
            // txtStatus
            // 
            this.txtStatus.Location = new System.Drawing.Point(-5, 397);
            this.txtStatus.Name = "txtStatus";
            this.txtStatus.ReadOnly = true;
            this.txtStatus.Size = new System.Drawing.Size(533, 22);
            this.txtStatus.TabIndex = 57;

            // 
            // txtRAMins
            // 
            this.txtRAMins.Location = new System.Drawing.Point(199, 123);
            this.txtRAMins.MaxLength = 2;
            this.txtRAMins.Name = "txtRAMins";
            this.txtRAMins.Size = new System.Drawing.Size(29, 22);
            this.txtRAMins.TabIndex = 8;

            // 
            // txtRAHrs
            // 
            this.txtRAHrs.Location = new System.Drawing.Point(166, 123);
            this.txtRAHrs.MaxLength = 2;
            this.txtRAHrs.Name = "txtRAHrs";
            this.txtRAHrs.Size = new System.Drawing.Size(29, 22);
            this.txtRAHrs.TabIndex = 7;

            // 
            // rbDecSouth
            // 
            this.rbDecSouth.AutoSize = true;
            this.rbDecSouth.Location = new System.Drawing.Point(340, 153);
            this.rbDecSouth.Name = "rbDecSouth";
            this.rbDecSouth.Size = new System.Drawing.Size(59, 20);
            this.rbDecSouth.TabIndex = 14;
            this.rbDecSouth.TabStop = true;
            this.rbDecSouth.Text = "South";
            this.rbDecSouth.UseVisualStyleBackColor = true;

            // 
            // rbDecNorth
            // 
            this.rbDecNorth.AutoSize = true;
            this.rbDecNorth.Location = new System.Drawing.Point(278, 153);
            this.rbDecNorth.Name = "rbDecNorth";
            this.rbDecNorth.Size = new System.Drawing.Size(57, 20);
            this.rbDecNorth.TabIndex = 13;
            this.rbDecNorth.TabStop = true;
            this.rbDecNorth.Text = "North";
            this.rbDecNorth.UseVisualStyleBackColor = true;

            // 
            // txtDecMins
            // 
            this.txtDecMins.Location = new System.Drawing.Point(199, 152);
            this.txtDecMins.MaxLength = 2;
            this.txtDecMins.Name = "txtDecMins";
            this.txtDecMins.Size = new System.Drawing.Size(29, 22);
            this.txtDecMins.TabIndex = 11;

            // 
            // btnComstLOV
            // 
            this.btnComstLOV.Location = new System.Drawing.Point(214, 64);
            this.btnComstLOV.Name = "btnComstLOV";
            this.btnComstLOV.Size = new System.Drawing.Size(24, 24);
            this.btnComstLOV.TabIndex = 4;
            this.btnComstLOV.UseVisualStyleBackColor = true;
            this.btnComstLOV.Click += new System.EventHandler(this.btnComstLOV_Click);

            // 
            // txtCaldwellNbr
            // 
            this.txtCaldwellNbr.Location = new System.Drawing.Point(166, 239);
            this.txtCaldwellNbr.MaxLength = 3;
            this.txtCaldwellNbr.Name = "txtCaldwellNbr";
            this.txtCaldwellNbr.Size = new System.Drawing.Size(44, 22);
            this.txtCaldwellNbr.TabIndex = 17;

            // 
            // Label12
            // 
            this.Label12.AutoSize = true;
            this.Label12.Location = new System.Drawing.Point(7, 239);
            this.Label12.Name = "Label12";
            this.Label12.Size = new System.Drawing.Size(83, 16);
            this.Label12.TabIndex = 60;
            this.Label12.Text = "Caldwell nbr:";

            // 
            // txtSize
            // 
            this.txtSize.Location = new System.Drawing.Point(166, 210);
            this.txtSize.MaxLength = 15;
            this.txtSize.Name = "txtSize";
            this.txtSize.Size = new System.Drawing.Size(95, 22);
            this.txtSize.TabIndex = 16;

            // 
            // Label11
            // 
            this.Label11.AutoSize = true;
            this.Label11.Location = new System.Drawing.Point(7, 212);
            this.Label11.Name = "Label11";
            this.Label11.Size = new System.Drawing.Size(36, 16);
            this.Label11.TabIndex = 59;
            this.Label11.Text = "Size:";

            // 
            // txtMag
            // 
            this.txtMag.Location = new System.Drawing.Point(166, 181);
            this.txtMag.MaxLength = 5;
            this.txtMag.Name = "txtMag";
            this.txtMag.Size = new System.Drawing.Size(44, 22);
            this.txtMag.TabIndex = 15;

            // 
            // Label10
            // 
            this.Label10.AutoSize = true;
            this.Label10.Location = new System.Drawing.Point(7, 185);
            this.Label10.Name = "Label10";
            this.Label10.Size = new System.Drawing.Size(73, 16);
            this.Label10.TabIndex = 58;
            this.Label10.Text = "Magnitude:";

            // 
            // Label7
            // 
            this.Label7.AutoSize = true;
            this.Label7.Location = new System.Drawing.Point(7, 155);
            this.Label7.Name = "Label7";
            this.Label7.Size = new System.Drawing.Size(152, 16);
            this.Label7.TabIndex = 51;
            this.Label7.Text = "Dec Degs,Mins,Secs (*):";

            // 
            // txtDecDegs
            // 
            this.txtDecDegs.Location = new System.Drawing.Point(166, 152);
            this.txtDecDegs.MaxLength = 2;
            this.txtDecDegs.Name = "txtDecDegs";
            this.txtDecDegs.Size = new System.Drawing.Size(29, 22);
            this.txtDecDegs.TabIndex = 10;

            // 
            // Label3
            // 
            this.Label3.AutoSize = true;
            this.Label3.Location = new System.Drawing.Point(7, 124);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(140, 16);
            this.Label3.TabIndex = 42;
            this.Label3.Text = "RA Hrs, Mins, Secs (*):";

            // 
            // txtConstCode
            // 
            this.txtConstCode.CharacterCasing = CharacterCasing.Upper;
            this.txtConstCode.Location = new System.Drawing.Point(166, 65);
            this.txtConstCode.MaxLength = 3;
            this.txtConstCode.Name = "txtConstCode";
            this.txtConstCode.Size = new System.Drawing.Size(44, 22);
            this.txtConstCode.TabIndex = 3;

            // 
            // Label2
            // 
            this.Label2.AutoSize = true;
            this.Label2.Location = new System.Drawing.Point(7, 65);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(103, 16);
            this.Label2.TabIndex = 39;
            this.Label2.Text = "Constellation (*):";

            // 
            // txtNbr
            // 
            this.txtNbr.Location = new System.Drawing.Point(232, 6);
            this.txtNbr.MaxLength = 5;
            this.txtNbr.Name = "txtNbr";
            this.txtNbr.Size = new System.Drawing.Size(55, 22);
            this.txtNbr.TabIndex = 1;

            // 
            // Label1
            // 
            this.Label1.AutoSize = true;
            this.Label1.Location = new System.Drawing.Point(7, 7);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(74, 16);
            this.Label1.TabIndex = 35;
            this.Label1.Text = "Number (*):";

            // 
            // btnCancel
            // 
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Location = new System.Drawing.Point(414, 356);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(114, 35);
            this.btnCancel.TabIndex = 21;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);

            // 
            // btnOK
            // 
            this.btnOK.Location = new System.Drawing.Point(285, 356);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new System.Drawing.Size(114, 35);
            this.btnOK.TabIndex = 20;
            this.btnOK.Text = "OK";
            this.btnOK.UseVisualStyleBackColor = true;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);

            // 
            // cbNGCorIC
            // 
            this.cbNGCorIC.AllowDrop = true;
            this.cbNGCorIC.DropDownStyle = ComboBoxStyle.DropDownList;
            this.cbNGCorIC.FormattingEnabled = true;
            this.cbNGCorIC.Items.AddRange(new object[] { "NGC", "IC" });
            this.cbNGCorIC.Location = new System.Drawing.Point(166, 4);
            this.cbNGCorIC.MaxDropDownItems = 2;
            this.cbNGCorIC.Name = "cbNGCorIC";
            this.cbNGCorIC.Size = new System.Drawing.Size(60, 24);
            this.cbNGCorIC.TabIndex = 0;

            // 
            // txtName
            // 
            this.txtName.Location = new System.Drawing.Point(166, 35);
            this.txtName.MaxLength = 30;
            this.txtName.Name = "txtName";
            this.txtName.Size = new System.Drawing.Size(362, 22);
            this.txtName.TabIndex = 2;

            // 
            // Label6
            // 
            this.Label6.AutoSize = true;
            this.Label6.Location = new System.Drawing.Point(7, 35);
            this.Label6.Name = "Label6";
            this.Label6.Size = new System.Drawing.Size(47, 16);
            this.Label6.TabIndex = 66;
            this.Label6.Text = "Name:";

            // 
            // txtMessierNbr
            // 
            this.txtMessierNbr.Location = new System.Drawing.Point(166, 267);
            this.txtMessierNbr.MaxLength = 3;
            this.txtMessierNbr.Name = "txtMessierNbr";
            this.txtMessierNbr.Size = new System.Drawing.Size(44, 22);
            this.txtMessierNbr.TabIndex = 18;

            // 
            // Label8
            // 
            this.Label8.AutoSize = true;
            this.Label8.Location = new System.Drawing.Point(7, 267);
            this.Label8.Name = "Label8";
            this.Label8.Size = new System.Drawing.Size(80, 16);
            this.Label8.TabIndex = 68;
            this.Label8.Text = "Messier nbr:";

            // 
            // txtRASecs
            // 
            this.txtRASecs.Location = new System.Drawing.Point(234, 124);
            this.txtRASecs.MaxLength = 4;
            this.txtRASecs.Name = "txtRASecs";
            this.txtRASecs.Size = new System.Drawing.Size(29, 22);
            this.txtRASecs.TabIndex = 9;

            // 
            // txtDecSecs
            // 
            this.txtDecSecs.Location = new System.Drawing.Point(234, 153);
            this.txtDecSecs.MaxLength = 4;
            this.txtDecSecs.Name = "txtDecSecs";
            this.txtDecSecs.Size = new System.Drawing.Size(29, 22);
            this.txtDecSecs.TabIndex = 12;
            this.AutoScaleDimensions = new System.Drawing.SizeF(8.0F, 16.0F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(535, 421);
            this.ControlBox = false;
            this.Controls.Add(this.txtDecSecs);
            this.Controls.Add(this.txtRASecs);
            this.Controls.Add(this.txtMessierNbr);
            this.Controls.Add(this.Label8);
            this.Controls.Add(this.txtName);
            this.Controls.Add(this.Label6);
            this.Controls.Add(this.cbNGCorIC);
            this.Controls.Add(this.btnObjectTypeLOV);
            this.Controls.Add(this.txtObjectType);
            this.Controls.Add(this.Label5);
            this.Controls.Add(this.txtNotes);
            this.Controls.Add(this.Label4);
            this.Controls.Add(this.txtStatus);
            this.Controls.Add(this.txtRAMins);
            this.Controls.Add(this.txtRAHrs);
            this.Controls.Add(this.rbDecSouth);
            this.Controls.Add(this.rbDecNorth);
            this.Controls.Add(this.txtDecMins);
            this.Controls.Add(this.btnComstLOV);
            this.Controls.Add(this.txtCaldwellNbr);
            this.Controls.Add(this.Label12);
            this.Controls.Add(this.txtSize);
            this.Controls.Add(this.Label11);
            this.Controls.Add(this.txtMag);
            this.Controls.Add(this.Label10);
            this.Controls.Add(this.Label7);
            this.Controls.Add(this.txtDecDegs);
            this.Controls.Add(this.Label3);
            this.Controls.Add(this.txtConstCode);
            this.Controls.Add(this.Label2);
            this.Controls.Add(this.txtNbr);
            this.Controls.Add(this.Label1);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOK);
            this.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, GraphicsUnit.Point);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
            this.Margin = new System.Windows.Forms.Padding(4);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmAddNewNGCBest";
            this.Text = "Add or Edit NGC Best";
            this.Load += new System.EventHandler(this.frmAddNewNGCBest_Load);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        internal System.Windows.Forms.Button btnObjectTypeLOV;
        internal System.Windows.Forms.TextBox txtObjectType;
        internal System.Windows.Forms.Label Label5;
        internal System.Windows.Forms.TextBox txtNotes;
        internal System.Windows.Forms.Label Label4;
        internal System.Windows.Forms.TextBox txtStatus;
        internal System.Windows.Forms.TextBox txtRAMins;
        internal System.Windows.Forms.TextBox txtRAHrs;
        internal System.Windows.Forms.RadioButton rbDecSouth;
        internal System.Windows.Forms.RadioButton rbDecNorth;
        internal System.Windows.Forms.TextBox txtDecMins;
        internal System.Windows.Forms.Button btnComstLOV;
        internal System.Windows.Forms.TextBox txtCaldwellNbr;
        internal System.Windows.Forms.Label Label12;
        internal System.Windows.Forms.TextBox txtSize;
        internal System.Windows.Forms.Label Label11;
        internal System.Windows.Forms.TextBox txtMag;
        internal System.Windows.Forms.Label Label10;
        internal System.Windows.Forms.Label Label7;
        internal System.Windows.Forms.TextBox txtDecDegs;
        internal System.Windows.Forms.Label Label3;
        internal System.Windows.Forms.TextBox txtConstCode;
        internal System.Windows.Forms.Label Label2;
        internal System.Windows.Forms.TextBox txtNbr;
        internal System.Windows.Forms.Label Label1;
        internal System.Windows.Forms.Button btnCancel;
        internal System.Windows.Forms.Button btnOK;
        internal System.Windows.Forms.ComboBox cbNGCorIC;
        internal System.Windows.Forms.TextBox txtName;
        internal System.Windows.Forms.Label Label6;
        internal System.Windows.Forms.TextBox txtMessierNbr;
        internal System.Windows.Forms.Label Label8;
        internal System.Windows.Forms.TextBox txtRASecs;
        internal System.Windows.Forms.TextBox txtDecSecs;
    }
}
