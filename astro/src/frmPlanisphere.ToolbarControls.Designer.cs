namespace astro
{
    public partial class frmPlanisphere : System.Windows.Forms.Form
    {

        #region Windows Form Designer generated code 

        private System.Windows.Forms.ToolStripMenuItem _chkDisplaySun;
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

        private System.Windows.Forms.StatusStrip _statusStrip;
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

        private System.Windows.Forms.ToolStripStatusLabel _lblScopePosition;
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

        private System.Windows.Forms.ToolStripButton _btnSlewScope;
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

        private System.Windows.Forms.ToolStripButton _btnSyncSlope;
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

        private System.Windows.Forms.ToolStripStatusLabel _lblLastObjectSelected;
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

        private System.Windows.Forms.ToolStripStatusLabel _lblLastObjectSlewedTo;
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

        private System.Windows.Forms.ToolStripSeparator _toolStripSeparatorScope3;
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

        private System.Windows.Forms.ToolStripButton _btnShowMyObjects;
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

        private System.Windows.Forms.ToolStripMenuItem _chkDisplayMyObjects;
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

        private System.Windows.Forms.ToolStripStatusLabel _ToolStripStatusLabel1;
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

        private System.Windows.Forms.PictureBox _picPlanisphere;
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

        private System.Windows.Forms.GroupBox _gbMoonPresence;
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

        private System.Windows.Forms.PictureBox _picMoonPresence;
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

        private System.Windows.Forms.ToolStripSeparator _ToolStripSeparator1;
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

        private System.Windows.Forms.ToolStripButton _btnShowEcliptic;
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

        private System.Windows.Forms.ToolStripMenuItem _chkDisplayEcliptic;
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

        private System.Windows.Forms.TextBox _txtAltAz;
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

        private System.Windows.Forms.GroupBox _gbDSOImage;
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

        private System.Windows.Forms.PictureBox _picObjectImage;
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

        private System.Windows.Forms.ToolStripButton _btnShowComets;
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

        private System.Windows.Forms.ToolStripMenuItem _chkDisplayComets;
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

        private System.Windows.Forms.ToolStripDropDownButton _btnDisplayObjectsFilters;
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

        private System.Windows.Forms.ToolStripMenuItem _NGCToolStripMenuItem;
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

        private System.Windows.Forms.ToolStripMenuItem _UCAC4ToolStripMenuItem;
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

        private System.Windows.Forms.ToolStripMenuItem _CometsToolStripMenuItem;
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

        private System.Windows.Forms.ToolStripMenuItem _chkDisplayG2Vstars;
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

        private System.Windows.Forms.ToolStripMenuItem _G2VStarsToolStripMenuItem;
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

        private System.Windows.Forms.ToolStripMenuItem _chkDisplayBrightQuasars;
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

        private System.Windows.Forms.ToolStripDropDownButton _btnZoomReset;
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

        private System.Windows.Forms.ToolStripMenuItem _mnuResetZoomAndRotaion;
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

        private System.Windows.Forms.ToolStripMenuItem _mnuResetToStartupView;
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

        private System.Windows.Forms.ToolStripMenuItem _mnuResetClearAll;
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

        private System.Windows.Forms.ToolStripButton _cmdStarsMagIncrement;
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

        private System.Windows.Forms.ToolStripTextBox _txtDisplayStarsToMag;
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
                if (_txtDisplayStarsToMag != null)
                {
                    _txtDisplayStarsToMag.Click -= starMagLimit_Click;
                }

                _txtDisplayStarsToMag = value;
                if (_txtDisplayStarsToMag != null)
                {
                    _txtDisplayStarsToMag.Click += starMagLimit_Click;
                }
            }
        }

        private System.Windows.Forms.ToolStripButton _cmdStarsMagDecrement;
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

        private System.Windows.Forms.ToolStripSeparator _ToolStripSeparator2;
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

        private System.Windows.Forms.ToolStripButton _cmdStarNamesMagDecrement;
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

        private System.Windows.Forms.ToolStripTextBox _txtDisplayStarNamesToMag;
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
                if (_txtDisplayStarNamesToMag != null)
                {
                    _txtDisplayStarNamesToMag.Click -= starNameLimit_Click;
                }

                _txtDisplayStarNamesToMag = value;
                if (_txtDisplayStarNamesToMag != null)
                {
                    _txtDisplayStarNamesToMag.Click += starNameLimit_Click;
                }
            }
        }

        private System.Windows.Forms.ToolStripButton _cmdStarNamesMagIncrement;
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

        private System.Windows.Forms.ToolStripSeparator _ToolStripSeparator3;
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

        private System.Windows.Forms.ToolStripSeparator _ToolStripSeparator9;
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
