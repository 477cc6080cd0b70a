using Microsoft.VisualBasic.CompilerServices;

namespace astro
{
    [DesignerGenerated()]
    public partial class frmConstViewObjectList : System.Windows.Forms.Form
    {
        /// <summary>Form overrides dispose to clean up the component list.</summary>
        /// <param name="disposing"></param>
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                    components.Dispose();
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
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmConstViewObjectList));
            Options = new System.Windows.Forms.GroupBox();
            cbIC = new System.Windows.Forms.CheckBox();
            cbIC.CheckedChanged += new System.EventHandler(cbBrightStars_CheckedChanged);
            cbNGCBest = new System.Windows.Forms.CheckBox();
            cbNGCBest.CheckedChanged += new System.EventHandler(cbBrightStars_CheckedChanged);
            cbNGC = new System.Windows.Forms.CheckBox();
            cbNGC.CheckedChanged += new System.EventHandler(cbBrightStars_CheckedChanged);
            cbCaldwell = new System.Windows.Forms.CheckBox();
            cbCaldwell.CheckedChanged += new System.EventHandler(cbBrightStars_CheckedChanged);
            cbMessier = new System.Windows.Forms.CheckBox();
            cbMessier.CheckedChanged += new System.EventHandler(cbBrightStars_CheckedChanged);
            cbBrightStars = new System.Windows.Forms.CheckBox();
            cbBrightStars.CheckedChanged += new System.EventHandler(cbBrightStars_CheckedChanged);
            this.dgrdConstObjects = new System.Windows.Forms.DataGridView();
            ((System.ComponentModel.ISupportInitialize)this.dgrdConstObjects).BeginInit();
            this.Options.SuspendLayout();
            this.SuspendLayout();
            // 
            // Options
            // 
            this.Options.Controls.Add(this.cbIC);
            this.Options.Controls.Add(this.cbNGCBest);
            this.Options.Controls.Add(this.cbNGC);
            this.Options.Controls.Add(this.cbCaldwell);
            this.Options.Controls.Add(this.cbMessier);
            this.Options.Controls.Add(this.cbBrightStars);
            this.Options.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            this.Options.Location = new System.Drawing.Point(5, 1);
            this.Options.Name = "Options";
            this.Options.Size = new System.Drawing.Size(721, 52);
            this.Options.TabIndex = 2;
            this.Options.TabStop = false;
            this.Options.Text = "Search options";
            // 
            // cbIC
            // 
            this.cbIC.AutoSize = true;
            this.cbIC.Checked = true;
            this.cbIC.CheckState = System.Windows.Forms.CheckState.Checked;
            this.cbIC.Location = new System.Drawing.Point(520, 22);
            this.cbIC.Name = "cbIC";
            this.cbIC.Size = new System.Drawing.Size(110, 20);
            this.cbIC.TabIndex = 5;
            this.cbIC.Text = "IC (not filtered)";
            this.cbIC.UseVisualStyleBackColor = true;
            // 
            // cbNGCBest
            // 
            this.cbNGCBest.AutoSize = true;
            this.cbNGCBest.Checked = true;
            this.cbNGCBest.CheckState = System.Windows.Forms.CheckState.Checked;
            this.cbNGCBest.Location = new System.Drawing.Point(286, 22);
            this.cbNGCBest.Name = "cbNGCBest";
            this.cbNGCBest.Size = new System.Drawing.Size(85, 20);
            this.cbNGCBest.TabIndex = 4;
            this.cbNGCBest.Text = "NGC Best";
            this.cbNGCBest.UseVisualStyleBackColor = true;
            // 
            // cbNGC
            // 
            this.cbNGC.AutoSize = true;
            this.cbNGC.Checked = true;
            this.cbNGC.CheckState = System.Windows.Forms.CheckState.Checked;
            this.cbNGC.Location = new System.Drawing.Point(387, 22);
            this.cbNGC.Name = "cbNGC";
            this.cbNGC.Size = new System.Drawing.Size(127, 20);
            this.cbNGC.TabIndex = 3;
            this.cbNGC.Text = "NGC (not filtered)";
            this.cbNGC.UseVisualStyleBackColor = true;
            // 
            // cbCaldwell
            // 
            this.cbCaldwell.AutoSize = true;
            this.cbCaldwell.Checked = true;
            this.cbCaldwell.CheckState = System.Windows.Forms.CheckState.Checked;
            this.cbCaldwell.Location = new System.Drawing.Point(194, 22);
            this.cbCaldwell.Name = "cbCaldwell";
            this.cbCaldwell.Size = new System.Drawing.Size(77, 20);
            this.cbCaldwell.TabIndex = 2;
            this.cbCaldwell.Text = "Caldwell";
            this.cbCaldwell.UseVisualStyleBackColor = true;
            // 
            // cbMessier
            // 
            this.cbMessier.AutoSize = true;
            this.cbMessier.Checked = true;
            this.cbMessier.CheckState = System.Windows.Forms.CheckState.Checked;
            this.cbMessier.Location = new System.Drawing.Point(110, 22);
            this.cbMessier.Name = "cbMessier";
            this.cbMessier.Size = new System.Drawing.Size(74, 20);
            this.cbMessier.TabIndex = 1;
            this.cbMessier.Text = "Messier";
            this.cbMessier.UseVisualStyleBackColor = true;
            // 
            // cbBrightStars
            // 
            this.cbBrightStars.AutoSize = true;
            this.cbBrightStars.Checked = true;
            this.cbBrightStars.CheckState = System.Windows.Forms.CheckState.Checked;
            this.cbBrightStars.Location = new System.Drawing.Point(10, 22);
            this.cbBrightStars.Name = "cbBrightStars";
            this.cbBrightStars.Size = new System.Drawing.Size(92, 20);
            this.cbBrightStars.TabIndex = 0;
            this.cbBrightStars.Text = "Bright stars";
            this.cbBrightStars.UseVisualStyleBackColor = true;
            // 
            // dgrdConstObjects
            // 
            this.dgrdConstObjects.AllowUserToAddRows = false;
            this.dgrdConstObjects.AllowUserToDeleteRows = false;
            this.dgrdConstObjects.AllowUserToOrderColumns = true;
            this.dgrdConstObjects.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgrdConstObjects.Location = new System.Drawing.Point(0, 59);
            this.dgrdConstObjects.Name = "dgrdConstObjects";
            this.dgrdConstObjects.ReadOnly = true;
            this.dgrdConstObjects.Size = new System.Drawing.Size(733, 339);
            this.dgrdConstObjects.TabIndex = 0;
            // 
            // frmConstViewObjectList
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6.0F, 13.0F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(733, 398);
            this.Controls.Add(this.Options);
            this.Controls.Add(this.dgrdConstObjects);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = (System.Drawing.Icon)(resources.GetObject("$this.Icon"));
            this.MaximizeBox = false;
            this.Name = "frmConstViewObjectList";
            this.Text = "Constellation Objects";
            this.Load += new System.EventHandler(frmObjectList_Load);
            this.Options.ResumeLayout(false);
            this.Options.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)this.dgrdConstObjects).EndInit();
            this.ResumeLayout(false);
        }

        internal System.Windows.Forms.DataGridView dgrdConstObjects;
        internal System.Windows.Forms.GroupBox Options;
        internal System.Windows.Forms.CheckBox cbNGC;

        internal System.Windows.Forms.CheckBox cbCaldwell;
        internal System.Windows.Forms.CheckBox cbMessier;
        internal System.Windows.Forms.CheckBox cbBrightStars;
        internal System.Windows.Forms.CheckBox cbNGCBest;
        internal System.Windows.Forms.CheckBox cbIC;
    }
}
