using System.ComponentModel;
namespace astro
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class frmQuasars : System.Windows.Forms.Form
    {

        //Required by the Windows Form Designer
        private IContainer components;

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

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(frmQuasars));
            this.grdDataGrid2 = new System.Windows.Forms.DataGridView();
            ((System.ComponentModel.ISupportInitialize)this.grdDataGrid2).BeginInit();
            this.SuspendLayout();
            // 
            // grdDataGrid2
            // 
            this.grdDataGrid2.AllowUserToAddRows = false;
            this.grdDataGrid2.AllowUserToDeleteRows = false;
            this.grdDataGrid2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.grdDataGrid2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grdDataGrid2.Location = new System.Drawing.Point(0, 0);
            this.grdDataGrid2.Name = "grdDataGrid2";
            this.grdDataGrid2.ReadOnly = true;
            this.grdDataGrid2.Size = new System.Drawing.Size(869, 403);
            this.grdDataGrid2.TabIndex = 5;
            this.grdDataGrid2.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.grdDataGrid2_CellContentClick);
            this.grdDataGrid2.CellPainting += new System.Windows.Forms.DataGridViewCellPaintingEventHandler(this.grdDataGrid2_CellPainting);
            this.grdDataGrid2.ColumnHeaderMouseClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.grdDataGrid2_ColumnHeaderMouseClick);
            // 
            // frmQuasars
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(8F, 16F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(869, 403);
            this.Controls.Add(this.grdDataGrid2);
            this.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Margin = new System.Windows.Forms.Padding(4);
            this.MaximizeBox = false;
            this.Name = "frmQuasars";
            this.Text = "Quasars to mag 16";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmQuasars_FormClosed);
            this.Load += new System.EventHandler(this.frmQuasars_Load);
            ((System.ComponentModel.ISupportInitialize)this.grdDataGrid2).EndInit();
            this.ResumeLayout(false);

        }

        internal System.Windows.Forms.DataGridView grdDataGrid2;
    }
}
