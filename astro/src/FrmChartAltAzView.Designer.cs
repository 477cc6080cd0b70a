using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Windows.Forms;

namespace astro;

public partial class FrmChartAltAzView : Form
{
    internal virtual ToolStripButton showStarNames
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _showStarNames;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_showStarNames is object)
            {
                _showStarNames.Click -= showRADec_Click;
            }

            _showStarNames = value;
            if (_showStarNames is object)
            {
                _showStarNames.Click += showRADec_Click;
            }
        }
    }

    internal virtual ToolStripButton showAltAzGrid
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _showAltAzGrid;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_showAltAzGrid is object)
            {
                _showAltAzGrid.Click -= showRADec_Click;
            }

            _showAltAzGrid = value;
            if (_showAltAzGrid is object)
            {
                _showAltAzGrid.Click += showRADec_Click;
            }
        }
    }

    internal virtual ToolStripButton showRADecGrid
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _showRADecGrid;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_showRADecGrid is object)
            {
                _showRADecGrid.Click -= showRADec_Click;
            }

            _showRADecGrid = value;
            if (_showRADecGrid is object)
            {
                _showRADecGrid.Click += showRADec_Click;
            }
        }
    }

    internal virtual ToolStripButton showConstBorder
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _showConstBorder;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_showConstBorder is object)
            {
                _showConstBorder.Click -= showRADec_Click;
            }

            _showConstBorder = value;
            if (_showConstBorder is object)
            {
                _showConstBorder.Click += showRADec_Click;
            }
        }
    }

    internal virtual ToolStripButton showConstShape
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _showConstShape;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_showConstShape is object)
            {
                _showConstShape.Click -= showRADec_Click;
            }

            _showConstShape = value;
            if (_showConstShape is object)
            {
                _showConstShape.Click += showRADec_Click;
            }
        }
    }

    internal virtual ToolStripSeparator toolStripSeparatorScopeControls
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _toolStripSeparatorScopeControls;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _toolStripSeparatorScopeControls = value;
        }
    }

    internal virtual ToolStripButton showPlanets
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _showPlanets;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_showPlanets is object)
            {
                _showPlanets.Click -= showRADec_Click;
            }

            _showPlanets = value;
            if (_showPlanets is object)
            {
                _showPlanets.Click += showRADec_Click;
            }
        }
    }

    internal virtual ToolStripSeparator toolStripSeparator7
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _toolStripSeparator7;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _toolStripSeparator7 = value;
        }
    }

    internal virtual ToolStripButton btnShowMessier
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _btnShowMessier;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_btnShowMessier is object)
            {
                _btnShowMessier.Click -= showRADec_Click;
                _btnShowMessier.Paint -= menubutton_Paint;
            }

            _btnShowMessier = value;
            if (_btnShowMessier is object)
            {
                _btnShowMessier.Click += showRADec_Click;
                ((ToolStripItem)_btnShowMessier).Paint += menubutton_Paint;
            }
        }
    }

    internal virtual ToolStripButton btnShowCaldwell
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _btnShowCaldwell;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_btnShowCaldwell is object)
            {
                _btnShowCaldwell.Click -= showRADec_Click;
                _btnShowCaldwell.Paint -= menubutton_Paint;
            }

            _btnShowCaldwell = value;
            if (_btnShowCaldwell is object)
            {
                _btnShowCaldwell.Click += showRADec_Click;
                ((ToolStripItem)_btnShowCaldwell).Paint += menubutton_Paint;
            }
        }
    }

    internal virtual ToolStripButton btnShowNGC
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _btnShowNGC;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_btnShowNGC is object)
            {
                _btnShowNGC.Click -= showRADec_Click;
                _btnShowNGC.Paint -= menubutton_Paint;
            }

            _btnShowNGC = value;
            if (_btnShowNGC is object)
            {
                _btnShowNGC.Click += showRADec_Click;
                ((ToolStripItem)_btnShowNGC).Paint += menubutton_Paint;
            }
        }
    }

    internal virtual ToolStripButton btnShowNGCBest
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _btnShowNGCBest;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_btnShowNGCBest is object)
            {
                _btnShowNGCBest.Click -= showRADec_Click;
                _btnShowNGCBest.Paint -= menubutton_Paint;
            }

            _btnShowNGCBest = value;
            if (_btnShowNGCBest is object)
            {
                _btnShowNGCBest.Click += showRADec_Click;
                ((ToolStripItem)_btnShowNGCBest).Paint += menubutton_Paint;
            }
        }
    }

    internal virtual ToolStripButton btnShowDeepSkyOnly
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _btnShowDeepSkyOnly;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_btnShowDeepSkyOnly is object)
            {
                _btnShowDeepSkyOnly.Paint -= menubutton_Paint;
                _btnShowDeepSkyOnly.Click -= btnShowDeepSkyOnly_Click_1;
            }

            _btnShowDeepSkyOnly = value;
            if (_btnShowDeepSkyOnly is object)
            {
                _btnShowDeepSkyOnly.Paint += menubutton_Paint;
                _btnShowDeepSkyOnly.Click += btnShowDeepSkyOnly_Click_1;
            }
        }
    }

    internal virtual ToolStripSeparator toolStripSeparator9
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _toolStripSeparator9;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _toolStripSeparator9 = value;
        }
    }

    internal virtual StatusStrip statusStrip
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _statusStrip;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _statusStrip = value;
        }
    }

    internal virtual ToolStripStatusLabel lblScopePosition
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _lblScopePosition;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _lblScopePosition = value;
        }
    }

    internal virtual ToolStripStatusLabel lblLastObjectSelected
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _lblLastObjectSelected;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _lblLastObjectSelected = value;
        }
    }

    internal virtual ToolStripStatusLabel lblLastObjectSlewedTo
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _lblLastObjectSlewedTo;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _lblLastObjectSlewedTo = value;
        }
    }

    internal virtual System.Windows.Forms.Timer tmrShowScopePosition
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _tmrShowScopePosition;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_tmrShowScopePosition is object)
            {
                _tmrShowScopePosition.Tick -= tmrShowScopePosition_Tick;
            }

            _tmrShowScopePosition = value;
            if (_tmrShowScopePosition is object)
            {
                _tmrShowScopePosition.Tick += tmrShowScopePosition_Tick;
            }
        }
    }

    internal virtual ToolStripButton btnShowSun
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _btnShowSun;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_btnShowSun is object)
            {
                _btnShowSun.Click -= showRADec_Click;
            }

            _btnShowSun = value;
            if (_btnShowSun is object)
            {
                _btnShowSun.Click += showRADec_Click;
            }
        }
    }

    internal virtual ToolStripButton btnShowEcliptic
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _btnShowEcliptic;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_btnShowEcliptic is object)
            {
                _btnShowEcliptic.Click -= showRADec_Click;
            }

            _btnShowEcliptic = value;
            if (_btnShowEcliptic is object)
            {
                _btnShowEcliptic.Click += showRADec_Click;
            }
        }
    }

    internal virtual ToolStripLabel ToolStripLabel2
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _ToolStripLabel2;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _ToolStripLabel2 = value;
        }
    }

    internal virtual ToolStripComboBox cbFOV
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _cbFOV;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_cbFOV is object)
            {
                _cbFOV.KeyPress -= cbFOV_KeyPress;
                _cbFOV.SelectedIndexChanged -= cbFOV_SelectedIndexChanged;
                _cbFOV.Click -= cbFOV_Click;
            }

            _cbFOV = value;
            if (_cbFOV is object)
            {
                _cbFOV.KeyPress += cbFOV_KeyPress;
                _cbFOV.SelectedIndexChanged += cbFOV_SelectedIndexChanged;
                _cbFOV.Click += cbFOV_Click;
            }
        }
    }

    internal virtual ToolStripSeparator ToolStripSeparator3
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _ToolStripSeparator3;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _ToolStripSeparator3 = value;
        }
    }

    internal virtual ToolStripSeparator ToolStripSeparator1
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _ToolStripSeparator1;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _ToolStripSeparator1 = value;
        }
    }

    internal virtual ToolStripSeparator ToolStripSeparator2
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _ToolStripSeparator2;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _ToolStripSeparator2 = value;
        }
    }

    internal virtual ToolStripSeparator ToolStripSeparator4
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _ToolStripSeparator4;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _ToolStripSeparator4 = value;
        }
    }

    internal virtual ToolStripButton btnShowMyObjects
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _btnShowMyObjects;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_btnShowMyObjects is object)
            {
                _btnShowMyObjects.Click -= showRADec_Click;
                _btnShowMyObjects.Paint -= menubutton_Paint;
            }

            _btnShowMyObjects = value;
            if (_btnShowMyObjects is object)
            {
                _btnShowMyObjects.Click += showRADec_Click;
                ((ToolStripItem)_btnShowMyObjects).Paint += menubutton_Paint;
            }
        }
    }

    internal virtual GroupBox gbObjectImage
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _gbDSOImage;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _gbDSOImage = value;
        }
    }

    internal virtual PictureBox picObjectImage
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _picObjectImage;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _picObjectImage = value;
        }
    }

    internal virtual ToolStripButton cmdStarsMagDecrement
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _cmdStarsMagDecrement;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_cmdStarsMagDecrement is object)
            {
                _cmdStarsMagDecrement.Click -= cmdStarsMagDecrement_Click;
            }

            _cmdStarsMagDecrement = value;
            if (_cmdStarsMagDecrement is object)
            {
                _cmdStarsMagDecrement.Click += cmdStarsMagDecrement_Click;
            }
        }
    }

    internal virtual ToolStripTextBox txtDisplayStarsToMag
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _txtDisplayStarsToMag;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _txtDisplayStarsToMag = value;
        }
    }

    internal virtual ToolStripButton cmdStarsMagIncrement
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _cmdStarsMagIncrement;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_cmdStarsMagIncrement is object)
            {
                _cmdStarsMagIncrement.Click -= cmdStarsMagIncrement_Click;
            }

            _cmdStarsMagIncrement = value;
            if (_cmdStarsMagIncrement is object)
            {
                _cmdStarsMagIncrement.Click += cmdStarsMagIncrement_Click;
            }
        }
    }

    internal virtual ToolStripButton cmdStarNamesMagDecrement
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _cmdStarNamesMagDecrement;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_cmdStarNamesMagDecrement is object)
            {
                _cmdStarNamesMagDecrement.Click -= cmdStarNamesMagDecrement_Click;
            }

            _cmdStarNamesMagDecrement = value;
            if (_cmdStarNamesMagDecrement is object)
            {
                _cmdStarNamesMagDecrement.Click += cmdStarNamesMagDecrement_Click;
            }
        }
    }

    internal virtual ToolStripTextBox txtDisplayStarNamesToMag
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _txtDisplayStarNamesToMag;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _txtDisplayStarNamesToMag = value;
        }
    }

    internal virtual ToolStripButton cmdStarNamesMagIncrement
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _cmdStarNamesMagIncrement;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_cmdStarNamesMagIncrement is object)
            {
                _cmdStarNamesMagIncrement.Click -= cmdStarNamesMagIncrement_Click;
            }

            _cmdStarNamesMagIncrement = value;
            if (_cmdStarNamesMagIncrement is object)
            {
                _cmdStarNamesMagIncrement.Click += cmdStarNamesMagIncrement_Click;
            }
        }
    }

    internal virtual ToolStripDropDownButton ToolStripDropDownButton3
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _ToolStripDropDownButton3;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _ToolStripDropDownButton3 = value;
        }
    }

    internal virtual ToolStripDropDownButton menuDisplayObjects
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _menuDisplayObjects;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_menuDisplayObjects is object)
            {
                _menuDisplayObjects.Click -= menuDisplayObjects_Click;
            }

            _menuDisplayObjects = value;
            if (_menuDisplayObjects is object)
            {
                _menuDisplayObjects.Click += menuDisplayObjects_Click;
            }
        }
    }

    internal virtual ToolStripDropDownButton ToolStripDropDownButton2
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _ToolStripDropDownButton2;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _ToolStripDropDownButton2 = value;
        }
    }

    internal virtual ToolStripMenuItem ResetViewToolStripMenuItem
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _ResetViewToolStripMenuItem;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_ResetViewToolStripMenuItem is object)
            {
                _ResetViewToolStripMenuItem.Click -= ResetViewToolStripMenuItem_Click;
            }

            _ResetViewToolStripMenuItem = value;
            if (_ResetViewToolStripMenuItem is object)
            {
                _ResetViewToolStripMenuItem.Click += ResetViewToolStripMenuItem_Click;
            }
        }
    }

    internal virtual ToolStripMenuItem NGCFilterToolStripMenuItem
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _NGCFilterToolStripMenuItem;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_NGCFilterToolStripMenuItem is object)
            {
                _NGCFilterToolStripMenuItem.Click -= NGCFilterToolStripMenuItem_Click;
            }

            _NGCFilterToolStripMenuItem = value;
            if (_NGCFilterToolStripMenuItem is object)
            {
                _NGCFilterToolStripMenuItem.Click += NGCFilterToolStripMenuItem_Click;
            }
        }
    }

    internal virtual ToolStripMenuItem UCAC4ToolStripMenuItem
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _UCAC4ToolStripMenuItem;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_UCAC4ToolStripMenuItem is object)
            {
                _UCAC4ToolStripMenuItem.Click -= UCAC4ToolStripMenuItem_Click;
            }

            _UCAC4ToolStripMenuItem = value;
            if (_UCAC4ToolStripMenuItem is object)
            {
                _UCAC4ToolStripMenuItem.Click += UCAC4ToolStripMenuItem_Click;
            }
        }
    }

    internal virtual ToolStripButton btnBlackOnWhite
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _btnBlackOnWhite;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_btnBlackOnWhite is object)
            {
                _btnBlackOnWhite.Click -= btnBlackOnWhite_Click;
            }

            _btnBlackOnWhite = value;
            if (_btnBlackOnWhite is object)
            {
                _btnBlackOnWhite.Click += btnBlackOnWhite_Click;
            }
        }
    }

    internal virtual ToolStripButton btnShowMoon
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _btnShowMoon;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_btnShowMoon is object)
            {
                _btnShowMoon.Click -= showRADec_Click;
            }

            _btnShowMoon = value;
            if (_btnShowMoon is object)
            {
                _btnShowMoon.Click += showRADec_Click;
            }
        }
    }

    internal virtual ToolStripMenuItem chkDisplayBlackOnWhite
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _chkDisplayBlackOnWhite;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_chkDisplayBlackOnWhite is object)
            {
                _chkDisplayBlackOnWhite.CheckStateChanged -= chkDisplayBlackOnWhite_CheckStateChanged;
            }

            _chkDisplayBlackOnWhite = value;
            if (_chkDisplayBlackOnWhite is object)
            {
                _chkDisplayBlackOnWhite.CheckStateChanged += chkDisplayBlackOnWhite_CheckStateChanged;
            }
        }
    }

    internal virtual ToolStripMenuItem chkDisplayASCOMScopeStatus
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _chkDisplayASCOMScopeStatus;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_chkDisplayASCOMScopeStatus is object)
            {
                _chkDisplayASCOMScopeStatus.CheckStateChanged -= chkDisplayASCOMScopeStatus_CheckStateChanged;
                _chkDisplayASCOMScopeStatus.Click -= chkDisplayASCOMScopeStatus_Click;
            }

            _chkDisplayASCOMScopeStatus = value;
            if (_chkDisplayASCOMScopeStatus is object)
            {
                _chkDisplayASCOMScopeStatus.CheckStateChanged += chkDisplayASCOMScopeStatus_CheckStateChanged;
                _chkDisplayASCOMScopeStatus.Click += chkDisplayASCOMScopeStatus_Click;
            }
        }
    }

    internal virtual ToolStripMenuItem chkDisplayObjectImage
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _chkDisplayObjectImage;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_chkDisplayObjectImage is object)
            {
                _chkDisplayObjectImage.Click -= menuDisplayStars_Click;
            }

            _chkDisplayObjectImage = value;
            if (_chkDisplayObjectImage is object)
            {
                _chkDisplayObjectImage.Click += menuDisplayStars_Click;
            }
        }
    }

    internal virtual UCASCOMscopeSummary UCASCOMSummary
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _UCASCOMSummary;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _UCASCOMSummary = value;
        }
    }

    internal virtual ToolStripMenuItem RightClickMenuTrackCurrObjectPos
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _RightClickMenuTrackCurrObjectPos;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_RightClickMenuTrackCurrObjectPos is object)
            {
                _RightClickMenuTrackCurrObjectPos.Click -= RightClickMenuTrackCurrObjectPos_Click;
            }

            _RightClickMenuTrackCurrObjectPos = value;
            if (_RightClickMenuTrackCurrObjectPos is object)
            {
                _RightClickMenuTrackCurrObjectPos.Click += RightClickMenuTrackCurrObjectPos_Click;
            }
        }
    }

    internal virtual ToolStripMenuItem menuDisplayMoon
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _menuDisplayMoon;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_menuDisplayMoon is object)
            {
                _menuDisplayMoon.Click -= menuDisplayStars_Click;
            }

            _menuDisplayMoon = value;
            if (_menuDisplayMoon is object)
            {
                _menuDisplayMoon.Click += menuDisplayStars_Click;
            }
        }
    }

    internal virtual ToolStripMenuItem menuDisplayCelestialEquator
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _menuDisplayCelestialEquator;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            if (_menuDisplayCelestialEquator is object)
            {
                _menuDisplayCelestialEquator.Click -= menuDisplayStars_Click;
            }

            _menuDisplayCelestialEquator = value;
            if (_menuDisplayCelestialEquator is object)
            {
                _menuDisplayCelestialEquator.Click += menuDisplayStars_Click;
            }
        }
    }

    internal virtual UCclocks UCclocks
    {
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _UCclocks;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _UCclocks = value;
        }
    }
}
