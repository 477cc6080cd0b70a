using System.ComponentModel;

namespace astro
{
    public partial class frmPPMStars : System.Windows.Forms.Form
    {
        private IContainer components;
        private System.Windows.Forms.Button _cmdClose;
        private System.Windows.Forms.DataGridView _grdDataGrid2;
        private System.Windows.Forms.ToolTip _ToolTip1;

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(astro.frmPPMStars));
            this._cmdClose = new System.Windows.Forms.Button();
            this._cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            this._ToolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this._grdDataGrid2 = new System.Windows.Forms.DataGridView();
            ((System.ComponentModel.ISupportInitialize)this._grdDataGrid2).BeginInit();
            this.SuspendLayout();
            // 
            // cmdClose
            // 
            this._cmdClose.BackColor = System.Drawing.SystemColors.Control;
            this._cmdClose.ForeColor = System.Drawing.SystemColors.ControlText;
            this._cmdClose.Location = new System.Drawing.Point(607, 381);
            this._cmdClose.Name = "_cmdClose";
            this._cmdClose.Size = new System.Drawing.Size(67, 30);
            this._cmdClose.TabIndex = 0;
            this._cmdClose.TabStop = false;
            this._cmdClose.Text = "&Close";
            this._ToolTip1.SetToolTip(this._cmdClose, "Close this screen");
            this._cmdClose.UseVisualStyleBackColor = false;
            // 
            // grdDataGrid2
            // 
            this._grdDataGrid2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this._grdDataGrid2.Location = new System.Drawing.Point(6, 4);
            this._grdDataGrid2.Name = "_grdDataGrid2";
            this._grdDataGrid2.Size = new System.Drawing.Size(668, 371);
            this._grdDataGrid2.TabIndex = 8;
            // 
            // frmPPMStars
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(6, 15);
            this.BackColor = System.Drawing.SystemColors.Control;
            this.ClientSize = new System.Drawing.Size(681, 411);
            this.Controls.Add(this._grdDataGrid2);
            this.Controls.Add(this._cmdClose);
            this.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            this.ForeColor = System.Drawing.SystemColors.ControlText;
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.Name = "frmPPMStars";
            this.Text = "All Chart Stars";
            this.Load += new System.EventHandler(this.frmPPMStars_Load_1);
            ((System.ComponentModel.ISupportInitialize)this._grdDataGrid2).EndInit();
            this.ResumeLayout(false);
        }

        internal virtual System.Windows.Forms.Button cmdClose
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return this._cmdClose;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (this._cmdClose != null)
                {
                    this._cmdClose.Click -= cmdClose_Click;
                }

                this._cmdClose = value;
                if (this._cmdClose != null)
                {
                    this._cmdClose.Click += cmdClose_Click;
                }
            }
        }
        internal virtual System.Windows.Forms.DataGridView grdDataGrid2
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return this._grdDataGrid2;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._grdDataGrid2 = value;
            }
        }
        internal virtual System.Windows.Forms.ToolTip ToolTip1
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return this._ToolTip1;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._ToolTip1 = value;
            }
        }
    }
}
