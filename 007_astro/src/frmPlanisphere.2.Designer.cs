namespace astro
{
    public partial class frmPlanisphere : System.Windows.Forms.Form
    {

        #region Windows Form Designer generated code 

        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplaySun
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplaySun;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplaySun != null)
                {
                    _chkDisplaySun.Click -= chkDisplayEclipticAndSun_Click;
                    _chkDisplaySun.CheckStateChanged -= chkDisplayEclipticAndSun_CheckStateChanged;
                }

                _chkDisplaySun = value;
                if (_chkDisplaySun != null)
                {
                    _chkDisplaySun.Click += chkDisplayEclipticAndSun_Click;
                    _chkDisplaySun.CheckStateChanged += chkDisplayEclipticAndSun_CheckStateChanged;
                }
            }
        }

        internal virtual System.Windows.Forms.StatusStrip statusStrip
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _statusStrip;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _statusStrip = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripStatusLabel lblScopePosition
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _lblScopePosition;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _lblScopePosition = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripButton btnSlewScope
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnSlewScope;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnSlewScope != null)
                {
                    _btnSlewScope.Click -= btnSlewScope_Click;
                }

                _btnSlewScope = value;
                if (_btnSlewScope != null)
                {
                    _btnSlewScope.Click += btnSlewScope_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripButton btnSyncSlope
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnSyncSlope;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnSyncSlope != null)
                {
                    _btnSyncSlope.Click -= btnSyncSlope_Click;
                }

                _btnSyncSlope = value;
                if (_btnSyncSlope != null)
                {
                    _btnSyncSlope.Click += btnSyncSlope_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripStatusLabel lblLastObjectSelected
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _lblLastObjectSelected;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _lblLastObjectSelected = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripStatusLabel lblLastObjectSlewedTo
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _lblLastObjectSlewedTo;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _lblLastObjectSlewedTo = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripSeparator toolStripSeparatorScope3
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _toolStripSeparatorScope3;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _toolStripSeparatorScope3 = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripButton btnShowMyObjects
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnShowMyObjects;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnShowMyObjects != null)
                {
                    _btnShowMyObjects.CheckStateChanged -= btnShowMyObjects_CheckStateChanged;
                    _btnShowMyObjects.Paint -= menubutton_Paint;
                }

                _btnShowMyObjects = value;
                if (_btnShowMyObjects != null)
                {
                    _btnShowMyObjects.CheckStateChanged += btnShowMyObjects_CheckStateChanged;
                    _btnShowMyObjects.Paint += menubutton_Paint;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayMyObjects
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayMyObjects;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayMyObjects != null)
                {
                    _chkDisplayMyObjects.CheckStateChanged -= chkDisplayMyObjects_CheckStateChanged;
                }

                _chkDisplayMyObjects = value;
                if (_chkDisplayMyObjects != null)
                {
                    _chkDisplayMyObjects.CheckStateChanged += chkDisplayMyObjects_CheckStateChanged;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripStatusLabel ToolStripStatusLabel1
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _ToolStripStatusLabel1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripStatusLabel1 = value;
            }
        }

        internal virtual System.Windows.Forms.PictureBox picPlanisphere
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _picPlanisphere;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_picPlanisphere != null)
                {
                    _picPlanisphere.MouseDown -= picConstVis_MouseDown;
                    _picPlanisphere.MouseMove -= picConstVis_MouseMove;
                    _picPlanisphere.MouseWheel -= picConstVis_MouseWheel;
                    _picPlanisphere.Paint -= picPlanisphere_Paint;
                    _picPlanisphere.MouseUp -= picPlanisphere_MouseUp;
                    _picPlanisphere.MouseClick -= picPlanisphere_MouseClick;
                    _picPlanisphere.Click -= picPlanisphere_Click;
                }

                _picPlanisphere = value;
                if (_picPlanisphere != null)
                {
                    _picPlanisphere.MouseDown += picConstVis_MouseDown;
                    _picPlanisphere.MouseMove += picConstVis_MouseMove;
                    _picPlanisphere.MouseWheel += picConstVis_MouseWheel;
                    _picPlanisphere.Paint += picPlanisphere_Paint;
                    _picPlanisphere.MouseUp += picPlanisphere_MouseUp;
                    _picPlanisphere.MouseClick += picPlanisphere_MouseClick;
                    _picPlanisphere.Click += picPlanisphere_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.GroupBox gbMoonPresence
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _gbMoonPresence;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _gbMoonPresence = value;
            }
        }

        internal virtual System.Windows.Forms.PictureBox picMoonPresence
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _picMoonPresence;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _picMoonPresence = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparator1
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _ToolStripSeparator1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator1 = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripButton btnShowEcliptic
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnShowEcliptic;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnShowEcliptic != null)
                {
                    _btnShowEcliptic.CheckStateChanged -= btnShowEcliptic_CheckStateChanged;
                }

                _btnShowEcliptic = value;
                if (_btnShowEcliptic != null)
                {
                    _btnShowEcliptic.CheckStateChanged += btnShowEcliptic_CheckStateChanged;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayEcliptic
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayEcliptic;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayEcliptic != null)
                {
                    _chkDisplayEcliptic.CheckStateChanged -= chkDisplayEcliptic_CheckStateChanged;
                }

                _chkDisplayEcliptic = value;
                if (_chkDisplayEcliptic != null)
                {
                    _chkDisplayEcliptic.CheckStateChanged += chkDisplayEcliptic_CheckStateChanged;
                }
            }
        }

        internal virtual System.Windows.Forms.TextBox txtAltAz
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _txtAltAz;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _txtAltAz = value;
            }
        }

        internal virtual System.Windows.Forms.GroupBox gbObjectImage
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _gbDSOImage;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _gbDSOImage = value;
            }
        }

        internal virtual System.Windows.Forms.PictureBox picObjectImage
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _picObjectImage;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _picObjectImage = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripButton btnShowComets
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnShowComets;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnShowComets != null)
                {
                    _btnShowComets.CheckStateChanged -= btnShowComets_CheckStateChanged;
                }

                _btnShowComets = value;
                if (_btnShowComets != null)
                {
                    _btnShowComets.CheckStateChanged += btnShowComets_CheckStateChanged;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayComets
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayComets;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayComets != null)
                {
                    _chkDisplayComets.CheckStateChanged -= chkDisplayComets_CheckStateChanged;
                }

                _chkDisplayComets = value;
                if (_chkDisplayComets != null)
                {
                    _chkDisplayComets.CheckStateChanged += chkDisplayComets_CheckStateChanged;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripDropDownButton btnDisplayObjectsFilters
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnDisplayObjectsFilters;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _btnDisplayObjectsFilters = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem NGCToolStripMenuItem
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _NGCToolStripMenuItem;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_NGCToolStripMenuItem != null)
                {
                    _NGCToolStripMenuItem.Click -= NGCToolStripMenuItem_Click;
                }

                _NGCToolStripMenuItem = value;
                if (_NGCToolStripMenuItem != null)
                {
                    _NGCToolStripMenuItem.Click += NGCToolStripMenuItem_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem UCAC4ToolStripMenuItem
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _UCAC4ToolStripMenuItem;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_UCAC4ToolStripMenuItem != null)
                {
                    _UCAC4ToolStripMenuItem.Click -= UCAC4ToolStripMenuItem_Click;
                }

                _UCAC4ToolStripMenuItem = value;
                if (_UCAC4ToolStripMenuItem != null)
                {
                    _UCAC4ToolStripMenuItem.Click += UCAC4ToolStripMenuItem_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem CometsToolStripMenuItem
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _CometsToolStripMenuItem;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_CometsToolStripMenuItem != null)
                {
                    _CometsToolStripMenuItem.Click -= CometsToolStripMenuItem_Click;
                }

                _CometsToolStripMenuItem = value;
                if (_CometsToolStripMenuItem != null)
                {
                    _CometsToolStripMenuItem.Click += CometsToolStripMenuItem_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayG2Vstars
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayG2Vstars;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayG2Vstars != null)
                {
                    _chkDisplayG2Vstars.CheckStateChanged -= chkDisplayG2Vstars_CheckStateChanged;
                }

                _chkDisplayG2Vstars = value;
                if (_chkDisplayG2Vstars != null)
                {
                    _chkDisplayG2Vstars.CheckStateChanged += chkDisplayG2Vstars_CheckStateChanged;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem G2VStarsToolStripMenuItem
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _G2VStarsToolStripMenuItem;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_G2VStarsToolStripMenuItem != null)
                {
                    _G2VStarsToolStripMenuItem.Click -= G2VStarsToolStripMenuItem_Click;
                }

                _G2VStarsToolStripMenuItem = value;
                if (_G2VStarsToolStripMenuItem != null)
                {
                    _G2VStarsToolStripMenuItem.Click += G2VStarsToolStripMenuItem_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayBrightQuasars
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayBrightQuasars;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayBrightQuasars != null)
                {
                    _chkDisplayBrightQuasars.CheckStateChanged -= chkDisplayBrightQuasars_CheckStateChanged;
                }

                _chkDisplayBrightQuasars = value;
                if (_chkDisplayBrightQuasars != null)
                {
                    _chkDisplayBrightQuasars.CheckStateChanged += chkDisplayBrightQuasars_CheckStateChanged;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripDropDownButton btnZoomReset
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnZoomReset;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _btnZoomReset = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem mnuResetZoomAndRotaion
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _mnuResetZoomAndRotaion;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_mnuResetZoomAndRotaion != null)
                {
                    _mnuResetZoomAndRotaion.Click -= mnuResetZoomAndRotaion_Click;
                }

                _mnuResetZoomAndRotaion = value;
                if (_mnuResetZoomAndRotaion != null)
                {
                    _mnuResetZoomAndRotaion.Click += mnuResetZoomAndRotaion_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem mnuResetToStartupView
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _mnuResetToStartupView;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_mnuResetToStartupView != null)
                {
                    _mnuResetToStartupView.Click -= ToStartupToolStripMenuItem_Click;
                }

                _mnuResetToStartupView = value;
                if (_mnuResetToStartupView != null)
                {
                    _mnuResetToStartupView.Click += ToStartupToolStripMenuItem_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem mnuResetClearAll
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _mnuResetClearAll;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_mnuResetClearAll != null)
                {
                    _mnuResetClearAll.Click -= mnuResetClearAll_Click;
                }

                _mnuResetClearAll = value;
                if (_mnuResetClearAll != null)
                {
                    _mnuResetClearAll.Click += mnuResetClearAll_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripButton cmdStarsMagIncrement
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _cmdStarsMagIncrement;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_cmdStarsMagIncrement != null)
                {
                    _cmdStarsMagIncrement.Click -= cmdStarsMagIncrement_Click;
                }

                _cmdStarsMagIncrement = value;
                if (_cmdStarsMagIncrement != null)
                {
                    _cmdStarsMagIncrement.Click += cmdStarsMagIncrement_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripTextBox txtDisplayStarsToMag
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _txtDisplayStarsToMag;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _txtDisplayStarsToMag = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripButton cmdStarsMagDecrement
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _cmdStarsMagDecrement;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_cmdStarsMagDecrement != null)
                {
                    _cmdStarsMagDecrement.Click -= cmdStarsMagDecrement_Click;
                }

                _cmdStarsMagDecrement = value;
                if (_cmdStarsMagDecrement != null)
                {
                    _cmdStarsMagDecrement.Click += cmdStarsMagDecrement_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparator2
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _ToolStripSeparator2;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator2 = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripButton cmdStarNamesMagDecrement
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _cmdStarNamesMagDecrement;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_cmdStarNamesMagDecrement != null)
                {
                    _cmdStarNamesMagDecrement.Click -= cmdStarNamesMagDecrement_Click;
                }

                _cmdStarNamesMagDecrement = value;
                if (_cmdStarNamesMagDecrement != null)
                {
                    _cmdStarNamesMagDecrement.Click += cmdStarNamesMagDecrement_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripTextBox txtDisplayStarNamesToMag
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _txtDisplayStarNamesToMag;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _txtDisplayStarNamesToMag = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripButton cmdStarNamesMagIncrement
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _cmdStarNamesMagIncrement;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_cmdStarNamesMagIncrement != null)
                {
                    _cmdStarNamesMagIncrement.Click -= cmdStarNamesMagIncrement_Click;
                }

                _cmdStarNamesMagIncrement = value;
                if (_cmdStarNamesMagIncrement != null)
                {
                    _cmdStarNamesMagIncrement.Click += cmdStarNamesMagIncrement_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparator3
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _ToolStripSeparator3;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator3 = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparator9
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _ToolStripSeparator9;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator9 = value;
            }
        }
        #endregion end of Windows Form Designer generated code

    }
}
