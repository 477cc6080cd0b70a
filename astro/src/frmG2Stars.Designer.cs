using Microsoft.VisualBasic.CompilerServices;

namespace astro
{
    [DesignerGenerated()]
    partial class frmG2Stars
    {
        [System.Diagnostics.DebuggerNonUserCode]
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

       ///<summary>
        /// Required designer variable.
        ///</summary>
        private System.ComponentModel.IContainer components;

        [System.Diagnostics.DebuggerStepThrough]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmG2Stars));
            this.ToolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.grdDGV = new System.Windows.Forms.DataGridView();
            ((System.ComponentModel.ISupportInitialize)this.grdDGV).BeginInit();
            this.SuspendLayout();
            //
            //grdDGV
            //
            this.grdDGV.AllowUserToAddRows = false;
            this.grdDGV.AllowUserToDeleteRows = false;
            this.grdDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.grdDGV.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grdDGV.Location = new System.Drawing.Point(0, 0);
            this.grdDGV.Margin = new System.Windows.Forms.Padding(4);
            this.grdDGV.Name = "grdDGV";
            this.grdDGV.ReadOnly = true;
            this.grdDGV.Size = new System.Drawing.Size(429, 404);
            this.grdDGV.TabIndex = 5;
            this.grdDGV.CellPainting += new System.Windows.Forms.DataGridViewCellPaintingEventHandler(this.grdDGV_CellPainting);
            this.grdDGV.ColumnHeaderMouseClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.grdDGV_ColumnHeaderMouseClick);
            //
            //frmG2Stars
            //
            this.AutoScaleDimensions = new System.Drawing.SizeF(8f, 16f);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(429, 404);
            this.Controls.Add(this.grdDGV);
            this.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
            this.Margin = new System.Windows.Forms.Padding(4);
            this.MaximizeBox = false;
            this.Name = "frmG2Stars";
            this.Text = "G2V Stars";
            this.MaximizedBoundsChanged += new System.EventHandler(this.frmG2Stars_MaximizedBoundsChanged);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmG2Stars_FormClosed);
            this.Load += new System.EventHandler(this.frmG2Stars_Load);
            ((System.ComponentModel.ISupportInitialize)this.grdDGV).EndInit();
            this.ResumeLayout(false);
        }

        internal System.Windows.Forms.ToolTip ToolTip1;
        internal System.Windows.Forms.DataGridView grdDGV;
    }
}
