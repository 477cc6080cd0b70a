namespace astro
{
    partial class frmDoubleStarsBest : global::System.Windows.Forms.Form
    {
        private global::System.ComponentModel.IContainer components;
        private global::System.Windows.Forms.DataGridView grdDGV;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// This method is required for Windows Forms designer support.
        /// Do not change the method contents inside the source code editor. The Forms designer might
        /// not be able to load this method if it was changed manually.
        /// </summary>
        private void InitializeComponent()
        {
            this.grdDGV = new global::System.Windows.Forms.DataGridView();
            ((global::System.ComponentModel.ISupportInitialize)this.grdDGV).BeginInit();
            this.SuspendLayout();
            // 
            // grdDGV
            // 
            this.grdDGV.AllowUserToAddRows = false;
            this.grdDGV.AllowUserToDeleteRows = false;
            this.grdDGV.ColumnHeadersHeightSizeMode = global::System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.grdDGV.Dock = global::System.Windows.Forms.DockStyle.Fill;
            this.grdDGV.Location = new global::System.Drawing.Point(0, 0);
            this.grdDGV.Name = "grdDGV";
            this.grdDGV.ReadOnly = true;
            this.grdDGV.RowTemplate.Height = 25;
            this.grdDGV.Size = new global::System.Drawing.Size(800, 510);
            this.grdDGV.TabIndex = 0;
            this.grdDGV.CellPainting += new System.Windows.Forms.DataGridViewCellPaintingEventHandler(this.grdDGV_CellPainting);
            this.grdDGV.ColumnHeaderMouseClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.grdDGV_ColumnHeaderMouseClick);
            // 
            // frmDoubleStarsBest
            // 
            this.AutoScaleDimensions = new global::System.Drawing.SizeF(7F, 17F);
            this.AutoScaleMode = global::System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new global::System.Drawing.Size(800, 510);
            this.Controls.Add(this.grdDGV);
            this.Font = new global::System.Drawing.Font("Segoe UI", 9.75F, global::System.Drawing.FontStyle.Regular, global::System.Drawing.GraphicsUnit.Point);
            this.FormBorderStyle = global::System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.Name = "frmDoubleStarsBest";
            this.Text = "Double stars best";
            this.FormClosed += new global::System.Windows.Forms.FormClosedEventHandler(this.frmDoubleStarsBest_FormClosed);
            this.Load += new global::System.EventHandler(this.frmDoubleStarsBest_Load);
            ((global::System.ComponentModel.ISupportInitialize)this.grdDGV).EndInit();
            this.ResumeLayout(false);
        }
    }
}
