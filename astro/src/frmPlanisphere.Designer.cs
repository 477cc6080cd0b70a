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
    

        private System.Windows.Forms.ToolStripMenuItem _chkDisplayStars;
        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayStars
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayStars;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayStars != null)
                {
                    _chkDisplayStars.CheckStateChanged -= chkDisplayLayer_CheckStateChanged;
                }

                _chkDisplayStars = value;
                if (_chkDisplayStars != null)
                {
                    _chkDisplayStars.CheckStateChanged += chkDisplayLayer_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _chkDisplayStarNames;
        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayStarNames
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayStarNames;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayStarNames != null)
                {
                    _chkDisplayStarNames.CheckStateChanged -= chkDisplayLayer_CheckStateChanged;
                }

                _chkDisplayStarNames = value;
                if (_chkDisplayStarNames != null)
                {
                    _chkDisplayStarNames.CheckStateChanged += chkDisplayLayer_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _chkDisplayConstNames;
        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayConstNames
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayConstNames;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayConstNames != null)
                {
                    _chkDisplayConstNames.CheckStateChanged -= chkDisplayLayer_CheckStateChanged;
                }

                _chkDisplayConstNames = value;
                if (_chkDisplayConstNames != null)
                {
                    _chkDisplayConstNames.CheckStateChanged += chkDisplayLayer_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _chkDisplayConstShapes;
        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayConstShapes
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayConstShapes;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayConstShapes != null)
                {
                    _chkDisplayConstShapes.CheckStateChanged -= chkDisplayLayer_CheckStateChanged;
                }

                _chkDisplayConstShapes = value;
                if (_chkDisplayConstShapes != null)
                {
                    _chkDisplayConstShapes.CheckStateChanged += chkDisplayLayer_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _chkDisplayRADecGrid;
        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayRADecGrid
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayRADecGrid;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayRADecGrid != null)
                {
                    _chkDisplayRADecGrid.CheckStateChanged -= chkDisplayLayer_CheckStateChanged;
                }

                _chkDisplayRADecGrid = value;
                if (_chkDisplayRADecGrid != null)
                {
                    _chkDisplayRADecGrid.CheckStateChanged += chkDisplayLayer_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _chkDisplayMessier;
        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayMessier
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayMessier;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayMessier != null)
                {
                    _chkDisplayMessier.CheckStateChanged -= chkDisplayLayer_CheckStateChanged;
                }

                _chkDisplayMessier = value;
                if (_chkDisplayMessier != null)
                {
                    _chkDisplayMessier.CheckStateChanged += chkDisplayLayer_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _chkDisplayCaldwell;
        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayCaldwell
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayCaldwell;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayCaldwell != null)
                {
                    _chkDisplayCaldwell.CheckStateChanged -= chkDisplayLayer_CheckStateChanged;
                }

                _chkDisplayCaldwell = value;
                if (_chkDisplayCaldwell != null)
                {
                    _chkDisplayCaldwell.CheckStateChanged += chkDisplayLayer_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _chkDisplayNGC;
        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayNGC
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayNGC;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayNGC != null)
                {
                    _chkDisplayNGC.CheckStateChanged -= chkDisplayLayer_CheckStateChanged;
                }

                _chkDisplayNGC = value;
                if (_chkDisplayNGC != null)
                {
                    _chkDisplayNGC.CheckStateChanged += chkDisplayLayer_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _chkDisplayPlanets;
        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayPlanets
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayPlanets;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayPlanets != null)
                {
                    _chkDisplayPlanets.CheckStateChanged -= chkDisplayLayer_CheckStateChanged;
                }

                _chkDisplayPlanets = value;
                if (_chkDisplayPlanets != null)
                {
                    _chkDisplayPlanets.CheckStateChanged += chkDisplayLayer_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _chkDisplayMoon;
        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayMoon
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayMoon;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayMoon != null)
                {
                    _chkDisplayMoon.CheckStateChanged -= chkDisplayLayer_CheckStateChanged;
                }

                _chkDisplayMoon = value;
                if (_chkDisplayMoon != null)
                {
                    _chkDisplayMoon.CheckStateChanged += chkDisplayLayer_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _chkDisplayCelestialPoles;
        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplayCelestialPoles
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayCelestialPoles;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayCelestialPoles != null)
                {
                    _chkDisplayCelestialPoles.CheckStateChanged -= _chkDisplayCelestialPoles_CheckStateChanged;
                }

                _chkDisplayCelestialPoles = value;
                if (_chkDisplayCelestialPoles != null)
                {
                    _chkDisplayCelestialPoles.CheckStateChanged += _chkDisplayCelestialPoles_CheckStateChanged;
                }
            }
        }

        private System.Windows.Forms.ToolStripMenuItem _RightClickMenuShowCCDFOV;
        internal virtual System.Windows.Forms.ToolStripMenuItem RightClickMenuShowCCDFOV
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickMenuShowCCDFOV;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RightClickMenuShowCCDFOV != null)
                {
                    _RightClickMenuShowCCDFOV.Click -= RightClickMenuShowCCDFOV_Click;
                }

                _RightClickMenuShowCCDFOV = value;
                if (_RightClickMenuShowCCDFOV != null)
                {
                    _RightClickMenuShowCCDFOV.Click += RightClickMenuShowCCDFOV_Click;
                }
            }
        }

        private System.Windows.Forms.ToolStripButton _btnGotoSelectedObject;
        internal virtual System.Windows.Forms.ToolStripButton btnGotoSelectedObject
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnGotoSelectedObject;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnGotoSelectedObject != null)
                {
                    _btnGotoSelectedObject.Click -= btnGotoSelectedObject_Click;
                }

                _btnGotoSelectedObject = value;
                if (_btnGotoSelectedObject != null)
                {
                    _btnGotoSelectedObject.Click += btnGotoSelectedObject_Click;
                }
            }
        }

        private System.Windows.Forms.ToolStripButton _btnSlewToRAdec;
        internal virtual System.Windows.Forms.ToolStripButton btnSlewToRAdec
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnSlewToRAdec;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnSlewToRAdec != null)
                {
                    _btnSlewToRAdec.Click -= btnSlewToRAdec_Click;
                }

                _btnSlewToRAdec = value;
                if (_btnSlewToRAdec != null)
                {
                    _btnSlewToRAdec.Click += btnSlewToRAdec_Click;
                }
            }
        }

        private System.Windows.Forms.CheckBox _chkSyncTimeToNow;
        internal virtual System.Windows.Forms.CheckBox chkSyncTimeToNow
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkSyncTimeToNow;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkSyncTimeToNow != null)
                {
                    _chkSyncTimeToNow.CheckedChanged -= chkSyncTimeToNow_CheckedChanged;
                }

                _chkSyncTimeToNow = value;
                if (_chkSyncTimeToNow != null)
                {
                    _chkSyncTimeToNow.CheckedChanged += chkSyncTimeToNow_CheckedChanged;
                }
            }
        }

        private System.Windows.Forms.Timer _tmrNow;
        internal virtual System.Windows.Forms.Timer tmrNow
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _tmrNow;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_tmrNow != null)
                {
                    _tmrNow.Tick -= tmrNow_Tick;
                }

                _tmrNow = value;
                if (_tmrNow != null)
                {
                    _tmrNow.Tick += tmrNow_Tick;
                }
            }
        }

        private System.Windows.Forms.Label _lblZoomFactor;
        internal virtual System.Windows.Forms.Label lblZoomFactor
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _lblZoomFactor;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _lblZoomFactor = value;
            }
        }

        private System.Windows.Forms.TextBox _txtRADec;
        internal virtual System.Windows.Forms.TextBox txtRADec
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _txtRADec;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _txtRADec = value;
            }
        }

        private System.Windows.Forms.TextBox _txtItemDescription;
        internal virtual System.Windows.Forms.TextBox txtItemDescription
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _txtItemDescription;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _txtItemDescription = value;
            }
        }

        private System.Windows.Forms.Label _LblImgMagSize;
        internal virtual System.Windows.Forms.Label LblImgMagSize
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _LblImgMagSize;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _LblImgMagSize = value;
            }
        }

        private System.Windows.Forms.Label _LblNoImageAvailable;
        internal virtual System.Windows.Forms.Label LblNoImageAvailable
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _LblNoImageAvailable;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _LblNoImageAvailable = value;
            }
        }


        private System.ComponentModel.IContainer components;

        public frmPlanisphere()
        {
            InitializeComponent();
            // Attached after InitializeComponent, so the sizes set by the designer code raise no
            // resize of the chart.
            this.Load += new System.EventHandler(frmPlanisphere_Load);
            this.Resize += new System.EventHandler(frmChartPlanisphere_Resize);
            SetStartupOptions();
        }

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
            this.toolStripBtns = new System.Windows.Forms.ToolStrip();
            this.btnShowStars = new System.Windows.Forms.ToolStripButton();
            this.btnShowStarNames = new System.Windows.Forms.ToolStripButton();
            this.btnShowSkyScanAlignStars = new System.Windows.Forms.ToolStripButton();
            this.btnShowConstellationNames = new System.Windows.Forms.ToolStripButton();
            this.btnShowConstellationShapes = new System.Windows.Forms.ToolStripButton();
            this.btnShowAzAltLines = new System.Windows.Forms.ToolStripButton();
            this.btnShowRADecGrid = new System.Windows.Forms.ToolStripButton();
            this.btnShowAxis = new System.Windows.Forms.ToolStripButton();
            this.btnShowMessier = new System.Windows.Forms.ToolStripButton();
            this.btnShowCaldwell = new System.Windows.Forms.ToolStripButton();
            this.btnShowNGC = new System.Windows.Forms.ToolStripButton();
            this.btnShowNGCBest = new System.Windows.Forms.ToolStripButton();
            this.btnShowMyObjects = new System.Windows.Forms.ToolStripButton();
            this.btnShowDeepSkyOnly = new System.Windows.Forms.ToolStripButton();
            this.btnShowPlanets = new System.Windows.Forms.ToolStripButton();
            this.btnShowMoon = new System.Windows.Forms.ToolStripButton();
            this.btnShowSun = new System.Windows.Forms.ToolStripButton();
            this.btnShowEcliptic = new System.Windows.Forms.ToolStripButton();
            this.btnShowComets = new System.Windows.Forms.ToolStripButton();
            this.btnBlackOnWhite = new System.Windows.Forms.ToolStripButton();
            this.cmdStarsMagDecrement = new System.Windows.Forms.ToolStripButton();
            this.txtDisplayStarsToMag = new System.Windows.Forms.ToolStripTextBox();
            this.cmdStarsMagIncrement = new System.Windows.Forms.ToolStripButton();
            this.cmdStarNamesMagDecrement = new System.Windows.Forms.ToolStripButton();
            this.txtDisplayStarNamesToMag = new System.Windows.Forms.ToolStripTextBox();
            this.cmdStarNamesMagIncrement = new System.Windows.Forms.ToolStripButton();
            this.btnDisplayObjectsFilters = new System.Windows.Forms.ToolStripDropDownButton();
            this.NGCToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.NGCBestToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.UCAC4ToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.CometsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.G2VStarsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.btnZoomReset = new System.Windows.Forms.ToolStripDropDownButton();
            this.mnuResetZoomAndRotaion = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuResetToStartupView = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuResetClearAll = new System.Windows.Forms.ToolStripMenuItem();
            this.btnFindObject = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparatorScope1 = new System.Windows.Forms.ToolStripSeparator();
            this.btnConnectScope = new System.Windows.Forms.ToolStripButton();
            this.btnTelescopeMenu = new System.Windows.Forms.ToolStripDropDownButton();
            this.toolStripSeparatorScope2 = new System.Windows.Forms.ToolStripSeparator();
            this.btnSlewScope = new System.Windows.Forms.ToolStripButton();
            this.btnGotoSelectedObject = new System.Windows.Forms.ToolStripButton();
            this.btnSlewToRAdec = new System.Windows.Forms.ToolStripButton();
            this.btnSyncSlope = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparatorScope3 = new System.Windows.Forms.ToolStripSeparator();
            this.statusStrip = new System.Windows.Forms.StatusStrip();
            this.lblScopePosition = new System.Windows.Forms.ToolStripStatusLabel();
            this.lblLastObjectSelected = new System.Windows.Forms.ToolStripStatusLabel();
            this.lblLastObjectSlewedTo = new System.Windows.Forms.ToolStripStatusLabel();
            this.picPlanisphere = new System.Windows.Forms.PictureBox();
            this.UCclocks = new UCclocks();
            this.UCASCOMSummary = new UCASCOMscopeSummary();
            this.dtpDateLocal = new System.Windows.Forms.DateTimePicker();
            this.btnDayMinusOne = new System.Windows.Forms.Button();
            this.btnDayPlusOne = new System.Windows.Forms.Button();
            this.dtpTimeLocal = new System.Windows.Forms.DateTimePicker();
            this.btnMinusMinutes = new System.Windows.Forms.Button();
            this.btnAddMinutes = new System.Windows.Forms.Button();
            this.chkSyncTimeToNow = new System.Windows.Forms.CheckBox();
            this.lblZoomFactor = new System.Windows.Forms.Label();
            this.txtAltAz = new System.Windows.Forms.TextBox();
            this.txtRADec = new System.Windows.Forms.TextBox();
            this.txtItemDescription = new System.Windows.Forms.TextBox();
            this.gbObjectImage = new System.Windows.Forms.GroupBox();
            this.picObjectImage = new System.Windows.Forms.PictureBox();
            this.LblNoImageAvailable = new System.Windows.Forms.Label();
            this.LblImgMagSize = new System.Windows.Forms.Label();
            this.gbMoonPresence = new System.Windows.Forms.GroupBox();
            this.picMoonPresence = new System.Windows.Forms.PictureBox();
            this.RightClickMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.RightClickMenuCurrObjectDetails = new System.Windows.Forms.ToolStripMenuItem();
            this.RightClickAddCurrObjectTargetList = new System.Windows.Forms.ToolStripMenuItem();
            this.RightClickMenuTrackCurrObjectPos = new System.Windows.Forms.ToolStripMenuItem();
            this.RightClickMenuShowUCAC4Stars = new System.Windows.Forms.ToolStripMenuItem();
            this.RightClickMenuShowCCDFOV = new System.Windows.Forms.ToolStripMenuItem();
            this.ToolStripSeparatorSlew = new System.Windows.Forms.ToolStripSeparator();
            this.RightClickMenuSlewToCurrObject = new System.Windows.Forms.ToolStripMenuItem();
            this.RightClickMenuSyncToCurrObject = new System.Windows.Forms.ToolStripMenuItem();
            this.RightClickMenuDisplayObjects = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayStars = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayStarNames = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplaySkyscanAlign = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayConstNames = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayConstShapes = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayAltAzLines = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayRADecGrid = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayAxisGrid = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayMessier = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayCaldwell = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayNGC = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayNGCBest = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayMyObjects = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayPlanets = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayMoon = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplaySun = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayEcliptic = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayCelestialEquator = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayCelestialPoles = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayComets = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayG2Vstars = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayBrightQuasars = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayMilkyWay = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayMeteorShowers = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplaySizeMagDSO = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayBlackOnWhite = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayObjectImage = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayMoonPresence = new System.Windows.Forms.ToolStripMenuItem();
            this.chkDisplayASCOMScopeStatus = new System.Windows.Forms.ToolStripMenuItem();
            this.RightClickMenuResetView = new System.Windows.Forms.ToolStripMenuItem();
            this.RightClickMenuZoomAndRotationClear = new System.Windows.Forms.ToolStripMenuItem();
            this.RightClickMenuToStartupViewReset = new System.Windows.Forms.ToolStripMenuItem();
            this.RightClickMenuClearEverything = new System.Windows.Forms.ToolStripMenuItem();
            this.tmrNow = new System.Windows.Forms.Timer(this.components);
            this.tmrShowScopePosition = new System.Windows.Forms.Timer(this.components);
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.toolStripBtns.SuspendLayout();
            this.statusStrip.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)this.picPlanisphere).BeginInit();
            this.gbObjectImage.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)this.picObjectImage).BeginInit();
            this.gbMoonPresence.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)this.picMoonPresence).BeginInit();
            this.RightClickMenu.SuspendLayout();
            this.SuspendLayout();
            // 
            // toolStripBtns
            // 
            this.toolStripBtns.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.btnShowStars, this.btnShowStarNames, this.btnShowSkyScanAlignStars, this.btnShowConstellationNames, this.btnShowConstellationShapes, this.btnShowAzAltLines, this.btnShowRADecGrid, this.btnShowAxis, this.btnShowMessier, this.btnShowCaldwell, this.btnShowNGC, this.btnShowNGCBest, this.btnShowMyObjects, this.btnShowDeepSkyOnly, this.btnShowPlanets, this.btnShowMoon, this.btnShowSun, this.btnShowEcliptic, this.btnShowComets, this.btnBlackOnWhite, this.cmdStarsMagDecrement, this.txtDisplayStarsToMag, this.cmdStarsMagIncrement, this.cmdStarNamesMagDecrement, this.txtDisplayStarNamesToMag, this.cmdStarNamesMagIncrement, this.btnDisplayObjectsFilters, this.btnZoomReset, this.btnFindObject, this.toolStripSeparatorScope1, this.btnConnectScope, this.btnTelescopeMenu, this.toolStripSeparatorScope2, this.btnSlewScope, this.btnGotoSelectedObject, this.btnSlewToRAdec, this.btnSyncSlope, this.toolStripSeparatorScope3 });
            this.toolStripBtns.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow;
            this.toolStripBtns.Location = new System.Drawing.Point(0, 0);
            this.toolStripBtns.Name = "toolStripBtns";
            this.toolStripBtns.TabIndex = 0;
            InitToolStripButton(this.btnShowStars, "btnShowStars", "Stars", "Show stars", true);
            InitToolStripButton(this.btnShowStarNames, "btnShowStarNames", "Names", "Show star names", true);
            InitToolStripButton(this.btnShowSkyScanAlignStars, "btnShowSkyScanAlignStars", "Align", "Show SkyScan alignment stars", true);
            InitToolStripButton(this.btnShowConstellationNames, "btnShowConstellationNames", "Const", "Show constellation names", true);
            InitToolStripButton(this.btnShowConstellationShapes, "btnShowConstellationShapes", "Shapes", "Show constellation shapes", true);
            InitToolStripButton(this.btnShowAzAltLines, "btnShowAzAltLines", "Alt/Az", "Show the altitude and azimuth grid", true);
            InitToolStripButton(this.btnShowRADecGrid, "btnShowRADecGrid", "RA/Dec", "Show the RA and Dec grid", true);
            InitToolStripButton(this.btnShowAxis, "btnShowAxis", "Axis", "Show the horizon axis", true);
            InitToolStripButton(this.btnShowMessier, "btnShowMessier", "M", "Show Messier objects", true);
            InitToolStripButton(this.btnShowCaldwell, "btnShowCaldwell", "C", "Show Caldwell objects", true);
            InitToolStripButton(this.btnShowNGC, "btnShowNGC", "NGC", "Show NGC and IC objects", true);
            InitToolStripButton(this.btnShowNGCBest, "btnShowNGCBest", "Best", "Show the best NGC objects", true);
            InitToolStripButton(this.btnShowMyObjects, "btnShowMyObjects", "Mine", "Show my objects", true);
            InitToolStripButton(this.btnShowDeepSkyOnly, "btnShowDeepSkyOnly", "DSO", "Show deep sky objects only", true);
            InitToolStripButton(this.btnShowPlanets, "btnShowPlanets", "Planets", "Show planets", true);
            InitToolStripButton(this.btnShowMoon, "btnShowMoon", "Moon", "Show the Moon", true);
            InitToolStripButton(this.btnShowSun, "btnShowSun", "Sun", "Show the Sun", true);
            InitToolStripButton(this.btnShowEcliptic, "btnShowEcliptic", "Ecliptic", "Show the ecliptic", true);
            InitToolStripButton(this.btnShowComets, "btnShowComets", "Comets", "Show comets", true);
            InitToolStripButton(this.btnBlackOnWhite, "btnBlackOnWhite", "B/W", "Black on white", true);
            InitToolStripButton(this.cmdStarsMagDecrement, "cmdStarsMagDecrement", "-", "Display stars to mag decrement", false);
            InitToolStripButton(this.cmdStarsMagIncrement, "cmdStarsMagIncrement", "+", "Display stars to mag increment", false);
            InitToolStripButton(this.cmdStarNamesMagDecrement, "cmdStarNamesMagDecrement", "-", "Display star names to mag decrement", false);
            InitToolStripButton(this.cmdStarNamesMagIncrement, "cmdStarNamesMagIncrement", "+", "Display star names to mag increment", false);
            InitToolStripButton(this.btnFindObject, "btnFindObject", "Find", "Find an object", false);
            InitToolStripButton(this.btnConnectScope, "btnConnectScope", "Connect", "Connect the telescope", false);
            InitToolStripButton(this.btnSlewScope, "btnSlewScope", "Slew", "Slew the telescope to the last object selected", false);
            InitToolStripButton(this.btnGotoSelectedObject, "btnGotoSelectedObject", "Go to", "Slew the telescope to an object", false);
            InitToolStripButton(this.btnSlewToRAdec, "btnSlewToRAdec", "RA/Dec", "Slew the telescope to an RA and Dec", false);
            InitToolStripButton(this.btnSyncSlope, "btnSyncSlope", "Sync", "Sync the telescope to the last object slewed to", false);
            this.txtDisplayStarsToMag.Name = "txtDisplayStarsToMag";
            this.txtDisplayStarsToMag.AutoSize = false;
            this.txtDisplayStarsToMag.Size = new System.Drawing.Size(30, 23);
            this.txtDisplayStarsToMag.ToolTipText = "Display stars to mag";
            this.txtDisplayStarNamesToMag.Name = "txtDisplayStarNamesToMag";
            this.txtDisplayStarNamesToMag.AutoSize = false;
            this.txtDisplayStarNamesToMag.Size = new System.Drawing.Size(30, 23);
            this.txtDisplayStarNamesToMag.ToolTipText = "Display star names to mag";
            this.btnDisplayObjectsFilters.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] { this.NGCToolStripMenuItem, this.NGCBestToolStripMenuItem, this.UCAC4ToolStripMenuItem, this.CometsToolStripMenuItem, this.G2VStarsToolStripMenuItem });
            this.btnDisplayObjectsFilters.Name = "btnDisplayObjectsFilters";
            this.btnDisplayObjectsFilters.Text = "Filters";
            this.NGCToolStripMenuItem.Name = "NGCToolStripMenuItem";
            this.NGCToolStripMenuItem.Text = "NGC filter...";
            this.NGCBestToolStripMenuItem.Name = "NGCBestToolStripMenuItem";
            this.NGCBestToolStripMenuItem.Text = "NGC best...";
            this.UCAC4ToolStripMenuItem.Name = "UCAC4ToolStripMenuItem";
            this.UCAC4ToolStripMenuItem.Text = "UCAC4 stars...";
            this.CometsToolStripMenuItem.Name = "CometsToolStripMenuItem";
            this.CometsToolStripMenuItem.Text = "Comets...";
            this.G2VStarsToolStripMenuItem.Name = "G2VStarsToolStripMenuItem";
            this.G2VStarsToolStripMenuItem.Text = "G2V stars...";
            this.btnZoomReset.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] { this.mnuResetZoomAndRotaion, this.mnuResetToStartupView, this.mnuResetClearAll });
            this.btnZoomReset.Name = "btnZoomReset";
            this.btnZoomReset.Text = "Reset";
            this.mnuResetZoomAndRotaion.Name = "mnuResetZoomAndRotaion";
            this.mnuResetZoomAndRotaion.Text = "Zoom and rotation";
            this.mnuResetToStartupView.Name = "mnuResetToStartupView";
            this.mnuResetToStartupView.Text = "To startup view";
            this.mnuResetClearAll.Name = "mnuResetClearAll";
            this.mnuResetClearAll.Text = "Clear everything";
            this.btnTelescopeMenu.Name = "btnTelescopeMenu";
            this.btnTelescopeMenu.Text = "Telescope";
            // 
            // statusStrip
            // 
            this.statusStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.lblScopePosition, this.lblLastObjectSelected, this.lblLastObjectSlewedTo });
            this.statusStrip.Name = "statusStrip";
            this.statusStrip.TabIndex = 1;
            this.lblScopePosition.Name = "lblScopePosition";
            this.lblScopePosition.Text = "Scope: No connection";
            this.lblLastObjectSelected.Name = "lblLastObjectSelected";
            this.lblLastObjectSelected.Text = "Last object selected: None";
            this.lblLastObjectSlewedTo.Name = "lblLastObjectSlewedTo";
            this.lblLastObjectSlewedTo.Text = "Last object slewed to: None";
            // 
            // picPlanisphere
            // 
            this.picPlanisphere.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this.picPlanisphere.BackColor = System.Drawing.Color.Black;
            this.picPlanisphere.Location = new System.Drawing.Point(0, 52);
            this.picPlanisphere.Name = "picPlanisphere";
            this.picPlanisphere.Size = new System.Drawing.Size(770, 650);
            this.picPlanisphere.TabIndex = 2;
            this.picPlanisphere.TabStop = false;
            // 
            // UCclocks and UCASCOMSummary sit over the chart's left corners
            // 
            this.UCclocks.Location = new System.Drawing.Point(5, 57);
            this.UCclocks.Name = "UCclocks";
            this.UCclocks.TabIndex = 3;
            this.UCASCOMSummary.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left;
            this.UCASCOMSummary.Location = new System.Drawing.Point(5, 545);
            this.UCASCOMSummary.Name = "UCASCOMSummary";
            this.UCASCOMSummary.TabIndex = 4;
            // 
            // date, time and readouts on the right
            // 
            this.dtpDateLocal.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
            this.dtpDateLocal.Format = System.Windows.Forms.DateTimePickerFormat.Short;
            this.dtpDateLocal.Location = new System.Drawing.Point(776, 57);
            this.dtpDateLocal.Name = "dtpDateLocal";
            this.dtpDateLocal.Size = new System.Drawing.Size(148, 21);
            this.dtpDateLocal.TabIndex = 5;
            InitButton(this.btnDayMinusOne, "btnDayMinusOne", "<", 926, 56, 6);
            InitButton(this.btnDayPlusOne, "btnDayPlusOne", ">", 960, 56, 7);
            this.dtpTimeLocal.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
            this.dtpTimeLocal.Location = new System.Drawing.Point(776, 85);
            this.dtpTimeLocal.Name = "dtpTimeLocal";
            this.dtpTimeLocal.Size = new System.Drawing.Size(148, 21);
            this.dtpTimeLocal.TabIndex = 8;
            InitButton(this.btnMinusMinutes, "btnMinusMinutes", "-", 926, 84, 9);
            InitButton(this.btnAddMinutes, "btnAddMinutes", "+", 960, 84, 10);
            this.chkSyncTimeToNow.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
            this.chkSyncTimeToNow.Location = new System.Drawing.Point(776, 113);
            this.chkSyncTimeToNow.Name = "chkSyncTimeToNow";
            this.chkSyncTimeToNow.Size = new System.Drawing.Size(214, 20);
            this.chkSyncTimeToNow.TabIndex = 11;
            this.chkSyncTimeToNow.Text = "Sync time to now";
            this.lblZoomFactor.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
            this.lblZoomFactor.Location = new System.Drawing.Point(776, 137);
            this.lblZoomFactor.Name = "lblZoomFactor";
            this.lblZoomFactor.Size = new System.Drawing.Size(214, 16);
            this.lblZoomFactor.Text = "Zoom: 1 of 30";
            InitReadout(this.txtAltAz, "txtAltAz", 157, 20, 12);
            InitReadout(this.txtRADec, "txtRADec", 181, 20, 13);
            InitReadout(this.txtItemDescription, "txtItemDescription", 205, 60, 14);
            this.txtItemDescription.Multiline = true;
            // 
            // gbObjectImage
            // 
            this.gbObjectImage.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
            this.gbObjectImage.Controls.Add(this.LblNoImageAvailable);
            this.gbObjectImage.Controls.Add(this.picObjectImage);
            this.gbObjectImage.Controls.Add(this.LblImgMagSize);
            this.gbObjectImage.Location = new System.Drawing.Point(776, 271);
            this.gbObjectImage.Name = "gbObjectImage";
            this.gbObjectImage.Size = new System.Drawing.Size(214, 230);
            this.gbObjectImage.TabIndex = 15;
            this.gbObjectImage.TabStop = false;
            this.picObjectImage.Location = new System.Drawing.Point(5, 18);
            this.picObjectImage.Name = "picObjectImage";
            this.picObjectImage.Size = new System.Drawing.Size(204, 160);
            this.picObjectImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.picObjectImage.TabStop = false;
            this.LblNoImageAvailable.AutoSize = true;
            this.LblNoImageAvailable.Location = new System.Drawing.Point(50, 90);
            this.LblNoImageAvailable.Name = "LblNoImageAvailable";
            this.LblNoImageAvailable.Text = "No Image Available";
            this.LblNoImageAvailable.Visible = false;
            this.LblImgMagSize.Location = new System.Drawing.Point(5, 182);
            this.LblImgMagSize.Name = "LblImgMagSize";
            this.LblImgMagSize.Size = new System.Drawing.Size(204, 42);
            // 
            // gbMoonPresence
            // 
            this.gbMoonPresence.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
            this.gbMoonPresence.Controls.Add(this.picMoonPresence);
            this.gbMoonPresence.Location = new System.Drawing.Point(776, 507);
            this.gbMoonPresence.Name = "gbMoonPresence";
            this.gbMoonPresence.Size = new System.Drawing.Size(214, 185);
            this.gbMoonPresence.TabIndex = 16;
            this.gbMoonPresence.TabStop = false;
            this.gbMoonPresence.Text = "Moon";
            this.picMoonPresence.Location = new System.Drawing.Point(5, 18);
            this.picMoonPresence.Name = "picMoonPresence";
            this.picMoonPresence.Size = new System.Drawing.Size(204, 160);
            this.picMoonPresence.TabStop = false;
            // 
            // RightClickMenu
            // 
            this.RightClickMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.RightClickMenuCurrObjectDetails, this.RightClickAddCurrObjectTargetList, this.RightClickMenuTrackCurrObjectPos, this.RightClickMenuShowUCAC4Stars, this.RightClickMenuShowCCDFOV, this.ToolStripSeparatorSlew, this.RightClickMenuSlewToCurrObject, this.RightClickMenuSyncToCurrObject, this.RightClickMenuDisplayObjects, this.RightClickMenuResetView });
            this.RightClickMenu.Name = "RightClickMenu";
            this.RightClickMenuCurrObjectDetails.Name = "RightClickMenuCurrObjectDetails";
            this.RightClickMenuCurrObjectDetails.Text = "Show details for current object";
            this.RightClickAddCurrObjectTargetList.Name = "RightClickAddCurrObjectTargetList";
            this.RightClickAddCurrObjectTargetList.Text = "Add current object to observation list";
            this.RightClickMenuTrackCurrObjectPos.Name = "RightClickMenuTrackCurrObjectPos";
            this.RightClickMenuTrackCurrObjectPos.Text = "Track current object position";
            this.RightClickMenuShowUCAC4Stars.Name = "RightClickMenuShowUCAC4Stars";
            this.RightClickMenuShowUCAC4Stars.Text = "Show UCAC4 stars here";
            this.RightClickMenuShowCCDFOV.CheckOnClick = true;
            this.RightClickMenuShowCCDFOV.Name = "RightClickMenuShowCCDFOV";
            this.RightClickMenuShowCCDFOV.Text = "Show CCD field of view here";
            this.RightClickMenuSlewToCurrObject.Name = "RightClickMenuSlewToCurrObject";
            this.RightClickMenuSlewToCurrObject.Text = "Slew scope to current object";
            this.RightClickMenuSyncToCurrObject.Name = "RightClickMenuSyncToCurrObject";
            this.RightClickMenuSyncToCurrObject.Text = "Sync to selected object's position";
            this.RightClickMenuDisplayObjects.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] { this.chkDisplayStars, this.chkDisplayStarNames, this.chkDisplaySkyscanAlign, this.chkDisplayConstNames, this.chkDisplayConstShapes, this.chkDisplayAltAzLines, this.chkDisplayRADecGrid, this.chkDisplayAxisGrid, this.chkDisplayMessier, this.chkDisplayCaldwell, this.chkDisplayNGC, this.chkDisplayNGCBest, this.chkDisplayMyObjects, this.chkDisplayPlanets, this.chkDisplayMoon, this.chkDisplaySun, this.chkDisplayEcliptic, this.chkDisplayCelestialEquator, this.chkDisplayCelestialPoles, this.chkDisplayComets, this.chkDisplayG2Vstars, this.chkDisplayBrightQuasars, this.chkDisplayMilkyWay, this.chkDisplayMeteorShowers, this.chkDisplaySizeMagDSO, this.chkDisplayBlackOnWhite, this.chkDisplayObjectImage, this.chkDisplayMoonPresence, this.chkDisplayASCOMScopeStatus });
            this.RightClickMenuDisplayObjects.Name = "RightClickMenuDisplayObjects";
            this.RightClickMenuDisplayObjects.Text = "Display";
            InitDisplayItem(this.chkDisplayStars, "chkDisplayStars", "Stars");
            InitDisplayItem(this.chkDisplayStarNames, "chkDisplayStarNames", "Star names");
            InitDisplayItem(this.chkDisplaySkyscanAlign, "chkDisplaySkyscanAlign", "SkyScan alignment stars");
            InitDisplayItem(this.chkDisplayConstNames, "chkDisplayConstNames", "Constellation names");
            InitDisplayItem(this.chkDisplayConstShapes, "chkDisplayConstShapes", "Constellation shapes");
            InitDisplayItem(this.chkDisplayAltAzLines, "chkDisplayAltAzLines", "Alt/Az grid");
            InitDisplayItem(this.chkDisplayRADecGrid, "chkDisplayRADecGrid", "RA/Dec grid");
            InitDisplayItem(this.chkDisplayAxisGrid, "chkDisplayAxisGrid", "Axis");
            InitDisplayItem(this.chkDisplayMessier, "chkDisplayMessier", "Messier");
            InitDisplayItem(this.chkDisplayCaldwell, "chkDisplayCaldwell", "Caldwell");
            InitDisplayItem(this.chkDisplayNGC, "chkDisplayNGC", "NGC and IC");
            InitDisplayItem(this.chkDisplayNGCBest, "chkDisplayNGCBest", "NGC best");
            InitDisplayItem(this.chkDisplayMyObjects, "chkDisplayMyObjects", "My objects");
            InitDisplayItem(this.chkDisplayPlanets, "chkDisplayPlanets", "Planets");
            InitDisplayItem(this.chkDisplayMoon, "chkDisplayMoon", "Moon");
            InitDisplayItem(this.chkDisplaySun, "chkDisplaySun", "Sun");
            InitDisplayItem(this.chkDisplayEcliptic, "chkDisplayEcliptic", "Ecliptic");
            InitDisplayItem(this.chkDisplayCelestialEquator, "chkDisplayCelestialEquator", "Celestial equator");
            InitDisplayItem(this.chkDisplayCelestialPoles, "chkDisplayCelestialPoles", "Celestial poles");
            InitDisplayItem(this.chkDisplayComets, "chkDisplayComets", "Comets");
            InitDisplayItem(this.chkDisplayG2Vstars, "chkDisplayG2Vstars", "G2V stars");
            InitDisplayItem(this.chkDisplayBrightQuasars, "chkDisplayBrightQuasars", "Bright quasars");
            InitDisplayItem(this.chkDisplayMilkyWay, "chkDisplayMilkyWay", "Milky Way");
            InitDisplayItem(this.chkDisplayMeteorShowers, "chkDisplayMeteorShowers", "Meteor shower radiants");
            InitDisplayItem(this.chkDisplaySizeMagDSO, "chkDisplaySizeMagDSO", "Deep sky sizes and magnitudes");
            InitDisplayItem(this.chkDisplayBlackOnWhite, "chkDisplayBlackOnWhite", "Black on white");
            InitDisplayItem(this.chkDisplayObjectImage, "chkDisplayObjectImage", "Object image panel");
            InitDisplayItem(this.chkDisplayMoonPresence, "chkDisplayMoonPresence", "Moon panel");
            this.chkDisplayObjectImage.Checked = true;
            this.chkDisplayMoonPresence.Checked = true;
            InitDisplayItem(this.chkDisplayASCOMScopeStatus, "chkDisplayASCOMScopeStatus", "Scope status panel");
            this.RightClickMenuResetView.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] { this.RightClickMenuZoomAndRotationClear, this.RightClickMenuToStartupViewReset, this.RightClickMenuClearEverything });
            this.RightClickMenuResetView.Name = "RightClickMenuResetView";
            this.RightClickMenuResetView.Text = "Reset";
            this.RightClickMenuZoomAndRotationClear.Name = "RightClickMenuZoomAndRotationClear";
            this.RightClickMenuZoomAndRotationClear.Text = "Zoom and rotation";
            this.RightClickMenuToStartupViewReset.Name = "RightClickMenuToStartupViewReset";
            this.RightClickMenuToStartupViewReset.Text = "To startup view";
            this.RightClickMenuClearEverything.Name = "RightClickMenuClearEverything";
            this.RightClickMenuClearEverything.Text = "Clear everything";
            // 
            // frmPlanisphere
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(994, 725);
            this.Controls.Add(this.UCclocks);
            this.Controls.Add(this.UCASCOMSummary);
            this.Controls.Add(this.picPlanisphere);
            this.Controls.Add(this.dtpDateLocal);
            this.Controls.Add(this.btnDayMinusOne);
            this.Controls.Add(this.btnDayPlusOne);
            this.Controls.Add(this.dtpTimeLocal);
            this.Controls.Add(this.btnMinusMinutes);
            this.Controls.Add(this.btnAddMinutes);
            this.Controls.Add(this.chkSyncTimeToNow);
            this.Controls.Add(this.lblZoomFactor);
            this.Controls.Add(this.txtAltAz);
            this.Controls.Add(this.txtRADec);
            this.Controls.Add(this.txtItemDescription);
            this.Controls.Add(this.gbObjectImage);
            this.Controls.Add(this.gbMoonPresence);
            this.Controls.Add(this.statusStrip);
            this.Controls.Add(this.toolStripBtns);
            this.MinimumSize = new System.Drawing.Size(640, 560);
            this.Name = "frmPlanisphere";
            this.Text = "Planisphere";
            this.toolStripBtns.ResumeLayout(false);
            this.toolStripBtns.PerformLayout();
            this.statusStrip.ResumeLayout(false);
            this.statusStrip.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)this.picPlanisphere).EndInit();
            this.gbObjectImage.ResumeLayout(false);
            this.gbObjectImage.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)this.picObjectImage).EndInit();
            this.gbMoonPresence.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)this.picMoonPresence).EndInit();
            this.RightClickMenu.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        /// <summary>
        /// The toolbar buttons show their text; a layer button keeps its pressed state.
        /// </summary>
        private static void InitToolStripButton(System.Windows.Forms.ToolStripButton pButton, string pName, string pText, string pToolTip, bool pCheckOnClick)
        {
            pButton.CheckOnClick = pCheckOnClick;
            pButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            pButton.Name = pName;
            pButton.Text = pText;
            pButton.ToolTipText = pToolTip;
        }

        private static void InitButton(System.Windows.Forms.Button pButton, string pName, string pText, int pX, int pY, int pTabIndex)
        {
            pButton.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
            pButton.Location = new System.Drawing.Point(pX, pY);
            pButton.Name = pName;
            pButton.Size = new System.Drawing.Size(30, 23);
            pButton.TabIndex = pTabIndex;
            pButton.Text = pText;
        }

        private static void InitReadout(System.Windows.Forms.TextBox pTextBox, string pName, int pY, int pHeight, int pTabIndex)
        {
            pTextBox.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
            pTextBox.Location = new System.Drawing.Point(776, pY);
            pTextBox.Name = pName;
            pTextBox.ReadOnly = true;
            pTextBox.Size = new System.Drawing.Size(214, pHeight);
            pTextBox.TabIndex = pTabIndex;
        }

        private static void InitDisplayItem(System.Windows.Forms.ToolStripMenuItem pItem, string pName, string pText)
        {
            pItem.CheckOnClick = true;
            pItem.Name = pName;
            pItem.Text = pText;
        }
    }
}
