using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace astro
{
    public partial class FrmLOV : Form
    {
        //Form overrides dispose to clean up the component list.
        [DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        //Required by the Windows Form Designer
        private readonly IContainer components;

        private Button _cmdCancel;
        private Button _cmdOk;
        private DataGridView _grdLOV;

        [DebuggerStepThrough]
        private void InitializeComponent()
        {
            _cmdCancel = new Button();
            _cmdCancel.Click += new EventHandler(cmdCancel_Click);
            _cmdOk = new Button();
            _cmdOk.Click += new EventHandler(cmdOk_Click);
            _grdLOV = new DataGridView();
            _grdLOV.CellDoubleClick += new DataGridViewCellEventHandler(grdLOV_CellDoubleClick);
            ((ISupportInitialize)_grdLOV).BeginInit();
            SuspendLayout();
            //
            //cmdCancel
            //
            _cmdCancel.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            _cmdCancel.BackColor = SystemColors.Control;
            _cmdCancel.ForeColor = SystemColors.ControlText;
            _cmdCancel.Location = new Point(173, 387);
            _cmdCancel.Name = "_cmdCancel";
            _cmdCancel.Size = new Size(67, 30);
            _cmdCancel.TabIndex = 1;
            _cmdCancel.TabStop = false;
            _cmdCancel.Text = "&Cancel";
            _cmdCancel.UseVisualStyleBackColor = false;
            //
            //cmdOk
            //
            _cmdOk.Anchor = ((AnchorStyles)((AnchorStyles.Bottom | AnchorStyles.Right)));
            _cmdOk.BackColor = SystemColors.Control;
            _cmdOk.ForeColor = SystemColors.ControlText;
            _cmdOk.Location = new Point(100, 387);
            _cmdOk.Name = "_cmdOk";
            _cmdOk.Size = new Size(67, 30);
            _cmdOk.TabIndex = 0;
            _cmdOk.TabStop = false;
            _cmdOk.Text = "&OK";
            _cmdOk.UseVisualStyleBackColor = false;
            //
            //grdLOV
            //
            _grdLOV.Anchor = ((AnchorStyles)((AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right)));
            _grdLOV.ColumnHeadersHeightSizeMode = (DataGridViewColumnHeadersHeightSizeMode.AutoSize);
            _grdLOV.Location = new Point(2, 3);
            _grdLOV.Name = "_grdLOV";
            _grdLOV.Size = new Size(238, 378);
            _grdLOV.TabIndex = 4;
            //
            //FrmLOV
            //
            AutoScaleBaseSize = new Size(6, 15);
            BackColor = SystemColors.Control;
            ClientSize = new Size(244, 418);
            Controls.Add(_grdLOV);
            Controls.Add(_cmdCancel);
            Controls.Add(_cmdOk);
            Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
            ForeColor = SystemColors.ControlText;
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "FrmLOV";
            StartPosition = FormStartPosition.CenterScreen;
            Text = "List Of Values";
            Load += new EventHandler(FrmLOV_Load_1);
            ((ISupportInitialize)_grdLOV).EndInit();
            ResumeLayout(false);
        }


        internal virtual Button cmdCancel
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _cmdCancel;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_cmdCancel != null)
                {
                    _cmdCancel.Click -= cmdCancel_Click;
                }

                _cmdCancel = value;
                if (_cmdCancel != null)
                {
                    _cmdCancel.Click += cmdCancel_Click;
                }
            }
        }

        internal virtual Button cmdOk
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _cmdOk;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_cmdOk != null)
                {
                    _cmdOk.Click -= cmdOk_Click;
                }

                _cmdOk = value;
                if (_cmdOk != null)
                {
                    _cmdOk.Click += cmdOk_Click;
                }
            }
        }

        internal virtual DataGridView grdLOV
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _grdLOV;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_grdLOV != null)
                {
                    _grdLOV.CellDoubleClick -= grdLOV_CellDoubleClick;
                }

                _grdLOV = value;
                if (_grdLOV != null)
                {
                    _grdLOV.CellDoubleClick += grdLOV_CellDoubleClick;
                }
            }
        }
    }
}
