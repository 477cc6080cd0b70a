using Microsoft.VisualBasic.CompilerServices;
namespace astro
{
    [DesignerGenerated()]
    public partial class frmAddNewMeteorShower : System.Windows.Forms.Form
    {
        private System.ComponentModel.IContainer components;
        internal System.Windows.Forms.TextBox txtNotes;
        internal System.Windows.Forms.Label Label4;
        internal System.Windows.Forms.TextBox txtStatus;
        internal System.Windows.Forms.TextBox txtRAMins;
        internal System.Windows.Forms.TextBox txtRAHrs;
        internal System.Windows.Forms.RadioButton rbDecSouth;
        internal System.Windows.Forms.RadioButton rbDecNorth;
        internal System.Windows.Forms.Button btnComstLOV;
        internal System.Windows.Forms.TextBox txtZHR;
        internal System.Windows.Forms.Label Label11;
        internal System.Windows.Forms.Label Label7;
        internal System.Windows.Forms.TextBox txtDecDegs;
        internal System.Windows.Forms.Label Label3;
        internal System.Windows.Forms.TextBox txtConstCode;
        internal System.Windows.Forms.Label Label2;
        internal System.Windows.Forms.TextBox txtName;
        internal System.Windows.Forms.Label Label1;
        internal System.Windows.Forms.Button btnCancel;
        internal System.Windows.Forms.Button btnOK;
        internal System.Windows.Forms.TextBox txtDateMaxDay;
        internal System.Windows.Forms.Label Label5;
        internal System.Windows.Forms.TextBox txtDateMaxMonth;

        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmAddNewMeteorShower));
            this.txtNotes = new System.Windows.Forms.TextBox();
            this.Label4 = new System.Windows.Forms.Label();
            this.txtStatus = new System.Windows.Forms.TextBox();
            this.txtRAMins = new System.Windows.Forms.TextBox();
            this.txtRAHrs = new System.Windows.Forms.TextBox();
            this.rbDecSouth = new System.Windows.Forms.RadioButton();
            this.rbDecNorth = new System.Windows.Forms.RadioButton();
            this.btnComstLOV = new System.Windows.Forms.Button();
            this.txtZHR = new System.Windows.Forms.TextBox();
            this.Label11 = new System.Windows.Forms.Label();
            this.Label7 = new System.Windows.Forms.Label();
            this.txtDecDegs = new System.Windows.Forms.TextBox();
            this.Label3 = new System.Windows.Forms.Label();
            this.txtConstCode = new System.Windows.Forms.TextBox();
            this.Label2 = new System.Windows.Forms.Label();
            this.txtName = new System.Windows.Forms.TextBox();
            this.Label1 = new System.Windows.Forms.Label();
            this.btnCancel = new System.Windows.Forms.Button();
            this.btnOK = new System.Windows.Forms.Button();
            this.txtDateMaxDay = new System.Windows.Forms.TextBox();
            this.Label5 = new System.Windows.Forms.Label();
            this.txtDateMaxMonth = new System.Windows.Forms.TextBox();
            this.SuspendLayout();
            //
            // txtNotes
            //
            this.txtNotes.Location = new System.Drawing.Point(182, 179);
            this.txtNotes.MaxLength = 400;
            this.txtNotes.Multiline = true;
            this.txtNotes.Name = "txtNotes";
            this.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtNotes.Size = new System.Drawing.Size(360, 56);
            this.txtNotes.TabIndex = 53;
            //
            // Label4
            //
            this.Label4.AutoSize = true;
            this.Label4.Location = new System.Drawing.Point(6, 182);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(46, 16);
            this.Label4.TabIndex = 62;
            this.Label4.Text = "Notes:";
            //
            // txtStatus
            //
            this.txtStatus.Location = new System.Drawing.Point(-7, 295);
            this.txtStatus.Name = "txtStatus";
            this.txtStatus.ReadOnly = true;
            this.txtStatus.Size = new System.Drawing.Size(551, 22);
            this.txtStatus.TabIndex = 57;
            //
            // txtRAMins
            //
            this.txtRAMins.Location = new System.Drawing.Point(215, 122);
            this.txtRAMins.MaxLength = 2;
            this.txtRAMins.Name = "txtRAMins";
            this.txtRAMins.Size = new System.Drawing.Size(29, 22);
            this.txtRAMins.TabIndex = 41;
            this.txtRAMins.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtRAHrs_KeyPress);
            //
            // txtRAHrs
            //
            this.txtRAHrs.Location = new System.Drawing.Point(182, 122);
            this.txtRAHrs.MaxLength = 2;
            this.txtRAHrs.Name = "txtRAHrs";
            this.txtRAHrs.Size = new System.Drawing.Size(29, 22);
            this.txtRAHrs.TabIndex = 40;
            this.txtRAHrs.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtRAHrs_KeyPress);
            //
            // rbDecSouth
            //
            this.rbDecSouth.AutoSize = true;
            this.rbDecSouth.Location = new System.Drawing.Point(282, 153);
            this.rbDecSouth.Name = "rbDecSouth";
            this.rbDecSouth.Size = new System.Drawing.Size(59, 20);
            this.rbDecSouth.TabIndex = 48;
            this.rbDecSouth.TabStop = true;
            this.rbDecSouth.Text = "South";
            this.rbDecSouth.UseVisualStyleBackColor = true;
            //
            // rbDecNorth
            //
            this.rbDecNorth.AutoSize = true;
            this.rbDecNorth.Location = new System.Drawing.Point(220, 153);
            this.rbDecNorth.Name = "rbDecNorth";
            this.rbDecNorth.Size = new System.Drawing.Size(57, 20);
            this.rbDecNorth.TabIndex = 47;
            this.rbDecNorth.TabStop = true;
            this.rbDecNorth.Text = "North";
            this.rbDecNorth.UseVisualStyleBackColor = true;
            //
            // btnComstLOV
            //
            this.btnComstLOV.Location = new System.Drawing.Point(230, 33);
            this.btnComstLOV.Name = "btnComstLOV";
            this.btnComstLOV.Size = new System.Drawing.Size(24, 24);
            this.btnComstLOV.TabIndex = 36;
            this.btnComstLOV.UseVisualStyleBackColor = true;
            this.btnComstLOV.Click += new System.EventHandler(this.btnComstLOV_Click);
            //
            // txtZHR
            //
            this.txtZHR.Location = new System.Drawing.Point(182, 94);
            this.txtZHR.MaxLength = 4;
            this.txtZHR.Name = "txtZHR";
            this.txtZHR.Size = new System.Drawing.Size(64, 22);
            this.txtZHR.TabIndex = 50;
            this.txtZHR.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtRAHrs_KeyPress);
            //
            // Label11
            //
            this.Label11.AutoSize = true;
            this.Label11.Location = new System.Drawing.Point(5, 96);
            this.Label11.Name = "Label11";
            this.Label11.Size = new System.Drawing.Size(54, 16);
            this.Label11.TabIndex = 59;
            this.Label11.Text = "ZHR (*):";
            //
            // Label7
            //
            this.Label7.AutoSize = true;
            this.Label7.Location = new System.Drawing.Point(5, 154);
            this.Label7.Name = "Label7";
            this.Label7.Size = new System.Drawing.Size(137, 16);
            this.Label7.TabIndex = 51;
            this.Label7.Text = "Radiant Dec Degs (*):";
            //
            // txtDecDegs
            //
            this.txtDecDegs.Location = new System.Drawing.Point(182, 151);
            this.txtDecDegs.MaxLength = 2;
            this.txtDecDegs.Name = "txtDecDegs";
            this.txtDecDegs.Size = new System.Drawing.Size(29, 22);
            this.txtDecDegs.TabIndex = 44;
            this.txtDecDegs.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtRAHrs_KeyPress);
            //
            // Label3
            //
            this.Label3.AutoSize = true;
            this.Label3.Location = new System.Drawing.Point(5, 123);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(153, 16);
            this.Label3.TabIndex = 42;
            this.Label3.Text = "Radiant RA Hrs, Mins (*):";
            //
            // txtConstCode
            //
            this.txtConstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper;
            this.txtConstCode.Location = new System.Drawing.Point(182, 34);
            this.txtConstCode.MaxLength = 3;
            this.txtConstCode.Name = "txtConstCode";
            this.txtConstCode.Size = new System.Drawing.Size(44, 22);
            this.txtConstCode.TabIndex = 34;
            //
            // Label2
            //
            this.Label2.AutoSize = true;
            this.Label2.Location = new System.Drawing.Point(5, 34);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(153, 16);
            this.Label2.TabIndex = 39;
            this.Label2.Text = "Radiant Constellation (*):";
            //
            // txtName
            //
            this.txtName.Location = new System.Drawing.Point(182, 3);
            this.txtName.MaxLength = 60;
            this.txtName.Name = "txtName";
            this.txtName.Size = new System.Drawing.Size(362, 22);
            this.txtName.TabIndex = 33;
            //
            // Label1
            //
            this.Label1.AutoSize = true;
            this.Label1.Location = new System.Drawing.Point(5, 6);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(60, 16);
            this.Label1.TabIndex = 35;
            this.Label1.Text = "Name(*):";
            //
            // btnCancel
            //
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Location = new System.Drawing.Point(430, 254);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(114, 35);
            this.btnCancel.TabIndex = 56;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            //
            // btnOK
            //
            this.btnOK.Location = new System.Drawing.Point(301, 254);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new System.Drawing.Size(114, 35);
            this.btnOK.TabIndex = 55;
            this.btnOK.Text = "OK";
            this.btnOK.UseVisualStyleBackColor = true;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            //
            // txtDateMaxDay
            //
            this.txtDateMaxDay.Location = new System.Drawing.Point(182, 63);
            this.txtDateMaxDay.MaxLength = 2;
            this.txtDateMaxDay.Name = "txtDateMaxDay";
            this.txtDateMaxDay.Size = new System.Drawing.Size(29, 22);
            this.txtDateMaxDay.TabIndex = 63;
            this.txtDateMaxDay.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtRAHrs_KeyPress);
            //
            // Label5
            //
            this.Label5.AutoSize = true;
            this.Label5.Location = new System.Drawing.Point(5, 66);
            this.Label5.Name = "Label5";
            this.Label5.Size = new System.Drawing.Size(173, 16);
            this.Label5.TabIndex = 64;
            this.Label5.Text = "Date of max (day, month) (*):";
            //
            // txtDateMaxMonth
            //
            this.txtDateMaxMonth.Location = new System.Drawing.Point(217, 64);
            this.txtDateMaxMonth.MaxLength = 2;
            this.txtDateMaxMonth.Name = "txtDateMaxMonth";
            this.txtDateMaxMonth.Size = new System.Drawing.Size(29, 22);
            this.txtDateMaxMonth.TabIndex = 65;
            this.txtDateMaxMonth.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtRAHrs_KeyPress);
            //
            // frmAddNewMeteorShower
            //
            this.AutoScaleDimensions = new System.Drawing.SizeF(8F, 16F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(549, 319);
            this.Controls.Add(this.txtDateMaxMonth);
            this.Controls.Add(this.txtDateMaxDay);
            this.Controls.Add(this.Label5);
            this.Controls.Add(this.txtNotes);
            this.Controls.Add(this.Label4);
            this.Controls.Add(this.txtStatus);
            this.Controls.Add(this.txtRAMins);
            this.Controls.Add(this.txtRAHrs);
            this.Controls.Add(this.rbDecSouth);
            this.Controls.Add(this.rbDecNorth);
            this.Controls.Add(this.btnComstLOV);
            this.Controls.Add(this.txtZHR);
            this.Controls.Add(this.Label11);
            this.Controls.Add(this.Label7);
            this.Controls.Add(this.txtDecDegs);
            this.Controls.Add(this.Label3);
            this.Controls.Add(this.txtConstCode);
            this.Controls.Add(this.Label2);
            this.Controls.Add(this.txtName);
            this.Controls.Add(this.Label1);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOK);
            this.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            this.Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
            this.Margin = new System.Windows.Forms.Padding(4);
            this.Name = "frmAddNewMeteorShower";
            this.Text = "Add/Edit meteor record";
            this.Load += new System.EventHandler(this.frmAddNewMyObject_Load);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
