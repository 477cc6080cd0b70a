using System.Diagnostics.CodeAnalysis;
using System.Threading;
using System.Resources;
using System.Windows.Forms;

namespace astro
{
    public partial class frmPlanisphere : System.Windows.Forms.Form
    {
        private System.Windows.Forms.ToolStripMenuItem _chkDisplayAltAzLines;
        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayAltAzLines
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayAltAzLines;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayAltAzLines != null)
                {
                    _chkDisplayAltAzLines.CheckStateChanged -= chkDisplayAltitudeLines_CheckStateChanged;
                }

                _chkDisplayAltAzLines = value;
                if (_chkDisplayAltAzLines != null)
                {
                    _chkDisplayAltAzLines.CheckStateChanged += chkDisplayAltitudeLines_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripSeparator _toolStripSeparator8;
        internal virtual System.Windows.Forms.ToolStripSeparator toolStripSeparator8
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _toolStripSeparator8;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _toolStripSeparator8 = value;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _chkDisplayBlackOnWhite;
        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayBlackOnWhite
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayBlackOnWhite;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayBlackOnWhite != null)
                {
                    _chkDisplayBlackOnWhite.CheckStateChanged -= chkDisplayBlackOnWhite_CheckStateChanged;
                }

                _chkDisplayBlackOnWhite = value;
                if (_chkDisplayBlackOnWhite != null)
                {
                    _chkDisplayBlackOnWhite.CheckStateChanged += chkDisplayBlackOnWhite_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.GroupBox _groupBox1;
        internal virtual System.Windows.Forms.GroupBox groupBox1
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _groupBox1;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _groupBox1 = value;
            }
        }

        private System.Windows.Forms.ImageList _imageList1;
        internal virtual System.Windows.Forms.ImageList imageList1
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _imageList1;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _imageList1 = value;
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _chkDisplaySkyscanAlign;
        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplaySkyscanAlign
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplaySkyscanAlign;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplaySkyscanAlign != null)
                {
                    _chkDisplaySkyscanAlign.CheckStateChanged -= chkDisplaySkyscanAlign_CheckStateChanged;
                }

                _chkDisplaySkyscanAlign = value;
                if (_chkDisplaySkyscanAlign != null)
                {
                    _chkDisplaySkyscanAlign.CheckStateChanged += chkDisplaySkyscanAlign_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStrip _toolStripBtns;
        internal virtual System.Windows.Forms.ToolStrip toolStripBtns
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _toolStripBtns;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _toolStripBtns = value;
            }
        }

        private System.Windows.Forms.ToolStripButton _btnShowStars;
        internal virtual System.Windows.Forms.ToolStripButton btnShowStars
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnShowStars;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnShowStars != null)
                {
                    _btnShowStars.CheckStateChanged -= btnShowStars_CheckStateChanged;
                }

                _btnShowStars = value;
                if (_btnShowStars != null)
                {
                    _btnShowStars.CheckStateChanged += btnShowStars_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripButton _btnShowStarNames;
        internal virtual System.Windows.Forms.ToolStripButton btnShowStarNames
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnShowStarNames;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnShowStarNames != null)
                {
                    _btnShowStarNames.CheckStateChanged -= btnShowStarNames_CheckStateChanged;
                }

                _btnShowStarNames = value;
                if (_btnShowStarNames != null)
                {
                    _btnShowStarNames.CheckStateChanged += btnShowStarNames_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripButton _btnShowSkyScanAlignStars;
        internal virtual System.Windows.Forms.ToolStripButton btnShowSkyScanAlignStars
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnShowSkyScanAlignStars;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnShowSkyScanAlignStars != null)
                {
                    _btnShowSkyScanAlignStars.CheckStateChanged -= btnShowSkyScanAlignStars_CheckStateChanged;
                }

                _btnShowSkyScanAlignStars = value;
                if (_btnShowSkyScanAlignStars != null)
                {
                    _btnShowSkyScanAlignStars.CheckStateChanged += btnShowSkyScanAlignStars_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripButton _btnShowConstellationNames;
        internal virtual System.Windows.Forms.ToolStripButton btnShowConstellationNames
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnShowConstellationNames;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnShowConstellationNames != null)
                {
                    _btnShowConstellationNames.CheckStateChanged -= btnShowConstellationNames_CheckStateChanged;
                }

                _btnShowConstellationNames = value;
                if (_btnShowConstellationNames != null)
                {
                    _btnShowConstellationNames.CheckStateChanged += btnShowConstellationNames_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripButton _btnShowConstellationShapes;
        internal virtual System.Windows.Forms.ToolStripButton btnShowConstellationShapes
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnShowConstellationShapes;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnShowConstellationShapes != null)
                {
                    _btnShowConstellationShapes.Click -= btnShowConstellationShapes_Click;
                }

                _btnShowConstellationShapes = value;
                if (_btnShowConstellationShapes != null)
                {
                    _btnShowConstellationShapes.Click += btnShowConstellationShapes_Click;
                }
            }
        }

        private System.Windows.Forms.ToolStripButton _btnShowMessier;
        internal virtual System.Windows.Forms.ToolStripButton btnShowMessier
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnShowMessier;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnShowMessier != null)
                {
                    _btnShowMessier.CheckStateChanged -= btnShowMessier_CheckStateChanged;
                    _btnShowMessier.Paint -= menubutton_Paint;
                    _btnShowMessier.Click -= btnShowMessier_Click;
                }

                _btnShowMessier = value;
                if (_btnShowMessier != null)
                {
                    _btnShowMessier.CheckStateChanged += btnShowMessier_CheckStateChanged;
                    _btnShowMessier.Paint += menubutton_Paint;
                    _btnShowMessier.Click += btnShowMessier_Click;
                }
            }
        }

        private System.Windows.Forms.ToolStripButton _btnShowCaldwell;
        internal virtual System.Windows.Forms.ToolStripButton btnShowCaldwell
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnShowCaldwell;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnShowCaldwell != null)
                {
                    _btnShowCaldwell.CheckStateChanged -= btnShowCaldwell_CheckStateChanged;
                    _btnShowCaldwell.Click -= btnShowCaldwell_Click;
                    _btnShowCaldwell.Paint -= menubutton_Paint;
                }

                _btnShowCaldwell = value;
                if (_btnShowCaldwell != null)
                {
                    _btnShowCaldwell.CheckStateChanged += btnShowCaldwell_CheckStateChanged;
                    _btnShowCaldwell.Click += btnShowCaldwell_Click;
                    _btnShowCaldwell.Paint += menubutton_Paint;
                }
            }
        }

        private System.Windows.Forms.ToolStripButton _btnShowNGC;
        internal virtual System.Windows.Forms.ToolStripButton btnShowNGC
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnShowNGC;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnShowNGC != null)
                {
                    _btnShowNGC.CheckStateChanged -= btnShowNGC_CheckStateChanged;
                    _btnShowNGC.Paint -= menubutton_Paint;
                }

                _btnShowNGC = value;
                if (_btnShowNGC != null)
                {
                    _btnShowNGC.CheckStateChanged += btnShowNGC_CheckStateChanged;
                    _btnShowNGC.Paint += menubutton_Paint;
                }
            }
        }

        private System.Windows.Forms.ToolStripButton _btnShowPlanets;
        internal virtual System.Windows.Forms.ToolStripButton btnShowPlanets
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnShowPlanets;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnShowPlanets != null)
                {
                    _btnShowPlanets.CheckStateChanged -= btnShowPlanets_CheckStateChanged;
                }

                _btnShowPlanets = value;
                if (_btnShowPlanets != null)
                {
                    _btnShowPlanets.CheckStateChanged += btnShowPlanets_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripButton _btnShowMoon;
        internal virtual System.Windows.Forms.ToolStripButton btnShowMoon
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnShowMoon;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnShowMoon != null)
                {
                    _btnShowMoon.CheckStateChanged -= btnShowMoon_CheckStateChanged;
                }

                _btnShowMoon = value;
                if (_btnShowMoon != null)
                {
                    _btnShowMoon.CheckStateChanged += btnShowMoon_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripButton _btnShowRADecGrid;
        internal virtual System.Windows.Forms.ToolStripButton btnShowRADecGrid
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnShowRADecGrid;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnShowRADecGrid != null)
                {
                    _btnShowRADecGrid.CheckStateChanged -= btnShowRADecGrid_CheckStateChanged;
                }

                _btnShowRADecGrid = value;
                if (_btnShowRADecGrid != null)
                {
                    _btnShowRADecGrid.CheckStateChanged += btnShowRADecGrid_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripButton _btnShowAzAltLines;
        internal virtual System.Windows.Forms.ToolStripButton btnShowAzAltLines
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnShowAzAltLines;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnShowAzAltLines != null)
                {
                    _btnShowAzAltLines.CheckStateChanged -= btnShowAltitudeLines_CheckStateChanged;
                }

                _btnShowAzAltLines = value;
                if (_btnShowAzAltLines != null)
                {
                    _btnShowAzAltLines.CheckStateChanged += btnShowAltitudeLines_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripButton _btnBlackOnWhite;
        internal virtual System.Windows.Forms.ToolStripButton btnBlackOnWhite
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnBlackOnWhite;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnBlackOnWhite != null)
                {
                    _btnBlackOnWhite.Click -= btnBlackOnWhite_Click;
                }

                _btnBlackOnWhite = value;
                if (_btnBlackOnWhite != null)
                {
                    _btnBlackOnWhite.Click += btnBlackOnWhite_Click;
                }
            }
        }

        private System.Windows.Forms.ToolStripSeparator _toolStripSeparator10;
        internal virtual System.Windows.Forms.ToolStripSeparator toolStripSeparator10
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _toolStripSeparator10;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _toolStripSeparator10 = value;
            }
        }

        private System.Windows.Forms.ToolStripSeparator _toolStripSeparator11;
        internal virtual System.Windows.Forms.ToolStripSeparator toolStripSeparator11
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _toolStripSeparator11;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _toolStripSeparator11 = value;
            }
        }

        private System.Windows.Forms.ToolStripSeparator _toolStripSeparator12;
        internal virtual System.Windows.Forms.ToolStripSeparator toolStripSeparator12
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _toolStripSeparator12;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _toolStripSeparator12 = value;
            }
        }

        private System.Windows.Forms.ToolStripSeparator _toolStripSeparator13;
        internal virtual System.Windows.Forms.ToolStripSeparator toolStripSeparator13
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _toolStripSeparator13;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _toolStripSeparator13 = value;
            }
        }

        private System.Windows.Forms.ToolStripButton _btnShowNGCBest;
        internal virtual System.Windows.Forms.ToolStripButton btnShowNGCBest
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnShowNGCBest;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnShowNGCBest != null)
                {
                    _btnShowNGCBest.CheckStateChanged -= btnShowNGCBest_CheckStateChanged;
                    _btnShowNGCBest.Paint -= menubutton_Paint;
                }

                _btnShowNGCBest = value;
                if (_btnShowNGCBest != null)
                {
                    _btnShowNGCBest.CheckStateChanged += btnShowNGCBest_CheckStateChanged;
                    _btnShowNGCBest.Paint += menubutton_Paint;
                }
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _chkDisplayNGCBest;
        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayNGCBest
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayNGCBest;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayNGCBest != null)
                {
                    _chkDisplayNGCBest.Click -= nGCBestToolStripMenuItem_Click;
                }

                _chkDisplayNGCBest = value;
                if (_chkDisplayNGCBest != null)
                {
                    _chkDisplayNGCBest.Click += nGCBestToolStripMenuItem_Click;
                }
            }
        }

        private System.Windows.Forms.ToolStripButton _btnShowDeepSkyOnly;
        internal virtual System.Windows.Forms.ToolStripButton btnShowDeepSkyOnly
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnShowDeepSkyOnly;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnShowDeepSkyOnly != null)
                {
                    _btnShowDeepSkyOnly.Click -= btnShowDeepSkyOnly_Click;
                    _btnShowDeepSkyOnly.Paint -= menubutton_Paint;
                }

                _btnShowDeepSkyOnly = value;
                if (_btnShowDeepSkyOnly != null)
                {
                    _btnShowDeepSkyOnly.Click += btnShowDeepSkyOnly_Click;
                    _btnShowDeepSkyOnly.Paint += menubutton_Paint;
                }
            }
        }

        private System.Windows.Forms.ToolStripButton _btnFindObject;
        internal virtual System.Windows.Forms.ToolStripButton btnFindObject
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnFindObject;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnFindObject != null)
                {
                    _btnFindObject.Click -= btnFindObject_Click;
                }

                _btnFindObject = value;
                if (_btnFindObject != null)
                {
                    _btnFindObject.Click += btnFindObject_Click;
                }
            }
        }

        private System.Windows.Forms.Button _btnDayMinusOne;
        internal virtual System.Windows.Forms.Button btnDayMinusOne
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnDayMinusOne;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnDayMinusOne != null)
                {
                    _btnDayMinusOne.Click -= btnDayMinusOne_Click;
                }

                _btnDayMinusOne = value;
                if (_btnDayMinusOne != null)
                {
                    _btnDayMinusOne.Click += btnDayMinusOne_Click;
                }
            }
        }

        private System.Windows.Forms.Button _btnDayPlusOne;
        internal virtual System.Windows.Forms.Button btnDayPlusOne
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnDayPlusOne;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnDayPlusOne != null)
                {
                    _btnDayPlusOne.Click -= btnDayPlusOne_Click;
                }

                _btnDayPlusOne = value;
                if (_btnDayPlusOne != null)
                {
                    _btnDayPlusOne.Click += btnDayPlusOne_Click;
                }
            }
        }

        private System.Windows.Forms.DateTimePicker _dtpTimeLocal;
        internal virtual System.Windows.Forms.DateTimePicker dtpTimeLocal
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _dtpTimeLocal;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_dtpTimeLocal != null)
                {
                    _dtpTimeLocal.ValueChanged -= dtpTimeLocal_ValueChanged;
                }

                _dtpTimeLocal = value;
                if (_dtpTimeLocal != null)
                {
                    _dtpTimeLocal.ValueChanged += dtpTimeLocal_ValueChanged;
                }
            }
        }

        private System.Windows.Forms.DateTimePicker _dtpDateLocal;
        internal virtual System.Windows.Forms.DateTimePicker dtpDateLocal
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _dtpDateLocal;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_dtpDateLocal != null)
                {
                    _dtpDateLocal.ValueChanged -= dtpDateLocal_ValueChanged;
                }

                _dtpDateLocal = value;
                if (_dtpDateLocal != null)
                {
                    _dtpDateLocal.ValueChanged += dtpDateLocal_ValueChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripSeparator _toolStripSeparatorScope1;
        internal virtual System.Windows.Forms.ToolStripSeparator toolStripSeparatorScope1
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _toolStripSeparatorScope1;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _toolStripSeparatorScope1 = value;
            }
        }

        private System.Windows.Forms.ToolStripButton _btnConnectScope;
        internal virtual System.Windows.Forms.ToolStripButton btnConnectScope
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnConnectScope;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnConnectScope != null)
                {
                    _btnConnectScope.Click -= btnShowScopePosition_Click;
                }

                _btnConnectScope = value;
                if (_btnConnectScope != null)
                {
                    _btnConnectScope.Click += btnShowScopePosition_Click;
                }
            }
        }

        private System.Windows.Forms.Timer _tmrShowScopePosition;
        internal virtual System.Windows.Forms.Timer tmrShowScopePosition
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _tmrShowScopePosition;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_tmrShowScopePosition != null)
                {
                    _tmrShowScopePosition.Tick -= tmrShowScopePosition_Tick;
                }

                _tmrShowScopePosition = value;
                if (_tmrShowScopePosition != null)
                {
                    _tmrShowScopePosition.Tick += tmrShowScopePosition_Tick;
                }
            }
        }

        private System.Windows.Forms.ToolStripSeparator _toolStripSeparatorScope2;
        internal virtual System.Windows.Forms.ToolStripSeparator toolStripSeparatorScope2
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _toolStripSeparatorScope2;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _toolStripSeparatorScope2 = value;
            }
        }

        private System.Windows.Forms.ToolStripButton _btnShowAxis;
        internal virtual System.Windows.Forms.ToolStripButton btnShowAxis
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnShowAxis;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnShowAxis != null)
                {
                    _btnShowAxis.CheckStateChanged -= btnShowAxis_CheckStateChanged;
                }

                _btnShowAxis = value;
                if (_btnShowAxis != null)
                {
                    _btnShowAxis.CheckStateChanged += btnShowAxis_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _chkDisplayAxisGrid;
        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayAxisGrid
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayAxisGrid;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayAxisGrid != null)
                {
                    _chkDisplayAxisGrid.CheckStateChanged -= chkAxisGrid_CheckStateChanged;
                }

                _chkDisplayAxisGrid = value;
                if (_chkDisplayAxisGrid != null)
                {
                    _chkDisplayAxisGrid.CheckStateChanged += chkAxisGrid_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripButton _btnShowSun;
        internal virtual System.Windows.Forms.ToolStripButton btnShowSun
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnShowSun;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnShowSun != null)
                {
                    _btnShowSun.CheckStateChanged -= btnShowEclipticAndSun_CheckStateChanged;
                    _btnShowSun.Click -= btnShowSun_Click;
                }

                _btnShowSun = value;
                if (_btnShowSun != null)
                {
                    _btnShowSun.CheckStateChanged += btnShowEclipticAndSun_CheckStateChanged;
                    _btnShowSun.Click += btnShowSun_Click;
                }
            }
        }
    }
}
