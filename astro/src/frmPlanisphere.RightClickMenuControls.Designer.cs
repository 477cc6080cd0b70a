using System;
using System.Windows.Forms;

namespace astro
{
    public partial class frmPlanisphere : Form
    {
        private ContextMenuStrip _RightClickMenu;
        internal virtual ContextMenuStrip RightClickMenu
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickMenu;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RightClickMenu is not null)
                {
                    ((ToolStripDropDown)_RightClickMenu).Opening -= new System.ComponentModel.CancelEventHandler(RightClickMenu_Opening);
                }

                _RightClickMenu = value;
                if (_RightClickMenu is not null)
                {
                    ((ToolStripDropDown)_RightClickMenu).Opening += new System.ComponentModel.CancelEventHandler(RightClickMenu_Opening);
                }
            }
        }

        private ToolStripMenuItem _RightClickMenuShowUCAC4Stars;
        internal virtual ToolStripMenuItem RightClickMenuShowUCAC4Stars
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickMenuShowUCAC4Stars;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RightClickMenuShowUCAC4Stars is not null)
                {
                    _RightClickMenuShowUCAC4Stars.Click -= new System.EventHandler(RightClickMenuShowUCAC4Stars_Click);
                }

                _RightClickMenuShowUCAC4Stars = value;
                if (_RightClickMenuShowUCAC4Stars is not null)
                {
                    _RightClickMenuShowUCAC4Stars.Click += new System.EventHandler(RightClickMenuShowUCAC4Stars_Click);
                }
            }
        }

        private ToolStripMenuItem _RightClickMenuCurrObjectDetails;
        internal virtual ToolStripMenuItem RightClickMenuCurrObjectDetails
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickMenuCurrObjectDetails;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RightClickMenuCurrObjectDetails is not null)
                {
                    _RightClickMenuCurrObjectDetails.Click -= new System.EventHandler(RightClickMenuCurrObjectDetails_Click);
                }

                _RightClickMenuCurrObjectDetails = value;
                if (_RightClickMenuCurrObjectDetails is not null)
                {
                    _RightClickMenuCurrObjectDetails.Click += new System.EventHandler(RightClickMenuCurrObjectDetails_Click);
                }
            }
        }

        private ToolStripMenuItem _RightClickMenuSlewToCurrObject;
        internal virtual ToolStripMenuItem RightClickMenuSlewToCurrObject
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickMenuSlewToCurrObject;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RightClickMenuSlewToCurrObject is not null)
                {
                    _RightClickMenuSlewToCurrObject.Click -= new System.EventHandler(RightClickMenuSlewToCurrObject_Click);
                }

                _RightClickMenuSlewToCurrObject = value;
                if (_RightClickMenuSlewToCurrObject is not null)
                {
                    _RightClickMenuSlewToCurrObject.Click += new System.EventHandler(RightClickMenuSlewToCurrObject_Click);
                }
            }
        }

        private ToolStripMenuItem _RightClickMenuSyncToCurrObject;
        internal virtual ToolStripMenuItem RightClickMenuSyncToCurrObject
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickMenuSyncToCurrObject;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RightClickMenuSyncToCurrObject is not null)
                {
                    _RightClickMenuSyncToCurrObject.Click -= new System.EventHandler(RightClickMenuSyncToCurrObject_Click);
                }

                _RightClickMenuSyncToCurrObject = value;
                if (_RightClickMenuSyncToCurrObject is not null)
                {
                    _RightClickMenuSyncToCurrObject.Click += new System.EventHandler(RightClickMenuSyncToCurrObject_Click);
                }
            }
        }

        private ToolStripSeparator _ToolStripSeparator14;
        internal virtual ToolStripSeparator ToolStripSeparator14
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _ToolStripSeparator14;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator14 = value;
            }
        }

        private ToolStripSeparator _ToolStripSeparatorSlew;
        internal virtual ToolStripSeparator ToolStripSeparatorSlew
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _ToolStripSeparatorSlew;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparatorSlew = value;
            }
        }

        private ToolStripMenuItem _RightClickMenuResetView;
        internal virtual ToolStripMenuItem RightClickMenuResetView
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickMenuResetView;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RightClickMenuResetView = value;
            }
        }

        private ToolStripMenuItem _RightClickMenuZoomAndRotationClear;
        internal virtual ToolStripMenuItem RightClickMenuZoomAndRotationClear
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickMenuZoomAndRotationClear;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RightClickMenuZoomAndRotationClear is not null)
                {
                    _RightClickMenuZoomAndRotationClear.Click -= new System.EventHandler(RightClickMenuZoomAndRotationClear_Click);
                }

                _RightClickMenuZoomAndRotationClear = value;
                if (_RightClickMenuZoomAndRotationClear is not null)
                {
                    _RightClickMenuZoomAndRotationClear.Click += new System.EventHandler(RightClickMenuZoomAndRotationClear_Click);
                }
            }
        }

        private ToolStripMenuItem _RightClickMenuToStartupViewReset;
        internal virtual ToolStripMenuItem RightClickMenuToStartupViewReset
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickMenuToStartupViewReset;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RightClickMenuToStartupViewReset is not null)
                {
                    _RightClickMenuToStartupViewReset.Click -= new System.EventHandler(RightClickMenuToStartupViewReset_Click);
                }

                _RightClickMenuToStartupViewReset = value;
                if (_RightClickMenuToStartupViewReset is not null)
                {
                    _RightClickMenuToStartupViewReset.Click += new System.EventHandler(RightClickMenuToStartupViewReset_Click);
                }
            }
        }

        private ToolStripMenuItem _RightClickMenuClearEverything;
        internal virtual ToolStripMenuItem RightClickMenuClearEverything
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickMenuClearEverything;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RightClickMenuClearEverything is not null)
                {
                    _RightClickMenuClearEverything.Click -= new System.EventHandler(RightClickMenuClearEverything_Click);
                }

                _RightClickMenuClearEverything = value;
                if (_RightClickMenuClearEverything is not null)
                {
                    _RightClickMenuClearEverything.Click += new System.EventHandler(RightClickMenuClearEverything_Click);
                }
            }
        }

        private ToolStripMenuItem _chkDisplayMeteorShowers;
        internal virtual ToolStripMenuItem chkDisplayMeteorShowers
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayMeteorShowers;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayMeteorShowers is not null)
                {
                    _chkDisplayMeteorShowers.CheckStateChanged -= new System.EventHandler(chkDisplayMeteorShowers_CheckStateChanged);
                }

                _chkDisplayMeteorShowers = value;
                if (_chkDisplayMeteorShowers is not null)
                {
                    _chkDisplayMeteorShowers.CheckStateChanged += new System.EventHandler(chkDisplayMeteorShowers_CheckStateChanged);
                }
            }
        }

        private ToolStripMenuItem _RightClickAddCurrObjectTargetList;
        internal virtual ToolStripMenuItem RightClickAddCurrObjectTargetList
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickAddCurrObjectTargetList;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RightClickAddCurrObjectTargetList is not null)
                {
                    _RightClickAddCurrObjectTargetList.Click -= new System.EventHandler(RightClickAddCurrObjectTargetList_Click);
                }

                _RightClickAddCurrObjectTargetList = value;
                if (_RightClickAddCurrObjectTargetList is not null)
                {
                    _RightClickAddCurrObjectTargetList.Click += new System.EventHandler(RightClickAddCurrObjectTargetList_Click);
                }
            }
        }

        private ToolStripSeparator _ToolStripSeparator16;
        internal virtual ToolStripSeparator ToolStripSeparator16
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _ToolStripSeparator16;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator16 = value;
            }
        }

        private ToolStripMenuItem _RightClickMenuDisplayObjects;
        internal virtual ToolStripMenuItem RightClickMenuDisplayObjects
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickMenuDisplayObjects;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _RightClickMenuDisplayObjects = value;
            }
        }

        private ToolStripMenuItem _NGCBestToolStripMenuItem;
        internal virtual ToolStripMenuItem NGCBestToolStripMenuItem
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _NGCBestToolStripMenuItem;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_NGCBestToolStripMenuItem is not null)
                {
                    _NGCBestToolStripMenuItem.Click -= new System.EventHandler(NGCBestToolStripMenuItem_Click_1);
                }

                _NGCBestToolStripMenuItem = value;
                if (_NGCBestToolStripMenuItem is not null)
                {
                    _NGCBestToolStripMenuItem.Click += new System.EventHandler(NGCBestToolStripMenuItem_Click_1);
                }
            }
        }

        private ToolStripMenuItem _chkDisplayMilkyWay;
        internal virtual ToolStripMenuItem chkDisplayMilkyWay
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayMilkyWay;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayMilkyWay is not null)
                {
                    _chkDisplayMilkyWay.CheckStateChanged -= new System.EventHandler(chkDisplayMilkyWay_CheckStateChanged);
                }

                _chkDisplayMilkyWay = value;
                if (_chkDisplayMilkyWay is not null)
                {
                    _chkDisplayMilkyWay.CheckStateChanged += new System.EventHandler(chkDisplayMilkyWay_CheckStateChanged);
                }
            }
        }

        private ToolStripMenuItem _chkDisplayObjectImage;
        internal virtual ToolStripMenuItem chkDisplayObjectImage
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayObjectImage;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayObjectImage is not null)
                {
                    _chkDisplayObjectImage.CheckStateChanged -= new System.EventHandler(chkDisplayObjectImage_CheckStateChanged);
                    _chkDisplayObjectImage.Click -= new System.EventHandler(chkDisplayObjectImage_Click);
                }

                _chkDisplayObjectImage = value;
                if (_chkDisplayObjectImage is not null)
                {
                    _chkDisplayObjectImage.CheckStateChanged += new System.EventHandler(chkDisplayObjectImage_CheckStateChanged);
                    _chkDisplayObjectImage.Click += new System.EventHandler(chkDisplayObjectImage_Click);
                }
            }
        }

        private ToolStripMenuItem _chkDisplayMoonPresence;
        internal virtual ToolStripMenuItem chkDisplayMoonPresence
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayMoonPresence;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayMoonPresence is not null)
                {
                    _chkDisplayMoonPresence.CheckStateChanged -= new System.EventHandler(chkDisplayMoonPresence_CheckStateChanged);
                    _chkDisplayMoonPresence.Click -= new System.EventHandler(chkDisplayMoonPresence_Click);
                }

                _chkDisplayMoonPresence = value;
                if (_chkDisplayMoonPresence is not null)
                {
                    _chkDisplayMoonPresence.CheckStateChanged += new System.EventHandler(chkDisplayMoonPresence_CheckStateChanged);
                    _chkDisplayMoonPresence.Click += new System.EventHandler(chkDisplayMoonPresence_Click);
                }
            }
        }

        private ToolStripSeparator _ToolStripSeparator15;
        internal virtual ToolStripSeparator ToolStripSeparator15
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _ToolStripSeparator15;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator15 = value;
            }
        }

        private Button _btnMinusMinutes;
        internal virtual Button btnMinusMinutes
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnMinusMinutes;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnMinusMinutes is not null)
                {
                    _btnMinusMinutes.Click -= new System.EventHandler(btnMinusMinutes_Click);
                }

                _btnMinusMinutes = value;
                if (_btnMinusMinutes is not null)
                {
                    _btnMinusMinutes.Click += new System.EventHandler(btnMinusMinutes_Click);
                }
            }
        }

        private Button _btnAddMinutes;
        internal virtual Button btnAddMinutes
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnAddMinutes;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnAddMinutes is not null)
                {
                    _btnAddMinutes.Click -= new System.EventHandler(btnAddMinutes_Click);
                }

                _btnAddMinutes = value;
                if (_btnAddMinutes is not null)
                {
                    _btnAddMinutes.Click += new System.EventHandler(btnAddMinutes_Click);
                }
            }
        }

        private ToolStripMenuItem _chkDisplaySizeMagDSO;
        internal virtual ToolStripMenuItem chkDisplaySizeMagDSO
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplaySizeMagDSO;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplaySizeMagDSO is not null)
                {
                    _chkDisplaySizeMagDSO.CheckStateChanged -= new System.EventHandler(chkDisplaySizeMagDSO_CheckStateChanged);
                    _chkDisplaySizeMagDSO.Click -= new System.EventHandler(chkDisplaySizeMagDSO_Click);
                }

                _chkDisplaySizeMagDSO = value;
                if (_chkDisplaySizeMagDSO is not null)
                {
                    _chkDisplaySizeMagDSO.CheckStateChanged += new System.EventHandler(chkDisplaySizeMagDSO_CheckStateChanged);
                    _chkDisplaySizeMagDSO.Click += new System.EventHandler(chkDisplaySizeMagDSO_Click);
                }
            }
        }

        private ToolStripMenuItem _RightClickMenuTrackCurrObjectPos;
        internal virtual ToolStripMenuItem RightClickMenuTrackCurrObjectPos
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickMenuTrackCurrObjectPos;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RightClickMenuTrackCurrObjectPos is not null)
                {
                    _RightClickMenuTrackCurrObjectPos.Click -= new System.EventHandler(RightClickMenuTrackCurrObjectPos_Click);
                }

                _RightClickMenuTrackCurrObjectPos = value;
                if (_RightClickMenuTrackCurrObjectPos is not null)
                {
                    _RightClickMenuTrackCurrObjectPos.Click += new System.EventHandler(RightClickMenuTrackCurrObjectPos_Click);
                }
            }
        }

        private ToolStripMenuItem _chkDisplayCelestialEquator;
        internal virtual ToolStripMenuItem chkDisplayCelestialEquator
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayCelestialEquator;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayCelestialEquator is not null)
                {
                    _chkDisplayCelestialEquator.CheckStateChanged -= new System.EventHandler(chkDisplayCelestialEquator_CheckStateChanged);
                }

                _chkDisplayCelestialEquator = value;
                if (_chkDisplayCelestialEquator is not null)
                {
                    _chkDisplayCelestialEquator.CheckStateChanged += new System.EventHandler(chkDisplayCelestialEquator_CheckStateChanged);
                }
            }
        }

        private UCclocks _UCclocks;
        internal virtual UCclocks UCclocks
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _UCclocks;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _UCclocks = value;
            }
        }

        private ToolStripDropDownButton _btnTelescopeMenu;
        internal virtual ToolStripDropDownButton btnTelescopeMenu
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnTelescopeMenu;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnTelescopeMenu is not null)
                {
                    _btnTelescopeMenu.Click -= new System.EventHandler(btnTelescopeMenu_Click);
                }

                _btnTelescopeMenu = value;
                if (_btnTelescopeMenu is not null)
                {
                    _btnTelescopeMenu.Click += new System.EventHandler(btnTelescopeMenu_Click);
                }
            }
        }

        private UCASCOMscopeSummary _UCASCOMSummary;
        internal virtual UCASCOMscopeSummary UCASCOMSummary
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _UCASCOMSummary;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _UCASCOMSummary = value;
            }
        }

        private ToolStripMenuItem _chkDisplayASCOMScopeStatus;
        internal virtual ToolStripMenuItem chkDisplayASCOMScopeStatus
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplayASCOMScopeStatus;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplayASCOMScopeStatus is not null)
                {
                    _chkDisplayASCOMScopeStatus.Click -= new System.EventHandler(chkDisplayASCOMScopeStatus_Click);
                    _chkDisplayASCOMScopeStatus.CheckStateChanged -= new System.EventHandler(chkDisplayASCOMScopeStatus_CheckStateChanged);
                }

                _chkDisplayASCOMScopeStatus = value;
                if (_chkDisplayASCOMScopeStatus is not null)
                {
                    _chkDisplayASCOMScopeStatus.Click += new System.EventHandler(chkDisplayASCOMScopeStatus_Click);
                    _chkDisplayASCOMScopeStatus.CheckStateChanged += new System.EventHandler(chkDisplayASCOMScopeStatus_CheckStateChanged);
                }
            }
        }

        private ToolTip _toolTip1;
        internal virtual ToolTip toolTip1
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _toolTip1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _toolTip1 = value;
            }
        }
    }
}
