namespace astro
{
    public partial class FrmChartAltAzView : System.Windows.Forms.Form
    {
        internal virtual System.Windows.Forms.ToolStripMenuItem menuDisplayStars
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _menuDisplayStars;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_menuDisplayStars != null)
                    _menuDisplayStars.Click -= menuDisplayStars_Click;
                _menuDisplayStars = value;
                if (_menuDisplayStars != null)
                    _menuDisplayStars.Click += menuDisplayStars_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem menuDisplayStarNames
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _menuDisplayStarNames;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_menuDisplayStarNames != null)
                    _menuDisplayStarNames.Click -= menuDisplayStars_Click;
                _menuDisplayStarNames = value;
                if (_menuDisplayStarNames != null)
                    _menuDisplayStarNames.Click += menuDisplayStars_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem menuDisplayConstBorder
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _menuDisplayConstBorder;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_menuDisplayConstBorder != null)
                    _menuDisplayConstBorder.Click -= menuDisplayStars_Click;
                _menuDisplayConstBorder = value;
                if (_menuDisplayConstBorder != null)
                    _menuDisplayConstBorder.Click += menuDisplayStars_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem menuDisplayConstShape
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _menuDisplayConstShape;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_menuDisplayConstShape != null)
                    _menuDisplayConstShape.Click -= menuDisplayStars_Click;
                _menuDisplayConstShape = value;
                if (_menuDisplayConstShape != null)
                    _menuDisplayConstShape.Click += menuDisplayStars_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem menuDisplayAltAzGrid
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _menuDisplayAltAzGrid;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_menuDisplayAltAzGrid != null)
                    _menuDisplayAltAzGrid.Click -= menuDisplayStars_Click;
                _menuDisplayAltAzGrid = value;
                if (_menuDisplayAltAzGrid != null)
                    _menuDisplayAltAzGrid.Click += menuDisplayStars_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem menuDisplayRADecGrid
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _menuDisplayRADecGrid;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_menuDisplayRADecGrid != null)
                    _menuDisplayRADecGrid.Click -= menuDisplayStars_Click;
                _menuDisplayRADecGrid = value;
                if (_menuDisplayRADecGrid != null)
                    _menuDisplayRADecGrid.Click += menuDisplayStars_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem menuDisplayEcliptic
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _menuDisplayEcliptic;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_menuDisplayEcliptic != null)
                    _menuDisplayEcliptic.Click -= menuDisplayStars_Click;
                _menuDisplayEcliptic = value;
                if (_menuDisplayEcliptic != null)
                    _menuDisplayEcliptic.Click += menuDisplayStars_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparator5
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _ToolStripSeparator5;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator5 = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparator6
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _ToolStripSeparator6;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator6 = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparator8
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _ToolStripSeparator8;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator8 = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem menuDisplayMessier
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _menuDisplayMessier;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_menuDisplayMessier != null)
                    _menuDisplayMessier.Click -= menuDisplayStars_Click;
                _menuDisplayMessier = value;
                if (_menuDisplayMessier != null)
                    _menuDisplayMessier.Click += menuDisplayStars_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem menuDisplayCaldwell
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _menuDisplayCaldwell;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_menuDisplayCaldwell != null)
                    _menuDisplayCaldwell.Click -= menuDisplayStars_Click;
                _menuDisplayCaldwell = value;
                if (_menuDisplayCaldwell != null)
                    _menuDisplayCaldwell.Click += menuDisplayStars_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem menuDisplayNGC
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _menuDisplayNGC;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_menuDisplayNGC != null)
                    _menuDisplayNGC.Click -= menuDisplayStars_Click;
                _menuDisplayNGC = value;
                if (_menuDisplayNGC != null)
                    _menuDisplayNGC.Click += menuDisplayStars_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem menuDisplayNGCBest
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _menuDisplayNGCBest;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_menuDisplayNGCBest != null)
                    _menuDisplayNGCBest.Click -= menuDisplayStars_Click;
                _menuDisplayNGCBest = value;
                if (_menuDisplayNGCBest != null)
                    _menuDisplayNGCBest.Click += menuDisplayStars_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem menuDisplayMyObjects
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _menuDisplayMyObjects;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_menuDisplayMyObjects != null)
                    _menuDisplayMyObjects.Click -= menuDisplayStars_Click;
                _menuDisplayMyObjects = value;
                if (_menuDisplayMyObjects != null)
                    _menuDisplayMyObjects.Click += menuDisplayStars_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem menuDisplayQuasars
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _menuDisplayQuasars;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_menuDisplayQuasars != null)
                    _menuDisplayQuasars.Click -= menuDisplayStars_Click;
                _menuDisplayQuasars = value;
                if (_menuDisplayQuasars != null)
                    _menuDisplayQuasars.Click += menuDisplayStars_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparator10
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _ToolStripSeparator10;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator10 = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem menuDisplaySun
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _menuDisplaySun;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_menuDisplaySun != null)
                    _menuDisplaySun.Click -= menuDisplayStars_Click;
                _menuDisplaySun = value;
                if (_menuDisplaySun != null)
                    _menuDisplaySun.Click += menuDisplayStars_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem menuDisplayPlanets
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _menuDisplayPlanets;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_menuDisplayPlanets != null)
                    _menuDisplayPlanets.Click -= menuDisplayStars_Click;
                _menuDisplayPlanets = value;
                if (_menuDisplayPlanets != null)
                    _menuDisplayPlanets.Click += menuDisplayStars_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem menuDisplayG2VStars
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _menuDisplayG2VStars;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_menuDisplayG2VStars != null)
                    _menuDisplayG2VStars.Click -= menuDisplayStars_Click;
                _menuDisplayG2VStars = value;
                if (_menuDisplayG2VStars != null)
                    _menuDisplayG2VStars.Click += menuDisplayStars_Click;
            }
        }

        internal virtual System.Windows.Forms.GroupBox GroupBox1
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _GroupBox1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _GroupBox1 = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem menuDisplaySkyScanAlignStars
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _menuDisplaySkyScanAlignStars;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_menuDisplaySkyScanAlignStars != null)
                    _menuDisplaySkyScanAlignStars.Click -= menuDisplayStars_Click;
                _menuDisplaySkyScanAlignStars = value;
                if (_menuDisplaySkyScanAlignStars != null)
                    _menuDisplaySkyScanAlignStars.Click += menuDisplayStars_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem menuDisplayConstNames
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _menuDisplayConstNames;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_menuDisplayConstNames != null)
                    _menuDisplayConstNames.Click -= menuDisplayStars_Click;
                _menuDisplayConstNames = value;
                if (_menuDisplayConstNames != null)
                    _menuDisplayConstNames.Click += menuDisplayStars_Click;
            }
        }

        internal virtual System.Windows.Forms.ContextMenuStrip RightClickMenu
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickMenu;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RightClickMenu != null)
                    _RightClickMenu.Opening -= RightClickMenu_Opening;
                _RightClickMenu = value;
                if (_RightClickMenu != null)
                    _RightClickMenu.Opening += RightClickMenu_Opening;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem RightClickMenuCurrObjectDetails
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickMenuCurrObjectDetails;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RightClickMenuCurrObjectDetails != null)
                    _RightClickMenuCurrObjectDetails.Click -= RightClickMenuCurrObjectDetails_Click;
                _RightClickMenuCurrObjectDetails = value;
                if (_RightClickMenuCurrObjectDetails != null)
                    _RightClickMenuCurrObjectDetails.Click += RightClickMenuCurrObjectDetails_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem RightClickMenuShowUCAC4Stars
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickMenuShowUCAC4Stars;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RightClickMenuShowUCAC4Stars != null)
                    _RightClickMenuShowUCAC4Stars.Click -= RightClickMenuShowUCAC4Stars_Click;
                _RightClickMenuShowUCAC4Stars = value;
                if (_RightClickMenuShowUCAC4Stars != null)
                    _RightClickMenuShowUCAC4Stars.Click += RightClickMenuShowUCAC4Stars_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparator14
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

        internal virtual System.Windows.Forms.ToolStripMenuItem RightClickMenuSlewToCurrObject
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickMenuSlewToCurrObject;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RightClickMenuSlewToCurrObject != null)
                    _RightClickMenuSlewToCurrObject.Click -= RightClickMenuSlewToCurrObject_Click;
                _RightClickMenuSlewToCurrObject = value;
                if (_RightClickMenuSlewToCurrObject != null)
                    _RightClickMenuSlewToCurrObject.Click += RightClickMenuSlewToCurrObject_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem RightClickMenuSyncToCurrObject
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickMenuSyncToCurrObject;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RightClickMenuSyncToCurrObject != null)
                    _RightClickMenuSyncToCurrObject.Click -= RightClickMenuSyncToCurrObject_Click;
                _RightClickMenuSyncToCurrObject = value;
                if (_RightClickMenuSyncToCurrObject != null)
                    _RightClickMenuSyncToCurrObject.Click += RightClickMenuSyncToCurrObject_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparatorSlew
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

        internal virtual System.Windows.Forms.ToolStripMenuItem RightClickMenuResetView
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

        internal virtual System.Windows.Forms.ToolStripMenuItem RightClickMenuToStartupViewReset
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickMenuToStartupViewReset;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RightClickMenuToStartupViewReset != null)
                    _RightClickMenuToStartupViewReset.Click -= RightClickMenuToStartupViewReset_Click;
                _RightClickMenuToStartupViewReset = value;
                if (_RightClickMenuToStartupViewReset != null)
                    _RightClickMenuToStartupViewReset.Click += RightClickMenuToStartupViewReset_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem RightClickAddCurrObjectTargetList
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _RightClickAddCurrObjectTargetList;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_RightClickAddCurrObjectTargetList != null)
                    _RightClickAddCurrObjectTargetList.Click -= RightClickAddCurrObjectTargetList_Click;
                _RightClickAddCurrObjectTargetList = value;
                if (_RightClickAddCurrObjectTargetList != null)
                    _RightClickAddCurrObjectTargetList.Click += RightClickAddCurrObjectTargetList_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparator11
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _ToolStripSeparator11;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator11 = value;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem RightClickMenuDisplayObjects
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

        internal virtual System.Windows.Forms.ToolStripMenuItem NGCBestToolStripMenuItem
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _NGCBestToolStripMenuItem;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_NGCBestToolStripMenuItem != null)
                    _NGCBestToolStripMenuItem.Click -= NGCBestToolStripMenuItem_Click;
                _NGCBestToolStripMenuItem = value;
                if (_NGCBestToolStripMenuItem != null)
                    _NGCBestToolStripMenuItem.Click += NGCBestToolStripMenuItem_Click;
            }
        }

        internal virtual System.Windows.Forms.Button btnMinusMinutes
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnMinusMinutes;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnMinusMinutes != null)
                    _btnMinusMinutes.Click -= btnMinusMinutes_Click;
                _btnMinusMinutes = value;
                if (_btnMinusMinutes != null)
                    _btnMinusMinutes.Click += btnMinusMinutes_Click;
            }
        }

        internal virtual System.Windows.Forms.Button btnAddMinutes
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _btnAddMinutes;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_btnAddMinutes != null)
                    _btnAddMinutes.Click -= btnAddMinutes_Click;
                _btnAddMinutes = value;
                if (_btnAddMinutes != null)
                    _btnAddMinutes.Click += btnAddMinutes_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripMenuItem chkDisplaySizeMagDSO
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _chkDisplaySizeMagDSO;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                if (_chkDisplaySizeMagDSO != null)
                    _chkDisplaySizeMagDSO.Click -= menuDisplayStars_Click;
                _chkDisplaySizeMagDSO = value;
                if (_chkDisplaySizeMagDSO != null)
                    _chkDisplaySizeMagDSO.Click += menuDisplayStars_Click;
            }
        }

        internal virtual System.Windows.Forms.ToolStripSeparator ToolStripSeparator12
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _ToolStripSeparator12;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ToolStripSeparator12 = value;
            }
        }
    }
}
