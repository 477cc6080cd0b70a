using System.ComponentModel;
namespace astro
{
    public partial class frmVariableStarsBest : System.Windows.Forms.Form
    {
        //Required by the Windows Form Designer
        private IContainer components;

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(frmVariableStarsBest));
            this.grdDGV = new System.Windows.Forms.DataGridView();
            ((System.ComponentModel.ISupportInitialize)this.grdDGV).BeginInit();
            this.SuspendLayout();
            // 
            // grdDGV
            // 
            this.grdDGV.AllowUserToAddRows = false;
            this.grdDGV.AllowUserToDeleteRows = false;
            this.grdDGV.AllowUserToResizeRows = false;
            this.grdDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.grdDGV.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grdDGV.Location = new System.Drawing.Point(0, 0);
            this.grdDGV.Name = "grdDGV";
            this.grdDGV.ReadOnly = true;
            this.grdDGV.RowTemplate.Height = 25;
            this.grdDGV.Size = new System.Drawing.Size(1116, 510);
            this.grdDGV.TabIndex = 0;
            this.grdDGV.CellPainting += new System.Windows.Forms.DataGridViewCellPaintingEventHandler(this.grdDGV_CellPainting);
            this.grdDGV.ColumnHeaderMouseClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.grdDGV_ColumnHeaderMouseClick);
            // 
            // frmVariableStarsBest
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 17F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1116, 510);
            this.Controls.Add(this.grdDGV);
            this.Font = new System.Drawing.Font("Segoe UI", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.Name = "frmVariableStarsBest";
            this.Text = "Variable stars best";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmVariableStarsBest_FormClosed);
            this.Load += new System.EventHandler(this.frmVariableStarsBest_Load);
            ((System.ComponentModel.ISupportInitialize)this.grdDGV).EndInit();
            this.ResumeLayout(false);

        }

        private System.Windows.Forms.DataGridView grdDGV;
    }
}
