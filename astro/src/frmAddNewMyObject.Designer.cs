using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;

using System.Windows.Forms;

namespace astro
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class frmAddNewMyObject : System.Windows.Forms.Form
    {
        // Form overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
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

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmAddNewMyObject));
            this.btnOK = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.Label1 = new System.Windows.Forms.Label();
            this.txtDesignation = new System.Windows.Forms.TextBox();
            this.txtConstCode = new System.Windows.Forms.TextBox();
            this.Label2 = new System.Windows.Forms.Label();
            this.txtDecDegs = new System.Windows.Forms.TextBox();
            this.Label3 = new System.Windows.Forms.Label();
            this.Label7 = new System.Windows.Forms.Label();
            this.txtMag = new System.Windows.Forms.TextBox();
            this.Label10 = new System.Windows.Forms.Label();
            this.txtSize = new System.Windows.Forms.TextBox();
            this.Label11 = new System.Windows.Forms.Label();
            this.txtDistance = new System.Windows.Forms.TextBox();
            this.Label12 = new System.Windows.Forms.Label();
            this.txtObservationNotes = new System.Windows.Forms.TextBox();
            this.Label13 = new System.Windows.Forms.Label();
            this.btnComstLOV = new System.Windows.Forms.Button();
            this.txtDecMins = new System.Windows.Forms.TextBox();
            this.txtDecSecs = new System.Windows.Forms.TextBox();
            this.rbDecNorth = new System.Windows.Forms.RadioButton();
            this.rbDecSouth = new System.Windows.Forms.RadioButton();
            this.txtRASecs = new System.Windows.Forms.TextBox();
            this.txtRAMins = new System.Windows.Forms.TextBox();
            this.txtRAHrs = new System.Windows.Forms.TextBox();
            this.txtStatus = new System.Windows.Forms.TextBox();
            this.txtImagingNotes = new System.Windows.Forms.TextBox();
            this.Label4 = new System.Windows.Forms.Label();
            this.btnObjectTypeLOV = new System.Windows.Forms.Button();
            this.txtObjectType = new System.Windows.Forms.TextBox();
            this.Label5 = new System.Windows.Forms.Label();
            this.SuspendLayout();
            //
            // btnOK
            //
            this.btnOK.Location = new System.Drawing.Point(285, 362);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new System.Drawing.Size(114, 35);
            this.btnOK.TabIndex = 18;
            this.btnOK.Text = "OK";
            this.btnOK.UseVisualStyleBackColor = true;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            //
            // btnCancel
            //
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Location = new System.Drawing.Point(414, 362);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(114, 35);
            this.btnCancel.TabIndex = 19;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            //
            // Label1
            //
            this.Label1.AutoSize = true;
            this.Label1.Location = new System.Drawing.Point(7, 7);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(98, 16);
            this.Label1.TabIndex = 2;
            this.Label1.Text = "Name (*):";
            //
            // txtDesignation
            //
            this.txtDesignation.Location = new System.Drawing.Point(166, 4);
            this.txtDesignation.MaxLength = 30;
            this.txtDesignation.Name = "txtDesignation";
            this.txtDesignation.Size = new System.Drawing.Size(192, 22);
            this.txtDesignation.TabIndex = 0;
            //
            // txtConstCode
            //
            this.txtConstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper;
            this.txtConstCode.Location = new System.Drawing.Point(166, 35);
            this.txtConstCode.MaxLength = 3;
            this.txtConstCode.Name = "txtConstCode";
            this.txtConstCode.Size = new System.Drawing.Size(44, 22);
            this.txtConstCode.TabIndex = 1;
            //
            // Label2
            //
            this.Label2.AutoSize = true;
            this.Label2.Location = new System.Drawing.Point(7, 35);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(103, 16);
            this.Label2.TabIndex = 4;
            this.Label2.Text = "Constellation (*):";
            //
            // txtDecDegs
            //
            this.txtDecDegs.Location = new System.Drawing.Point(166, 122);
            this.txtDecDegs.MaxLength = 2;
            this.txtDecDegs.Name = "txtDecDegs";
            this.txtDecDegs.Size = new System.Drawing.Size(29, 22);
            this.txtDecDegs.TabIndex = 8;
            this.txtDecDegs.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtRAHrs_KeyPress);
            //
            // Label3
            //
            this.Label3.AutoSize = true;
            this.Label3.Location = new System.Drawing.Point(7, 94);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(140, 16);
            this.Label3.TabIndex = 6;
            this.Label3.Text = "RA Hrs, Mins, Secs (*):";
            //
            // Label7
            //
            this.Label7.AutoSize = true;
            this.Label7.Location = new System.Drawing.Point(7, 125);
            this.Label7.Name = "Label7";
            this.Label7.Size = new System.Drawing.Size(152, 16);
            this.Label7.TabIndex = 14;
            this.Label7.Text = "Dec Degs,Mins,Secs (*):";
            //
            // txtMag
            //
            this.txtMag.Location = new System.Drawing.Point(166, 151);
            this.txtMag.MaxLength = 5;
            this.txtMag.Name = "txtMag";
            this.txtMag.Size = new System.Drawing.Size(44, 22);
            this.txtMag.TabIndex = 13;
            //
            // Label10
            //
            this.Label10.AutoSize = true;
            this.Label10.Location = new System.Drawing.Point(7, 155);
            this.Label10.Name = "Label10";
            this.Label10.Size = new System.Drawing.Size(73, 16);
            this.Label10.TabIndex = 20;
            this.Label10.Text = "Magnitude:";
            //
            // txtSize
            //
            this.txtSize.Location = new System.Drawing.Point(166, 180);
            this.txtSize.MaxLength = 15;
            this.txtSize.Name = "txtSize";
            this.txtSize.Size = new System.Drawing.Size(95, 22);
            this.txtSize.TabIndex = 14;
            //
            // Label11
            //
            this.Label11.AutoSize = true;
            this.Label11.Location = new System.Drawing.Point(7, 182);
            this.Label11.Name = "Label11";
            this.Label11.Size = new System.Drawing.Size(36, 16);
            this.Label11.TabIndex = 22;
            this.Label11.Text = "Size:";
            //
            // txtDistance
            //
            this.txtDistance.Location = new System.Drawing.Point(166, 209);
            this.txtDistance.MaxLength = 15;
            this.txtDistance.Name = "txtDistance";
            this.txtDistance.Size = new System.Drawing.Size(95, 22);
            this.txtDistance.TabIndex = 15;
            //
            // Label12
            //
            this.Label12.AutoSize = true;
            this.Label12.Location = new System.Drawing.Point(7, 209);
            this.Label12.Name = "Label12";
            this.Label12.Size = new System.Drawing.Size(63, 16);
            this.Label12.TabIndex = 24;
            this.Label12.Text = "Distance:";
            //
            // txtObservationNotes
            //
            this.txtObservationNotes.Location = new System.Drawing.Point(166, 299);
            this.txtObservationNotes.MaxLength = 400;
            this.txtObservationNotes.Multiline = true;
            this.txtObservationNotes.Name = "txtObservationNotes";
            this.txtObservationNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtObservationNotes.Size = new System.Drawing.Size(362, 56);
            this.txtObservationNotes.TabIndex = 17;
            //
            // Label13
            //
            this.Label13.AutoSize = true;
            this.Label13.Location = new System.Drawing.Point(7, 301);
            this.Label13.Name = "Label13";
            this.Label13.Size = new System.Drawing.Size(122, 16);
            this.Label13.TabIndex = 26;
            this.Label13.Text = "Observation Notes:";
            //
            // btnComstLOV
            //
            this.btnComstLOV.Location = new System.Drawing.Point(214, 34);
            this.btnComstLOV.Name = "btnComstLOV";
            this.btnComstLOV.Size = new System.Drawing.Size(24, 24);
            this.btnComstLOV.TabIndex = 2;
            this.btnComstLOV.UseVisualStyleBackColor = true;
            this.btnComstLOV.Click += new System.EventHandler(this.btnComstLOV_Click);
            //
            // txtDecMins
            //
            this.txtDecMins.Location = new System.Drawing.Point(199, 122);
            this.txtDecMins.MaxLength = 2;
            this.txtDecMins.Name = "txtDecMins";
            this.txtDecMins.Size = new System.Drawing.Size(29, 22);
            this.txtDecMins.TabIndex = 9;
            this.txtDecMins.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtRAHrs_KeyPress);
            //
            // txtDecSecs
            //
            this.txtDecSecs.Location = new System.Drawing.Point(232, 122);
            this.txtDecSecs.MaxLength = 2;
            this.txtDecSecs.Name = "txtDecSecs";
            this.txtDecSecs.Size = new System.Drawing.Size(29, 22);
            this.txtDecSecs.TabIndex = 10;
            this.txtDecSecs.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtRAHrs_KeyPress);
            //
            // rbDecNorth
            //
            this.rbDecNorth.AutoSize = true;
            this.rbDecNorth.Checked = true;
            this.rbDecNorth.Location = new System.Drawing.Point(269, 123);
            this.rbDecNorth.Name = "rbDecNorth";
            this.rbDecNorth.Size = new System.Drawing.Size(57, 20);
            this.rbDecNorth.TabIndex = 11;
            this.rbDecNorth.TabStop = true;
            this.rbDecNorth.Text = "North";
            this.rbDecNorth.UseVisualStyleBackColor = true;
            //
            // rbDecSouth
            //
            this.rbDecSouth.AutoSize = true;
            this.rbDecSouth.Location = new System.Drawing.Point(331, 123);
            this.rbDecSouth.Name = "rbDecSouth";
            this.rbDecSouth.Size = new System.Drawing.Size(59, 20);
            this.rbDecSouth.TabIndex = 12;
            this.rbDecSouth.Text = "South";
            this.rbDecSouth.UseVisualStyleBackColor = true;
            //
            // txtRASecs
            //
            this.txtRASecs.Location = new System.Drawing.Point(232, 93);
            this.txtRASecs.MaxLength = 2;
            this.txtRASecs.Name = "txtRASecs";
            this.txtRASecs.Size = new System.Drawing.Size(29, 22);
            this.txtRASecs.TabIndex = 7;
            this.txtRASecs.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtRAHrs_KeyPress);
            //
            // txtRAMins
            //
            this.txtRAMins.Location = new System.Drawing.Point(199, 93);
            this.txtRAMins.MaxLength = 2;
            this.txtRAMins.Name = "txtRAMins";
            this.txtRAMins.Size = new System.Drawing.Size(29, 22);
            this.txtRAMins.TabIndex = 6;
            this.txtRAMins.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtRAHrs_KeyPress);
            //
            // txtRAHrs
            //
            this.txtRAHrs.Location = new System.Drawing.Point(166, 93);
            this.txtRAHrs.MaxLength = 2;
            this.txtRAHrs.Name = "txtRAHrs";
            this.txtRAHrs.Size = new System.Drawing.Size(29, 22);
            this.txtRAHrs.TabIndex = 5;
            this.txtRAHrs.TextChanged += new System.EventHandler(this.txtRAHrs_TextChanged);
            this.txtRAHrs.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtRAHrs_KeyPress);
            //
            // txtStatus
            //
            this.txtStatus.Location = new System.Drawing.Point(-5, 403);
            this.txtStatus.Name = "txtStatus";
            this.txtStatus.ReadOnly = true;
            this.txtStatus.Size = new System.Drawing.Size(533, 22);
            this.txtStatus.TabIndex = 20;
            //
            // txtImagingNotes
            //
            this.txtImagingNotes.Location = new System.Drawing.Point(166, 237);
            this.txtImagingNotes.MaxLength = 400;
            this.txtImagingNotes.Multiline = true;
            this.txtImagingNotes.Name = "txtImagingNotes";
            this.txtImagingNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtImagingNotes.Size = new System.Drawing.Size(362, 56);
            this.txtImagingNotes.TabIndex = 16;
            //
            // Label4
            //
            this.Label4.AutoSize = true;
            this.Label4.Location = new System.Drawing.Point(7, 239);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(97, 16);
            this.Label4.TabIndex = 29;
            this.Label4.Text = "Imaging Notes:";
            //
            // btnObjectTypeLOV
            //
            this.btnObjectTypeLOV.Location = new System.Drawing.Point(214, 62);
            this.btnObjectTypeLOV.Name = "btnObjectTypeLOV";
            this.btnObjectTypeLOV.Size = new System.Drawing.Size(24, 24);
            this.btnObjectTypeLOV.TabIndex = 4;
            this.btnObjectTypeLOV.UseVisualStyleBackColor = true;
            this.btnObjectTypeLOV.Click += new System.EventHandler(this.btnObjectTypeLOV_Click);
            //
            // txtObjectType
            //
            this.txtObjectType.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper;
            this.txtObjectType.Location = new System.Drawing.Point(166, 63);
            this.txtObjectType.MaxLength = 3;
            this.txtObjectType.Name = "txtObjectType";
            this.txtObjectType.Size = new System.Drawing.Size(44, 22);
            this.txtObjectType.TabIndex = 3;
            //
            // Label5
            //
            this.Label5.AutoSize = true;
            this.Label5.Location = new System.Drawing.Point(7, 63);
            this.Label5.Name = "Label5";
            this.Label5.Size = new System.Drawing.Size(100, 16);
            this.Label5.TabIndex = 32;
            this.Label5.Text = "Object Type (*):";
            //
            // frmAddNewMyObject
            //
            this.AutoScaleDimensions = new System.Drawing.SizeF(8.0f, 16.0f);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.ClientSize = new System.Drawing.Size(534, 427);
            this.ControlBox = false;
            this.Controls.Add(this.btnObjectTypeLOV);
            this.Controls.Add(this.txtObjectType);
            this.Controls.Add(this.Label5);
            this.Controls.Add(this.txtImagingNotes);
            this.Controls.Add(this.Label4);
            this.Controls.Add(this.txtStatus);
            this.Controls.Add(this.txtRASecs);
            this.Controls.Add(this.txtRAMins);
            this.Controls.Add(this.txtRAHrs);
            this.Controls.Add(this.rbDecSouth);
            this.Controls.Add(this.rbDecNorth);
            this.Controls.Add(this.txtDecSecs);
            this.Controls.Add(this.txtDecMins);
            this.Controls.Add(this.btnComstLOV);
            this.Controls.Add(this.txtObservationNotes);
            this.Controls.Add(this.Label13);
            this.Controls.Add(this.txtDistance);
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
            this.Controls.Add(this.txtDesignation);
            this.Controls.Add(this.Label1);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOK);
            this.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
            this.Margin = new System.Windows.Forms.Padding(4);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmAddNewMyObject";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Add New My Object Record";
            this.Load += new System.EventHandler(this.frmAddNewMyObject_Load);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        internal System.Windows.Forms.Button btnOK;
        internal System.Windows.Forms.Button btnCancel;
        internal System.Windows.Forms.Label Label1;
        internal System.Windows.Forms.TextBox txtDesignation;
        internal System.Windows.Forms.TextBox txtConstCode;
        internal System.Windows.Forms.Label Label2;
        internal System.Windows.Forms.TextBox txtDecDegs;
        internal System.Windows.Forms.Label Label3;
        internal System.Windows.Forms.Label Label7;
        internal System.Windows.Forms.TextBox txtMag;
        internal System.Windows.Forms.Label Label10;
        internal System.Windows.Forms.TextBox txtSize;
        internal System.Windows.Forms.Label Label11;
        internal System.Windows.Forms.TextBox txtDistance;
        internal System.Windows.Forms.Label Label12;
        internal System.Windows.Forms.TextBox txtObservationNotes;
        internal System.Windows.Forms.Label Label13;
        internal System.Windows.Forms.Button btnComstLOV;
        internal System.Windows.Forms.TextBox txtDecMins;
        internal System.Windows.Forms.TextBox txtDecSecs;
        internal System.Windows.Forms.RadioButton rbDecNorth;
        internal System.Windows.Forms.RadioButton rbDecSouth;
        internal System.Windows.Forms.TextBox txtRASecs;
        internal System.Windows.Forms.TextBox txtRAMins;
        internal System.Windows.Forms.TextBox txtRAHrs;
        internal System.Windows.Forms.TextBox txtStatus;
        internal System.Windows.Forms.TextBox txtImagingNotes;
        internal System.Windows.Forms.Label Label4;
        internal System.Windows.Forms.Button btnObjectTypeLOV;
        internal System.Windows.Forms.TextBox txtObjectType;
        internal System.Windows.Forms.Label Label5;
    }
}
