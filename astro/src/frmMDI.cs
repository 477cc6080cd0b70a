/*
 * Runs the program's main window: an MDI container whose toolstrip menus open chart,
 * reference-list and utility forms, mostly through DisplayForm, and whose status strip shows the
 * sun and moon times, the configured location and time zone, and a polled telescope position.
 * Nearly every step reads globalSettings, so Load calls InitGlobals first and then sets up the
 * telescope timer, fills the status strip, draws the background and places the logo panel; Resize,
 * hooked only after InitializeComponent, later redraws the background and recentres the logo. The
 * logo panel is hidden whenever a form is made an MDI child and is brought back only by the public
 * RestablishMDILogo. Printing first captures the chosen window into prtFormImage with
 * GetFormImageForPrinting, then hands the shared PrintDocument to a preview or print dialog whose
 * PrintPage handler draws that single image. Several menu actions have two handlers that take the
 * same steps.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Printing;
using System.Globalization;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security.Cryptography;
using System.Windows.Forms;
using astro.My;
using RalroMex;
using EvroRio;
using Microsoft.VisualBasic;

namespace astro
{
    /// <summary>
    /// The application's MDI container. It hosts the chart and list windows and the logo panel, and
    /// its status strip shows sun, moon, location and telescope data.
    /// </summary>
    public class frmMDI : Form
    {
        #region Initialisation
        /// <summary>
        /// Only the print document is built before the designer layout. Every other field is either
        /// created inline or by InitializeComponent.
        /// </summary>
        public frmMDI()
        {
            // Created before anything can print, so Page Setup, preview and print all share this
            // one document and its page settings.
            pd = new PrintDocument();
            InitializeComponent();
            // Closing and Resize are hooked after InitializeComponent. Size changes made there
            // therefore do not run frmMDI_Resize, which reads globalSettings before Load has
            // called InitGlobals.
            Closing += frmMDI_Closing;
            Resize += frmMDI_Resize;
            // Attached once for the form's lifetime. pd is reused for every preview and print, so
            // no run adds a second handler that would draw the page twice.
            pd.PrintPage += pd_PrintPage;
        }
        #endregion
        #region Constants and Definitions

        // The telescope marker drawn on the charts; the saved ASCOMmountDisplayType holds 1, 2 or 3.
        public enum ScopeTypes { mountTypeScope = 1, mountTypeScopeBullseye, mountTypeScopefilledBullseye }

        /// <summary>
        /// Owns the image list and the scope timer, both created with it in InitializeComponent.
        /// Dispose releases them through this container.
        /// </summary>
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// Backing field of imlToolbarIcons. InitializeComponent loads it from the form's resources
        /// and sets key names for indexes 0 to 10, where only index 10 gets a non-empty key.
        /// </summary>
        private System.Windows.Forms.ImageList _imlToolbarIcons;
        /// <summary>
        /// Backing field of LogoPanel. The designer code works on it directly, and the rest of the
        /// form goes through the property.
        /// </summary>
        private System.Windows.Forms.Panel _LogoPanel;
        /// <summary>
        /// Backing field of tmrScopePosition. It is enabled at 2000 ms in the designer until
        /// SetTelescopeMenu applies the saved interval or disables it.
        /// </summary>
        private System.Windows.Forms.Timer _tmrScopePosition;
        /// <summary>
        /// Holds eight drop-down buttons in menu order. Load hides the Development button by its
        /// Name, and SetTelescopeMenu shows or hides the Telescope button.
        /// </summary>
        private System.Windows.Forms.ToolStrip MainMenuToolStrip;
        private System.Windows.Forms.ToolStripDropDownButton menuCharts;
        private System.Windows.Forms.ToolStripDropDownButton menuRefData;
        private System.Windows.Forms.ToolStripDropDownButton menuObservationUtilities;
        private System.Windows.Forms.ToolStripDropDownButton menuSetup;
        private System.Windows.Forms.ToolStripDropDownButton menuTelescope;
        private System.Windows.Forms.ToolStripDropDownButton menuPrint;
        private System.Windows.Forms.ToolStripDropDownButton menuHelp;
        /// <summary>
        /// Looked up by the Name "menuDevelopment" in Load and hidden, so its three items are not
        /// reachable from the menu as the form starts.
        /// </summary>
        private System.Windows.Forms.ToolStripDropDownButton menuDevelopment;
        private System.Windows.Forms.ToolStripMenuItem MenuItemPlanisphereView;
        private System.Windows.Forms.ToolStripMenuItem MenuItemAltitudeAzimuthView;
        private System.Windows.Forms.ToolStripMenuItem MenuItemConstellationView;
        /// <summary>
        /// Opens the UCAC4 form with zero coordinates and the main-menu source, through
        /// MenuItemUCAC4View_Click.
        /// </summary>
        private System.Windows.Forms.ToolStripMenuItem MenuItemUCAC4View;
        private System.Windows.Forms.ToolStripMenuItem MenuItemEclipticView;
        private System.Windows.Forms.ToolStripMenuItem MenuItemMessierObjects;
        private System.Windows.Forms.ToolStripMenuItem MenuItemCaldwellObjects;
        private System.Windows.Forms.ToolStripMenuItem MenuItemNGCICObjects;
        private System.Windows.Forms.ToolStripMenuItem MenuItemDeepSkyObjectImages;
        private System.Windows.Forms.ToolStripMenuItem MenuItemComets;
        private System.Windows.Forms.ToolStripMenuItem MenuItemConstellations;
        private System.Windows.Forms.ToolStripMenuItem MenuItemBrightestStars;
        /// <summary>
        /// Starts hidden in the designer. Its handler opens the same form as
        /// mo_ref_dat_bright_stars_Click.
        /// </summary>
        private System.Windows.Forms.ToolStripMenuItem MenuItemAllChartStars;
        private System.Windows.Forms.ToolStripMenuItem MenuItemG2VStars;
        private System.Windows.Forms.ToolStripMenuItem MenuItemObjectsByConstellation;
        private System.Windows.Forms.ToolStripMenuItem MenuItemQuasars;
        private System.Windows.Forms.ToolStripMenuItem MenuItemMeteorShowers;
        private System.Windows.Forms.ToolStripMenuItem MenuItemMaintainNGCBestObjects;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripMenuItem MenuItemMaintainMyObservationList;
        private System.Windows.Forms.ToolStripMenuItem MenuItemSunAndMoonPresence;
        private System.Windows.Forms.ToolStripMenuItem MenuItemPlanetaryPresence;
        private System.Windows.Forms.ToolStripMenuItem MenuItemShowClocks;
        private System.Windows.Forms.ToolStripMenuItem MenuItemPreferences;
        private System.Windows.Forms.ToolStripMenuItem MenuItemTelescopeConnectionASCOM;
        private System.Windows.Forms.ToolStripMenuItem MenuItemPageSetup;
        private System.Windows.Forms.ToolStripMenuItem MenuItemPrintPreview;
        private System.Windows.Forms.ToolStripMenuItem MenuItemPrint;
        /// <summary>
        /// Checked at start. Its Checked state is the only switch pd_PrintPage reads to choose
        /// between stretching the capture and drawing it at its own size.
        /// </summary>
        private System.Windows.Forms.ToolStripMenuItem MenuItemScaleToFitPage;
        private System.Windows.Forms.ToolStripMenuItem MenuItemHelpPdf;
        private System.Windows.Forms.ToolStripMenuItem MenuItemAstroWorkBenchWebSite;
        private System.Windows.Forms.ToolStripMenuItem MenuItemAbout;
        private System.Windows.Forms.ToolStripMenuItem MenuItemDev;
        /// <summary>
        /// Holds the four status labels in a fixed order: sun, moon, location, scope. Its Height is
        /// subtracted when the logo panel and forms are centred.
        /// </summary>
        private System.Windows.Forms.StatusStrip StatusStrip;
        /// <summary>
        /// Written by ShowMDITodaysSunAndMoon as "Sun Rise/Set: hh:mm / hh:mm".
        /// </summary>
        private System.Windows.Forms.ToolStripStatusLabel StatusStripSunRiseSet;
        /// <summary>
        /// Written by ShowMDITodaysSunAndMoon with the moon's rise and set message and its phase
        /// percent.
        /// </summary>
        private System.Windows.Forms.ToolStripStatusLabel StatusStripMoonRiseSet;
        /// <summary>
        /// Written by ShowMDILocationTimeConfig from globalSettings.
        /// </summary>
        private System.Windows.Forms.ToolStripStatusLabel StatusStripLongLatTZDS;
        /// <summary>
        /// Written on each scope timer tick and cleared whenever the telescope menu is set up
        /// again.
        /// </summary>
        private System.Windows.Forms.ToolStripStatusLabel StatusStripScopePosition;
        /// <summary>
        /// Its handler reloads settings through InitGlobals without refreshing any panel.
        /// </summary>
        private System.Windows.Forms.ToolStripMenuItem loadSettingsToolStripMenuItem;
        /// <summary>
        /// Its handler resets settings to defaults and then reloads them.
        /// </summary>
        private System.Windows.Forms.ToolStripMenuItem saveSettingsToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem variableStarsBestToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem doubleStarsBestOfToolStripMenuItem;
        /// <summary>
        /// Hidden in the designer. Its handler centres the UCAC4 form on the same fixed coordinates
        /// as MenuItem3_Click_2.
        /// </summary>
        private System.Windows.Forms.ToolStripMenuItem MenuItemTestUCAC4;
        /// <summary>
        /// Shared by the page setup, preview and print dialogs.
        /// </summary>
        private PrintDocument pd;
        /// <summary>
        /// Filled by GetFormImageForPrinting and read by pd_PrintPage. It is null until the first
        /// capture.
        /// </summary>
        private Bitmap prtFormImage;

        /// <summary>
        /// Kept for the form's lifetime, so the same dialog objects are reused on each click.
        /// </summary>
        private readonly PageSetupDialog prtPageSetup = new PageSetupDialog();
        /// <summary>
        /// Renders pd through the same pd_PrintPage handler that real printing uses, so the preview
        /// matches the printed page.
        /// </summary>
        private readonly PrintPreviewDialog prtPreview = new PrintPreviewDialog();
        /// <summary>
        /// Copies pixels between device contexts. It is used to grab the active child window for
        /// printing.
        /// </summary>
        [DllImport("gdi32.dll", EntryPoint = "BitBlt")]
        private static extern long BitBlt(IntPtr hdcDest, int nXDest, int nYDest, int nWidth, int nHeight,
            IntPtr hdcSrc, int nXSrc, int nYSrc, int dwRop);

        /// <summary>
        /// Used only by the handlers that centre the UCAC4 form on fixed coordinates. They convert
        /// the literal triples with HmsToDecimal and narrow the result to float.
        /// </summary>
        private readonly EvroRio.Calculatiions calc = new EvroRio.Calculatiions();
        #endregion
        #region Properties and Events

        /// <summary>
        /// Exposes the image list. Unlike LogoPanel and tmrScopePosition, its setter moves no event
        /// handler.
        /// </summary>
        internal virtual ImageList imlToolbarIcons
        {
            // Synchronized accessors lock on this form instance while reading or writing the
            // field.
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _imlToolbarIcons;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _imlToolbarIcons = value;
            }
        }

        /// <summary>
        /// Every visibility change to the logo outside InitializeComponent goes through this
        /// property: centring, DisplayForm, RestablishMDILogo, Load and the two star-list handlers.
        /// </summary>
        internal virtual System.Windows.Forms.Panel LogoPanel
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _LogoPanel;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // The Paint handler moves from the old panel to the new one. InitializeComponent
                // sets the field directly and wires the handler itself, so this only affects later
                // assignments.
                if (_LogoPanel != null)
                {
                    // Unhooked before the field changes, so a replaced panel that is still alive
                    // no longer calls this form's Paint handler.
                    _LogoPanel.Paint -= LogoPanel_Paint;
                }

                _LogoPanel = value;
                if (_LogoPanel != null)
                {
                    _LogoPanel.Paint += LogoPanel_Paint;
                }
            }
        }

        /// <summary>
        /// SetTelescopeMenu and mo_setup_preferences_Click enable, disable and re-time the scope
        /// timer through this property.
        /// </summary>
        internal virtual System.Windows.Forms.Timer tmrScopePosition
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _tmrScopePosition;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // Same for the timer: after a swap, only the new timer drives
                // tmrScopePosition_Tick.
                if (_tmrScopePosition != null)
                {
                    _tmrScopePosition.Tick -= tmrScopePosition_Tick;
                }

                _tmrScopePosition = value;
                if (_tmrScopePosition != null)
                {
                    _tmrScopePosition.Tick += tmrScopePosition_Tick;
                }
            }
        }

        #endregion
        /// <summary>
        /// When disposing is true, the image list and timer are released through components before
        /// the base form disposes its controls. When false, only the base runs.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components is object)
            {
                components.Dispose();
            }

            base.Dispose(disposing);
        }
        /// <summary>
        /// Designer layout. The logo panel starts hidden, and the scope timer starts enabled at
        /// 2000 ms until SetTelescopeMenu applies the saved setting. The Paint and Tick handlers
        /// are wired here on the backing fields.
        /// </summary>
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmMDI));
            this._imlToolbarIcons = new System.Windows.Forms.ImageList(this.components);
            this._LogoPanel = new System.Windows.Forms.Panel();
            this._tmrScopePosition = new System.Windows.Forms.Timer(this.components);
            this.MainMenuToolStrip = new System.Windows.Forms.ToolStrip();
            this.menuCharts = new System.Windows.Forms.ToolStripDropDownButton();
            this.MenuItemPlanisphereView = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemAltitudeAzimuthView = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemConstellationView = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemUCAC4View = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemEclipticView = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemTestUCAC4 = new System.Windows.Forms.ToolStripMenuItem();
            this.menuRefData = new System.Windows.Forms.ToolStripDropDownButton();
            this.MenuItemMessierObjects = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemCaldwellObjects = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemNGCICObjects = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemDeepSkyObjectImages = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemComets = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemConstellations = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemBrightestStars = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemAllChartStars = new System.Windows.Forms.ToolStripMenuItem();
            this.variableStarsBestToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.doubleStarsBestOfToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemG2VStars = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemObjectsByConstellation = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemQuasars = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemMeteorShowers = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.MenuItemMaintainNGCBestObjects = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemMaintainMyObservationList = new System.Windows.Forms.ToolStripMenuItem();
            this.menuObservationUtilities = new System.Windows.Forms.ToolStripDropDownButton();
            this.MenuItemSunAndMoonPresence = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemPlanetaryPresence = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemShowClocks = new System.Windows.Forms.ToolStripMenuItem();
            this.menuSetup = new System.Windows.Forms.ToolStripDropDownButton();
            this.MenuItemPreferences = new System.Windows.Forms.ToolStripMenuItem();
            this.menuTelescope = new System.Windows.Forms.ToolStripDropDownButton();
            this.MenuItemTelescopeConnectionASCOM = new System.Windows.Forms.ToolStripMenuItem();
            this.menuPrint = new System.Windows.Forms.ToolStripDropDownButton();
            this.MenuItemPageSetup = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemPrintPreview = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemPrint = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemScaleToFitPage = new System.Windows.Forms.ToolStripMenuItem();
            this.menuHelp = new System.Windows.Forms.ToolStripDropDownButton();
            this.MenuItemHelpPdf = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemAstroWorkBenchWebSite = new System.Windows.Forms.ToolStripMenuItem();
            this.MenuItemAbout = new System.Windows.Forms.ToolStripMenuItem();
            this.menuDevelopment = new System.Windows.Forms.ToolStripDropDownButton();
            this.MenuItemDev = new System.Windows.Forms.ToolStripMenuItem();
            this.loadSettingsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.saveSettingsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.StatusStrip = new System.Windows.Forms.StatusStrip();
            this.StatusStripSunRiseSet = new System.Windows.Forms.ToolStripStatusLabel();
            this.StatusStripMoonRiseSet = new System.Windows.Forms.ToolStripStatusLabel();
            this.StatusStripLongLatTZDS = new System.Windows.Forms.ToolStripStatusLabel();
            this.StatusStripScopePosition = new System.Windows.Forms.ToolStripStatusLabel();
            this.MainMenuToolStrip.SuspendLayout();
            this.StatusStrip.SuspendLayout();
            this.SuspendLayout();
            // 
            // _imlToolbarIcons
            // 
            this._imlToolbarIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit;
            this._imlToolbarIcons.ImageStream = (System.Windows.Forms.ImageListStreamer)(resources.GetObject("_imlToolbarIcons.ImageStream"));
            this._imlToolbarIcons.TransparentColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this._imlToolbarIcons.Images.SetKeyName(0, "");
            this._imlToolbarIcons.Images.SetKeyName(1, "");
            this._imlToolbarIcons.Images.SetKeyName(2, "");
            this._imlToolbarIcons.Images.SetKeyName(3, "");
            this._imlToolbarIcons.Images.SetKeyName(4, "");
            this._imlToolbarIcons.Images.SetKeyName(5, "");
            this._imlToolbarIcons.Images.SetKeyName(6, "");
            this._imlToolbarIcons.Images.SetKeyName(7, "");
            this._imlToolbarIcons.Images.SetKeyName(8, "");
            this._imlToolbarIcons.Images.SetKeyName(9, "");
            this._imlToolbarIcons.Images.SetKeyName(10, "info.ico");
            // 
            // LogoPanel
            // 
            this._LogoPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this._LogoPanel.BackColor = System.Drawing.Color.Transparent;
            this._LogoPanel.BackgroundImage = (System.Drawing.Image)(resources.GetObject("_LogoPanel.BackgroundImage"));
            this._LogoPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this._LogoPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this._LogoPanel.ForeColor = System.Drawing.Color.White;
            this._LogoPanel.Location = new System.Drawing.Point(274, 148);
            this._LogoPanel.Name = "_LogoPanel";
            this._LogoPanel.Size = new System.Drawing.Size(482, 290);
            this._LogoPanel.TabIndex = 4;
            this._LogoPanel.Visible = false;
            this._LogoPanel.Paint += new System.Windows.Forms.PaintEventHandler(this.LogoPanel_Paint);
            // 
            // tmrScopePosition
            // 
            this._tmrScopePosition.Enabled = true;
            this._tmrScopePosition.Interval = 2000;
            this._tmrScopePosition.Tick += new System.EventHandler(this.tmrScopePosition_Tick);
            // 
            // MainMenuToolStrip
            // 
            this.MainMenuToolStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menuCharts,
            this.menuRefData,
            this.menuObservationUtilities,
            this.menuSetup,
            this.menuTelescope,
            this.menuPrint,
            this.menuHelp,
            this.menuDevelopment});
            this.MainMenuToolStrip.Location = new System.Drawing.Point(0, 0);
            this.MainMenuToolStrip.Name = "MainMenuToolStrip";
            this.MainMenuToolStrip.Size = new System.Drawing.Size(1124, 25);
            this.MainMenuToolStrip.TabIndex = 6;
            this.MainMenuToolStrip.Text = "toolStrip1";
            this.MainMenuToolStrip.ItemClicked += new System.Windows.Forms.ToolStripItemClickedEventHandler(this.MainMenuToolStrip_ItemClicked);
            // 
            // menuCharts
            // 
            this.menuCharts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.menuCharts.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.MenuItemPlanisphereView,
            this.MenuItemAltitudeAzimuthView,
            this.MenuItemConstellationView,
            this.MenuItemUCAC4View,
            this.MenuItemEclipticView,
            this.MenuItemTestUCAC4});
            this.menuCharts.Image = (System.Drawing.Image)(resources.GetObject("menuCharts.Image"));
            this.menuCharts.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.menuCharts.Name = "menuCharts";
            this.menuCharts.Size = new System.Drawing.Size(54, 22);
            this.menuCharts.Text = "Charts";
            this.menuCharts.Click += new System.EventHandler(this.menuCharts_Click);
            // 
            // MenuItemPlanisphereView
            // 
            this.MenuItemPlanisphereView.Name = "MenuItemPlanisphereView";
            this.MenuItemPlanisphereView.Size = new System.Drawing.Size(205, 22);
            this.MenuItemPlanisphereView.Text = "Planisphere View";
            this.MenuItemPlanisphereView.Click += new System.EventHandler(this.MenuItemPlanisphereView_Click);
            // 
            // MenuItemAltitudeAzimuthView
            // 
            this.MenuItemAltitudeAzimuthView.Name = "MenuItemAltitudeAzimuthView";
            this.MenuItemAltitudeAzimuthView.Size = new System.Drawing.Size(205, 22);
            this.MenuItemAltitudeAzimuthView.Text = "Altitude && Azimuth View";
            this.MenuItemAltitudeAzimuthView.Click += new System.EventHandler(this.MenuItemAltitudeAzimuthView_Click);
            // 
            // MenuItemConstellationView
            // 
            this.MenuItemConstellationView.Name = "MenuItemConstellationView";
            this.MenuItemConstellationView.Size = new System.Drawing.Size(205, 22);
            this.MenuItemConstellationView.Text = "Constellation View";
            this.MenuItemConstellationView.Click += new System.EventHandler(this.MenuItemConstellationView_Click);
            // 
            // MenuItemUCAC4View
            // 
            this.MenuItemUCAC4View.Name = "MenuItemUCAC4View";
            this.MenuItemUCAC4View.Size = new System.Drawing.Size(205, 22);
            this.MenuItemUCAC4View.Text = "UCAC4 View";
            this.MenuItemUCAC4View.Click += new System.EventHandler(this.MenuItemUCAC4View_Click);
            // 
            // MenuItemEclipticView
            // 
            this.MenuItemEclipticView.Name = "MenuItemEclipticView";
            this.MenuItemEclipticView.Size = new System.Drawing.Size(205, 22);
            this.MenuItemEclipticView.Text = "Ecliptic View";
            this.MenuItemEclipticView.Click += new System.EventHandler(this.MenuItemEclipticView_Click);
            // 
            // MenuItemTestUCAC4
            // 
            this.MenuItemTestUCAC4.Name = "MenuItemTestUCAC4";
            this.MenuItemTestUCAC4.Size = new System.Drawing.Size(205, 22);
            this.MenuItemTestUCAC4.Text = "Test UCAC4";
            this.MenuItemTestUCAC4.Visible = false;
            this.MenuItemTestUCAC4.Click += new System.EventHandler(this.testUCAC4ToolStripMenuItem_Click);
            // 
            // menuRefData
            // 
            this.menuRefData.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.menuRefData.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.MenuItemMessierObjects,
            this.MenuItemCaldwellObjects,
            this.MenuItemNGCICObjects,
            this.MenuItemDeepSkyObjectImages,
            this.MenuItemComets,
            this.MenuItemConstellations,
            this.MenuItemBrightestStars,
            this.MenuItemAllChartStars,
            this.variableStarsBestToolStripMenuItem,
            this.doubleStarsBestOfToolStripMenuItem,
            this.MenuItemG2VStars,
            this.MenuItemQuasars,
            this.MenuItemObjectsByConstellation,
            this.MenuItemMeteorShowers,
            this.toolStripSeparator1,
            this.MenuItemMaintainNGCBestObjects,
            this.MenuItemMaintainMyObservationList});
            this.menuRefData.Image = (System.Drawing.Image)(resources.GetObject("menuRefData.Image"));
            this.menuRefData.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.menuRefData.Name = "menuRefData";
            this.menuRefData.Size = new System.Drawing.Size(99, 22);
            this.menuRefData.Text = "Reference Data";
            // 
            // MenuItemMessierObjects
            // 
            this.MenuItemMessierObjects.Name = "MenuItemMessierObjects";
            this.MenuItemMessierObjects.Size = new System.Drawing.Size(238, 22);
            this.MenuItemMessierObjects.Text = "Messier Objects";
            this.MenuItemMessierObjects.Click += new System.EventHandler(this.MenuItemMessierObjects_Click);
            // 
            // MenuItemCaldwellObjects
            // 
            this.MenuItemCaldwellObjects.Name = "MenuItemCaldwellObjects";
            this.MenuItemCaldwellObjects.Size = new System.Drawing.Size(238, 22);
            this.MenuItemCaldwellObjects.Text = "Caldwell Objects";
            this.MenuItemCaldwellObjects.Click += new System.EventHandler(this.MenuItemCaldwellObjects_Click);
            // 
            // MenuItemNGCICObjects
            // 
            this.MenuItemNGCICObjects.Name = "MenuItemNGCICObjects";
            this.MenuItemNGCICObjects.Size = new System.Drawing.Size(238, 22);
            this.MenuItemNGCICObjects.Text = "NGC/IC Objects";
            this.MenuItemNGCICObjects.Click += new System.EventHandler(this.MenuItemNGCICObjects_Click);
            // 
            // MenuItemDeepSkyObjectImages
            // 
            this.MenuItemDeepSkyObjectImages.Name = "MenuItemDeepSkyObjectImages";
            this.MenuItemDeepSkyObjectImages.Size = new System.Drawing.Size(238, 22);
            this.MenuItemDeepSkyObjectImages.Text = "Deep Sky Object Images";
            this.MenuItemDeepSkyObjectImages.Click += new System.EventHandler(this.MenuItemDeepSkyObjectImages_Click);
            // 
            // MenuItemComets
            // 
            this.MenuItemComets.Name = "MenuItemComets";
            this.MenuItemComets.Size = new System.Drawing.Size(238, 22);
            this.MenuItemComets.Text = "Comets";
            this.MenuItemComets.Click += new System.EventHandler(this.MenuItemComets_Click);
            // 
            // MenuItemConstellations
            // 
            this.MenuItemConstellations.Name = "MenuItemConstellations";
            this.MenuItemConstellations.Size = new System.Drawing.Size(238, 22);
            this.MenuItemConstellations.Text = "Constellations";
            this.MenuItemConstellations.Click += new System.EventHandler(this.MenuItemConstellations_Click);
            // 
            // MenuItemBrightestStars
            // 
            this.MenuItemBrightestStars.Name = "MenuItemBrightestStars";
            this.MenuItemBrightestStars.Size = new System.Drawing.Size(238, 22);
            this.MenuItemBrightestStars.Text = "Brightest Stars";
            this.MenuItemBrightestStars.Click += new System.EventHandler(this.MenuItemBrightestStars_Click);
            // 
            // MenuItemAllChartStars
            // 
            this.MenuItemAllChartStars.Name = "MenuItemAllChartStars";
            this.MenuItemAllChartStars.Size = new System.Drawing.Size(238, 22);
            this.MenuItemAllChartStars.Text = "All Chart Stars";
            this.MenuItemAllChartStars.Visible = false;
            this.MenuItemAllChartStars.Click += new System.EventHandler(this.MenuItemAllChartStars_Click);
            // 
            // variableStarsBestToolStripMenuItem
            // 
            this.variableStarsBestToolStripMenuItem.Name = "variableStarsBestToolStripMenuItem";
            this.variableStarsBestToolStripMenuItem.Size = new System.Drawing.Size(238, 22);
            this.variableStarsBestToolStripMenuItem.Text = "Variable stars - Best";
            this.variableStarsBestToolStripMenuItem.Click += new System.EventHandler(this.variableStarsBestToolStripMenuItem_Click);
            // 
            // doubleStarsBestOfToolStripMenuItem
            // 
            this.doubleStarsBestOfToolStripMenuItem.Name = "doubleStarsBestOfToolStripMenuItem";
            this.doubleStarsBestOfToolStripMenuItem.Size = new System.Drawing.Size(238, 22);
            this.doubleStarsBestOfToolStripMenuItem.Text = "Double stars - Best";
            this.doubleStarsBestOfToolStripMenuItem.Click += new System.EventHandler(this.doubleStarsBestOfToolStripMenuItem_Click);
            // 
            // MenuItemG2VStars
            // 
            this.MenuItemG2VStars.Name = "MenuItemG2VStars";
            this.MenuItemG2VStars.Size = new System.Drawing.Size(238, 22);
            this.MenuItemG2VStars.Text = "G2V Stars";
            this.MenuItemG2VStars.Click += new System.EventHandler(this.MenuItemG2VStars_Click);
            // 
            // MenuItemObjectsByConstellation
            // 
            this.MenuItemObjectsByConstellation.Name = "MenuItemObjectsByConstellation";
            this.MenuItemObjectsByConstellation.Size = new System.Drawing.Size(238, 22);
            this.MenuItemObjectsByConstellation.Text = "Objects by Constellation";
            this.MenuItemObjectsByConstellation.Click += new System.EventHandler(this.MenuItemObjectsByConstellation_Click);
            // 
            // MenuItemQuasars
            // 
            this.MenuItemQuasars.Name = "MenuItemQuasars";
            this.MenuItemQuasars.Size = new System.Drawing.Size(238, 22);
            this.MenuItemQuasars.Text = "Quasars";
            this.MenuItemQuasars.Click += new System.EventHandler(this.MenuItemQuasars_Click);
            // 
            // MenuItemMeteorShowers
            // 
            this.MenuItemMeteorShowers.Name = "MenuItemMeteorShowers";
            this.MenuItemMeteorShowers.Size = new System.Drawing.Size(238, 22);
            this.MenuItemMeteorShowers.Text = "Meteor Showers";
            this.MenuItemMeteorShowers.Click += new System.EventHandler(this.MenuItemMeteorShowers_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(235, 6);
            // 
            // MenuItemMaintainNGCBestObjects
            // 
            this.MenuItemMaintainNGCBestObjects.Name = "MenuItemMaintainNGCBestObjects";
            this.MenuItemMaintainNGCBestObjects.Size = new System.Drawing.Size(238, 22);
            this.MenuItemMaintainNGCBestObjects.Text = "Maintain NGC Best Objects List";
            this.MenuItemMaintainNGCBestObjects.Click += new System.EventHandler(this.mAintainNGCBestObjectsListToolStripMenuItem_Click);
            // 
            // MenuItemMaintainMyObservationList
            // 
            this.MenuItemMaintainMyObservationList.Name = "MenuItemMaintainMyObservationList";
            this.MenuItemMaintainMyObservationList.Size = new System.Drawing.Size(238, 22);
            this.MenuItemMaintainMyObservationList.Text = "Maintain My Observation List";
            this.MenuItemMaintainMyObservationList.Click += new System.EventHandler(this.MenuItemMaintainMyObservationList_Click);
            // 
            // menuObservationUtilities
            // 
            this.menuObservationUtilities.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.menuObservationUtilities.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.MenuItemSunAndMoonPresence,
            this.MenuItemPlanetaryPresence,
            this.MenuItemShowClocks});
            this.menuObservationUtilities.Image = (System.Drawing.Image)(resources.GetObject("menuObservationUtilities.Image"));
            this.menuObservationUtilities.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.menuObservationUtilities.Name = "menuObservationUtilities";
            this.menuObservationUtilities.Size = new System.Drawing.Size(126, 22);
            this.menuObservationUtilities.Text = "Observation Utilities";
            // 
            // MenuItemSunAndMoonPresence
            // 
            this.MenuItemSunAndMoonPresence.Name = "MenuItemSunAndMoonPresence";
            this.MenuItemSunAndMoonPresence.Size = new System.Drawing.Size(202, 22);
            this.MenuItemSunAndMoonPresence.Text = "Sun and Moon Presence";
            this.MenuItemSunAndMoonPresence.Click += new System.EventHandler(this.MenuItemSunAndMoonPresence_Click);
            // 
            // MenuItemPlanetaryPresence
            // 
            this.MenuItemPlanetaryPresence.Name = "MenuItemPlanetaryPresence";
            this.MenuItemPlanetaryPresence.Size = new System.Drawing.Size(202, 22);
            this.MenuItemPlanetaryPresence.Text = "Planetary Presence";
            this.MenuItemPlanetaryPresence.Click += new System.EventHandler(this.MenuItemPlanetaryPresence_Click);
            // 
            // MenuItemShowClocks
            // 
            this.MenuItemShowClocks.Name = "MenuItemShowClocks";
            this.MenuItemShowClocks.Size = new System.Drawing.Size(202, 22);
            this.MenuItemShowClocks.Text = "Clocks";
            this.MenuItemShowClocks.Click += new System.EventHandler(this.MenuItemShowClocks_Click);
            // 
            // menuSetup
            // 
            this.menuSetup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.menuSetup.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.MenuItemPreferences});
            this.menuSetup.Image = (System.Drawing.Image)(resources.GetObject("menuSetup.Image"));
            this.menuSetup.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.menuSetup.Name = "menuSetup";
            this.menuSetup.Size = new System.Drawing.Size(50, 22);
            this.menuSetup.Text = "Setup";
            // 
            // MenuItemPreferences
            // 
            this.MenuItemPreferences.Name = "MenuItemPreferences";
            this.MenuItemPreferences.Size = new System.Drawing.Size(135, 22);
            this.MenuItemPreferences.Text = "Preferences";
            this.MenuItemPreferences.Click += new System.EventHandler(this.MenuItemPreferences_Click);
            // 
            // menuTelescope
            // 
            this.menuTelescope.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.menuTelescope.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.MenuItemTelescopeConnectionASCOM});
            this.menuTelescope.Image = (System.Drawing.Image)(resources.GetObject("menuTelescope.Image"));
            this.menuTelescope.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.menuTelescope.Name = "menuTelescope";
            this.menuTelescope.Size = new System.Drawing.Size(71, 22);
            this.menuTelescope.Text = "Telescope";
            // 
            // MenuItemTelescopeConnectionASCOM
            // 
            this.MenuItemTelescopeConnectionASCOM.Name = "MenuItemTelescopeConnectionASCOM";
            this.MenuItemTelescopeConnectionASCOM.Size = new System.Drawing.Size(189, 22);
            this.MenuItemTelescopeConnectionASCOM.Text = "Connection (ASCOM)";
            this.MenuItemTelescopeConnectionASCOM.Click += new System.EventHandler(this.MenuItemTelescopeConnectionASCOM_Click);
            // 
            // menuPrint
            // 
            this.menuPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.menuPrint.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.MenuItemPageSetup,
            this.MenuItemPrintPreview,
            this.MenuItemPrint,
            this.MenuItemScaleToFitPage});
            this.menuPrint.Image = (System.Drawing.Image)(resources.GetObject("menuPrint.Image"));
            this.menuPrint.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.menuPrint.Name = "menuPrint";
            this.menuPrint.Size = new System.Drawing.Size(45, 22);
            this.menuPrint.Text = "Print";
            // 
            // MenuItemPageSetup
            // 
            this.MenuItemPageSetup.Name = "MenuItemPageSetup";
            this.MenuItemPageSetup.Size = new System.Drawing.Size(160, 22);
            this.MenuItemPageSetup.Text = "Page Setup";
            this.MenuItemPageSetup.Click += new System.EventHandler(this.MenuItemPageSetup_Click);
            // 
            // MenuItemPrintPreview
            // 
            this.MenuItemPrintPreview.Name = "MenuItemPrintPreview";
            this.MenuItemPrintPreview.Size = new System.Drawing.Size(160, 22);
            this.MenuItemPrintPreview.Text = "Print Preview";
            this.MenuItemPrintPreview.Click += new System.EventHandler(this.MenuItemPrintPreview_Click);
            // 
            // MenuItemPrint
            // 
            this.MenuItemPrint.Name = "MenuItemPrint";
            this.MenuItemPrint.Size = new System.Drawing.Size(160, 22);
            this.MenuItemPrint.Text = "Print";
            this.MenuItemPrint.Click += new System.EventHandler(this.MenuItemPrint_Click);
            // 
            // MenuItemScaleToFitPage
            // 
            this.MenuItemScaleToFitPage.Checked = true;
            this.MenuItemScaleToFitPage.CheckState = System.Windows.Forms.CheckState.Checked;
            this.MenuItemScaleToFitPage.Name = "MenuItemScaleToFitPage";
            this.MenuItemScaleToFitPage.Size = new System.Drawing.Size(160, 22);
            this.MenuItemScaleToFitPage.Text = "Scale to Fit Page";
            this.MenuItemScaleToFitPage.Click += new System.EventHandler(this.MenuItemScaleToFitPage_Click);
            // 
            // menuHelp
            // 
            this.menuHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.menuHelp.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.MenuItemHelpPdf,
            this.MenuItemAstroWorkBenchWebSite,
            this.MenuItemAbout});
            this.menuHelp.Image = (System.Drawing.Image)(resources.GetObject("menuHelp.Image"));
            this.menuHelp.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.menuHelp.Name = "menuHelp";
            this.menuHelp.Size = new System.Drawing.Size(45, 22);
            this.menuHelp.Text = "Help";
            // 
            // MenuItemHelpPdf
            // 
            this.MenuItemHelpPdf.Name = "MenuItemHelpPdf";
            this.MenuItemHelpPdf.Size = new System.Drawing.Size(209, 22);
            this.MenuItemHelpPdf.Text = "Help (pdf)";
            this.MenuItemHelpPdf.Click += new System.EventHandler(this.MenuItemHelpPdf_Click);
            // 
            // MenuItemAstroWorkBenchWebSite
            // 
            this.MenuItemAstroWorkBenchWebSite.Name = "MenuItemAstroWorkBenchWebSite";
            this.MenuItemAstroWorkBenchWebSite.Size = new System.Drawing.Size(209, 22);
            this.MenuItemAstroWorkBenchWebSite.Text = "AstroWorkBench web site";
            this.MenuItemAstroWorkBenchWebSite.Click += new System.EventHandler(this.MenuItemAstroWorkBenchWebSite_Click);
            // 
            // MenuItemAbout
            // 
            this.MenuItemAbout.Name = "MenuItemAbout";
            this.MenuItemAbout.Size = new System.Drawing.Size(209, 22);
            this.MenuItemAbout.Text = "About";
            this.MenuItemAbout.Click += new System.EventHandler(this.MenuItemAbout_Click);
            // 
            // menuDevelopment
            // 
            this.menuDevelopment.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.menuDevelopment.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.MenuItemDev,
            this.loadSettingsToolStripMenuItem,
            this.saveSettingsToolStripMenuItem});
            this.menuDevelopment.Image = (System.Drawing.Image)(resources.GetObject("menuDevelopment.Image"));
            this.menuDevelopment.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.menuDevelopment.Name = "menuDevelopment";
            this.menuDevelopment.Size = new System.Drawing.Size(91, 22);
            this.menuDevelopment.Text = "Development";
            // 
            // MenuItemDev
            // 
            this.MenuItemDev.Name = "MenuItemDev";
            this.MenuItemDev.Size = new System.Drawing.Size(224, 22);
            this.MenuItemDev.Text = "UCAC4 on M97";
            this.MenuItemDev.Click += new System.EventHandler(this.MenuItemDev_Click);
            // 
            // loadSettingsToolStripMenuItem
            // 
            this.loadSettingsToolStripMenuItem.Name = "loadSettingsToolStripMenuItem";
            this.loadSettingsToolStripMenuItem.Size = new System.Drawing.Size(224, 22);
            this.loadSettingsToolStripMenuItem.Text = "Load Settings";
            this.loadSettingsToolStripMenuItem.Click += new System.EventHandler(this.loadSettingsToolStripMenuItem_Click);
            // 
            // saveSettingsToolStripMenuItem
            // 
            this.saveSettingsToolStripMenuItem.Name = "saveSettingsToolStripMenuItem";
            this.saveSettingsToolStripMenuItem.Size = new System.Drawing.Size(224, 22);
            this.saveSettingsToolStripMenuItem.Text = "Set and save default Settings";
            this.saveSettingsToolStripMenuItem.Click += new System.EventHandler(this.saveSettingsToolStripMenuItem_Click);
            // 
            // StatusStrip
            // 
            this.StatusStrip.BackColor = System.Drawing.SystemColors.Control;
            this.StatusStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.StatusStripSunRiseSet,
            this.StatusStripMoonRiseSet,
            this.StatusStripLongLatTZDS,
            this.StatusStripScopePosition});
            this.StatusStrip.Location = new System.Drawing.Point(0, 715);
            this.StatusStrip.Name = "StatusStrip";
            this.StatusStrip.Size = new System.Drawing.Size(1124, 24);
            this.StatusStrip.TabIndex = 8;
            this.StatusStrip.Text = "statusStrip";
            // 
            // statusStripSunRiseSet
            // 
            this.StatusStripSunRiseSet.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right;
            this.StatusStripSunRiseSet.Name = "StatusStripSunRiseSet";
            this.StatusStripSunRiseSet.Size = new System.Drawing.Size(116, 19);
            this.StatusStripSunRiseSet.Text = "Todays Sun Rise & Set";
            // 
            // statusStripMoonRiseSet
            // 
            this.StatusStripMoonRiseSet.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right;
            this.StatusStripMoonRiseSet.Name = "StatusStripMoonRiseSet";
            this.StatusStripMoonRiseSet.Size = new System.Drawing.Size(128, 19);
            this.StatusStripMoonRiseSet.Text = "odays Moons Rise & Set";
            // 
            // statusStripLongLatTZDS
            // 
            this.StatusStripLongLatTZDS.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right;
            this.StatusStripLongLatTZDS.Name = "StatusStripLongLatTZDS";
            this.StatusStripLongLatTZDS.Size = new System.Drawing.Size(105, 19);
            this.StatusStripLongLatTZDS.Text = "Long, Lat, TZ, DST";
            // 
            // StatusStripScopePosition
            // 
            this.StatusStripScopePosition.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right;
            this.StatusStripScopePosition.Name = "StatusStripScopePosition";
            this.StatusStripScopePosition.Size = new System.Drawing.Size(4, 19);
            // 
            // frmMDI
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(6, 15);
            this.BackColor = System.Drawing.Color.MidnightBlue;
            this.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            this.ClientSize = new System.Drawing.Size(1124, 739);
            this.Controls.Add(this.StatusStrip);
            this.Controls.Add(this.MainMenuToolStrip);
            this.Controls.Add(this._LogoPanel);
            this.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point);
            this.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Icon = (System.Drawing.Icon)(resources.GetObject("$this.Icon"));
            this.IsMdiContainer = true;
            this.Name = "frmMDI";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "AWB Star Charts (Deep Sky)";
            this.TransparencyKey = System.Drawing.Color.White;
            this.Load += new System.EventHandler(this.frmMDI_Load);
            this.MainMenuToolStrip.ResumeLayout(false);
            this.MainMenuToolStrip.PerformLayout();
            this.StatusStrip.ResumeLayout(false);
            this.StatusStrip.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        /// <summary>
        /// A failure shows the exception text plus the file name in a plain message box rather than
        /// through AwbMsg, so it is not reported as fatal.
        /// </summary>
        private void mo_help_help_Click(object sender, EventArgs e)
        {
            try
            {
                Process.Start("AWBStarChartsHelp.pdf");
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message + ". Could not show the pdf file AWBStarChartsHelp.pdf", "Unexpected Error");
            }
        }

        /// <summary>
        /// Opens the objects-by-constellation list as a non-modal MDI child. DisplayForm then hides
        /// the logo.
        /// </summary>
        private void mo_refdata_constellation_objects_Click(object sender, EventArgs e)
        {
            try
            {
                // The named arguments are explicit here: not maximised, MDI child, not modal.
                DisplayForm(My.MyProject.Forms.frmConstObjectsList, false, true, false);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }

        }
        /// <summary>
        /// Opens the frmPPMStars list as an MDI child, the same form as
        /// MenuItemAllChartStars_Click.
        /// </summary>
        private void mo_ref_dat_bright_stars_Click(object sender, EventArgs e)
        {
            try
            {
                DisplayForm(My.MyProject.Forms.frmPPMStars, false, true, false);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }

        }
        /// <summary>
        /// Opens the constellations list as an MDI child, like MenuItemConstellations_Click.
        /// </summary>
        private void mo_refdata_constellations_Click(object sender, EventArgs e)
        {
            try
            {
                DisplayForm(My.MyProject.Forms.frmConstellations, false, true, false);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }

        }
        /// <summary>
        /// The preferences form is modal, so globalSettings already holds its result when
        /// ASCOMEnabled is read below. Unlike SetTelescopeMenu, this handler neither shows nor
        /// hides the Telescope button and leaves the timer interval as it was.
        /// </summary>
        private void mo_setup_preferences_Click(object sender, EventArgs e)
        {
            try
            {
                DisplayForm(My.MyProject.Forms.frmPreferences, false, false, true);
                if (!globalSettings.ASCOMEnabled)
                {
                    MenuItemTelescopeConnectionASCOM.Visible = false;
                    tmrScopePosition.Enabled = false;
                    // Cleared in both branches. When enabled, the next tick writes either the
                    // position or the not-connected text.
                    StatusStripScopePosition.Text = "";
                }
                else
                {
                    MenuItemTelescopeConnectionASCOM.Visible = true;
                    tmrScopePosition.Enabled = true;
                    StatusStripScopePosition.Text = "";
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }

        }

        /// <summary>
        /// Called from Load and after each background redraw in Resize. If an error is thrown after
        /// the panel is hidden, the catch reports it and the panel stays hidden.
        /// </summary>
        private void centreLogoPanel()
        {
            // Centre the logo panel on the MDI form
            try
            {
                bool blnLogoPanelStatus = LogoPanel.Visible;
                // Left and Top are set one at a time. Hiding the panel meanwhile keeps it from
                // being drawn at the new Left with the old Top. Its earlier visibility is then
                // restored.
                LogoPanel.Visible = false;
                // Uses the outer window size, less the status strip height. Example: window 1140 x
                // 778, panel 482 x 290, strip 24 gives Left = 570 - 241 = 329 and Top = 389 - 145
                // - 24 = 220.
                LogoPanel.Left = (int)Math.Round(Width / (double)2 - LogoPanel.Width / (double)2);
                // Top can come out negative when the window is shorter than the panel plus twice
                // the strip height. For example, height 300 with a 290 panel gives 150 - 145 - 24
                // = -19.
                LogoPanel.Top = (int)Math.Round(Height / (double)2 - LogoPanel.Height / (double)2 - StatusStrip.Height);
                if (blnLogoPanelStatus)
                {
                    LogoPanel.Visible = true;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Reads the gradient switch and colours from globalSettings, so it must not run before
        /// InitGlobals. Load and frmMDI_Resize call it after that point.
        /// </summary>
        private void DrawGradiantBackgroundImage()
        {
            // Draw linear gradiant in required colours for the MDI background
            try
            {
                // The bitmap uses the outer window size, but only ClientRectangle is filled.
                // Pixels outside it stay transparent.
                Bitmap ObjBitmap = new Bitmap(Width, Height); 
                Graphics g;
                g = Graphics.FromImage(ObjBitmap);
                Rectangle rec = ClientRectangle;
                // The choice is made on every redraw, so a changed preference shows at the next
                // Resize or after MenuItemPreferences_Click.
                if (globalSettings.StartupMDIGradient)
                {
                    // Vertical mode runs from the start colour at the top of the client area to
                    // the end colour at its bottom edge.
                    using (var linGradBrush = new LinearGradientBrush(rec,
                    globalSettings.StartupColourMDIGradientStart, globalSettings.StartupColourMDIGradientEnd,
                    LinearGradientMode.Vertical))
                    {
                        g.FillRectangle(linGradBrush, rec);
                    }
                }
                else
                {
                    using (var SolidBrush = new SolidBrush(globalSettings.StartupMDISolidColour))
                    {
                        g.FillRectangle(SolidBrush, rec);
                    }
                }

                // The bitmap becomes the form's background and so is kept alive. Only the Graphics
                // used to paint it is disposed.
                BackgroundImage = ObjBitmap;
                g.Dispose();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Load and MenuItemPreferences_Click pass DateTime.Today and ignore the result. Any caller
        /// gets the moon's phase as a whole percent, or 0 after an error.
        /// </summary>
        public int ShowMDITodaysSunAndMoon(DateTime pDate)
        {
            // Calculate the Sun rise and set and moon phase and moon rise and set for today only
            // and write to status panels on the MDI form
            // Return the Moon Phase Percent if needed for Planetary Presence Calculations

            int D;
            int M;
            int Y;
            string strRiseSet = "";

            // Calculate the sun rise set
            var obSun = new EvroRio.Sun();

            // Calculate the moon rise set and phase

            var obMoon = new ValroMex.Moon();
            double TZ = 0;
            int DS = 0;
            try
            {
                // The offset is passed on in hours, minutes included. TimeSpan.TotalHours of 5:30
                // is 5.5, and of -3:30 is -3.5.
                TZ = globalSettings.UserTZ.TotalHours;
                // DS is 0 or 1, worked out for pDate rather than for today.
                if (globalSettings.UserTZInfo.IsDaylightSavingTime(pDate))
                    DS = 1;
                // Both coordinates come straight from the settings, in the sign and units they are
                // stored in.
                double Lat = globalSettings.UserLatitude;
                double Lon = globalSettings.UserLongitude;
                // The moon calculation takes day, month and year as separate integers, while the
                // sun calculation takes the DateTime itself.
                D = pDate.Day;
                M = pDate.Month;
                Y = pDate.Year;
                // Here longitude comes before latitude, the reverse of CalcMoonData below, so the
                // two argument lists cannot be copied from one to the other.
                obSun.SunRiseSet(pDate, DS, TZ, Lon, Lat);
                // "00" pads to two digits, so 7:05 shows as "07:05" in any culture.
                strRiseSet = obSun.RiseHrsHorizon.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + ":" + obSun.RiseMinsHorizon.ToString("00", System.Globalization.CultureInfo.InvariantCulture);
                // Example: a rise at 6:42 and a set at 19:05 give "06:42 / 19:05".
                strRiseSet = strRiseSet + " / " + obSun.SetHrsHorizon.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + ":" + obSun.SetMinsHorizon.ToString("00", System.Globalization.CultureInfo.InvariantCulture);
                StatusStripSunRiseSet.Text = "Sun Rise/Set: " + strRiseSet;
                ValroMex.Moon.MoonData ret;
                ret = obMoon.CalcMoonData(D, M, Y, TZ, DS, Lat, Lon, 0);
                // The label joins the message from the moon calculation with the rounded phase,
                // for example "Moon <message> Phase: 37%".
                StatusStripMoonRiseSet.Text = "Moon " + ret.riseSetEvents.pMoonRiseSetMsg + " Phase: " + Convert.ToInt32(ret.phasePcnt).ToString(System.Globalization.CultureInfo.InvariantCulture) + "%";
                // Convert.ToInt32 rounds halves to even when phasePcnt is fractional: 62.5 gives
                // 62 and 63.5 gives 64.
                return Convert.ToInt32(ret.phasePcnt);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
                // After an error the result is 0. Callers cannot tell this from a 0% phase.
                return 0;
            }
        }
        /// <summary>
        /// Reads only globalSettings, so after InitGlobals or the preferences dialog it shows the
        /// latest location and time zone.
        /// </summary>
        public void ShowMDILocationTimeConfig()

        {
            // Show the user configuration on the MDI form status panel
            try
            {
                string strStatus;
                int iDS = 0;
                // The flag is for today, even when the sun and moon panels were last filled for
                // another date.
                if (globalSettings.UserTZInfo.IsDaylightSavingTime(DateTime.Today))
                {
                    iDS = 1;
                }

                // "000.0##" pads and trims: -1.5 shows as "-001.5" and 151.20917 as "151.209".
                // Latitude uses "00.0##", so 5 shows as "05.0".
                strStatus = "Longitude: " + globalSettings.UserLongitude.ToString("000.0##", System.Globalization.CultureInfo.InvariantCulture);
                strStatus = strStatus + ", Latitude: " + globalSettings.UserLatitude.ToString("00.0##", System.Globalization.CultureInfo.InvariantCulture);
                // TotalHours is printed with as many decimals as it needs: 10 hours shows as "10",
                // 5:30 as "5.5" and -3:45 as "-3.75".
                strStatus = strStatus + ", TZ: " + globalSettings.UserTZ.TotalHours.ToString(System.Globalization.CultureInfo.InvariantCulture);
                strStatus = strStatus + ", DS (for today): " + iDS.ToString(System.Globalization.CultureInfo.InvariantCulture);

                StatusStripLongLatTZDS.Text = strStatus;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// With pMDIChild set, the form is parented to this window and the logo is hidden. Without
        /// it, the form is top-level and the logo is left alone. The chart views are opened that
        /// way, and RestablishMDILogo depends on it.
        /// </summary>
        private void DisplayForm(Form pFrm, bool pMaximisedOnStartUp = false, bool pMDIChild = false, bool pModal = false)
        {
            // Childen forms must be MDI children of the MDI background otherwise you can move forms off screen and being modal is required for things like
            // read/modfiy fields and stopping use of application

            try
            {
                // When pMDIChild is false, MdiParent is left as it is. A form made a child earlier
                // by another handler therefore stays a child.
                if (pMDIChild)
                {
                    pFrm.MdiParent = this;
                    // Hiding the logo by default when showing a child form - children form always Dockstyle fill on their MDI parent
                    LogoPanel.Visible = false;
                }

                // A non-modal form returns at once, and the caller goes on while it stays open.
                if (!pModal)
                {
                    // The two cursor calls bracket Show so the cursor changes while a slow form
                    // loads.
                    EvroRio.FieldValidation.UtlChangeCursor(0);
                    // Show on a form that is already shown only makes it visible and leaves its
                    // state as it was.
                    pFrm.Show();
                    if (pMaximisedOnStartUp)
                    {
                        // Set after Show, so the form first appears at its normal size and then
                        // maximises.
                        pFrm.WindowState = FormWindowState.Maximized;
                    }
                    // If Show throws, the catch below reports it and this call is skipped. The
                    // cursor then stays as the first call set it.
                    EvroRio.FieldValidation.UtlChangeCursor(1);
                }
                else
                {
                    // No caller here passes both pMDIChild and pModal. ShowDialog refuses a form
                    // that is not top-level. Modal use blocks until the dialog closes, so callers
                    // can read its results on the next line.
                    pFrm.ShowDialog();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Application.OpenForms always includes this main form. Count 1 means nothing else is
        /// open. The logo is only ever shown here, never hidden. Any count or mix not matched below
        /// leaves its visibility as it was.
        /// </summary>
        public void RestablishMDILogo()
        {
            // Called from child forms to bring back MDI logo on MDI background
            try
            {
                // Wait for the child form to close and then check if the LogPanel needs to be shown
                bool blnPlanisphereOpen = false;
                // Both flags start false on every call, so the result depends only on the forms
                // open now.
                bool blnAzAltOpen = false;
                // The count is read while the closing child may still be listed. What the logo
                // does then depends on when the caller runs this.
                if (Application.OpenForms.Count == 1)
                {
                    LogoPanel.Visible = true;
                    return;
                }

                // With one other form open, the logo returns only if that form is the planisphere
                // or the alt-az chart. These are opened as top-level forms rather than MDI
                // children, so they do not cover the background.
                if (Application.OpenForms.Count == 2)
                {
                    // Walks from the last opened form to the first. Order does not matter, because
                    // each flag is only ever switched on.
                    for (int iFrmIndex_loopTo = Application.OpenForms.Count - 1, iFrmIndex = iFrmIndex_loopTo; iFrmIndex >= 0; iFrmIndex += -1)
                    {
                        // Matching is on Form.Name, so renaming either form's Name stops its
                        // windows counting here.
                        if (Application.OpenForms[iFrmIndex].Name == "frmPlanisphere")
                        {
                            blnPlanisphereOpen = true;
                        }

                        if (Application.OpenForms[iFrmIndex].Name == "FrmChartAltAzView")
                        {
                            blnAzAltOpen = true;
                        }
                    }

                    // Either chart alone is enough here. The non-short-circuit | makes no
                    // difference, because both operands are plain bools.
                    if (blnPlanisphereOpen | blnAzAltOpen)
                    {
                        LogoPanel.Visible = true;
                    }
                }

                // With two other forms open, both must be those two charts.
                if (Application.OpenForms.Count == 3)
                {
                    for (int iFrmIndex_loopTo1 = Application.OpenForms.Count - 1, iFrmIndex = iFrmIndex_loopTo1; iFrmIndex >= 0; iFrmIndex += -1)
                    {
                        if (Application.OpenForms[iFrmIndex].Name == "frmPlanisphere")
                        {
                            blnPlanisphereOpen = true;
                        }

                        if (Application.OpenForms[iFrmIndex].Name == "FrmChartAltAzView")
                        {
                            blnAzAltOpen = true;
                        }
                    }

                    // Both charts must be found. One chart together with any other form leaves the
                    // logo as it was.
                    if (blnPlanisphereOpen & blnAzAltOpen)
                    {
                        LogoPanel.Visible = true;
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Public so other forms can position themselves. It uses this window's outer Width and
        /// Height, the same basis as centreLogoPanel.
        /// </summary>
        public void utlCenterForm(Form pFrm, bool pCentre = true)
        {
            // Center the form on the window
            try
            {
                if (pCentre)
                {
                    // Only X and Y are applied, so the zero width and height leave the form's size
                    // alone. Example: window 1140 x 778, form 600 x 400, strip 24 gives X = 270
                    // and Y = 189 - 24 = 165. With pCentre false nothing moves.
                    pFrm.SetBounds((int)Math.Round((Width - pFrm.Width) / (double)2), (int)Math.Round((Height - pFrm.Height) / (double)2 - StatusStrip.Height), 0, 0, BoundsSpecified.X | BoundsSpecified.Y);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Takes the same steps as MenuItemPageSetup_Click: pd is attached before the dialog opens,
        /// so its choices land in pd's page settings.
        /// </summary>
        private void mnuPrintPageSetup_Click(object sender, EventArgs e)
        {
            // Printing the selected form
            try
            {
                prtPageSetup.Document = pd;
                prtPageSetup.ShowDialog();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Draws the image last captured by GetFormImageForPrinting. HasMorePages stays false, so
        /// every print or preview is one page. Print and preview both capture before handing pd to
        /// a dialog, so prtFormImage is set here.
        /// </summary>
        private void pd_PrintPage(object sender, PrintPageEventArgs e)
        {
            // Printing the selected form
            try
            {
                // Setting Document reloads PageSettings from pd's default page settings. The
                // Landscape test below then follows whatever was last chosen for pd.
                prtPageSetup.Document = pd;
                // When unchecked, DrawImage at a point sizes the bitmap by its resolution. At 96
                // dpi, a capture 960 pixels wide prints 10 inches wide.
                if (MenuItemScaleToFitPage.Checked)
                {
                    // The image is stretched to a fixed box, not to the page bounds or its own
                    // aspect ratio. Width and height swap for landscape.
                    if (prtPageSetup.PageSettings.Landscape)
                    {
                        // The print Graphics defaults to hundredths of an inch, so 1070 x 830 is
                        // 10.7 by 8.3 inches, drawn from the drawing origin.
                        e.Graphics.DrawImage(prtFormImage, 0, 0, 1070, 830);
                    }
                    else
                    {
                        e.Graphics.DrawImage(prtFormImage, 0, 0, 830, 1070);
                    }
                }
                else
                {
                    // Drawn at its own size from the top-left corner, so a large window is cut off
                    // at the page edge.
                    e.Graphics.DrawImage(prtFormImage, 0, 0);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Same sequence as MenuItemPrintPreview_Click: the window is captured first, so the
        /// preview's PrintPage run has an image to draw.
        /// </summary>
        private void mnuPrintPrintPreview_Click(object sender, EventArgs e)
        {
            // Print preview of the selected form
            try
            {
                if (GetFormImageForPrinting())
                {
                    // pd is attached only after a successful capture. When the capture returns
                    // false, no dialog opens.
                    prtPreview.Document = pd;
                    prtPreview.ShowDialog();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Same steps as MenuItemPrint_Click, except that pd.PrintController is left as it already
        /// is.
        /// </summary>
        private void mnuPrintPrint_Click(object sender, EventArgs e)
        {
            // Printing the selected form
            try
            {
                if (GetFormImageForPrinting())
                {
                    using (var PD = new PrintDialog())
                    {
                        // pd_PrintPage draws the same single image whatever page range is picked
                        // here.
                        PD.AllowSelection = true;
                        PD.AllowSomePages = true;
                        // This name is what the print queue shows for the job.
                        pd.DocumentName = "AstroWorkBench";
                        PD.Document = pd;
                        // pd.Print runs only when the user confirms. Cancel leaves the captured
                        // image unused.
                        if (PD.ShowDialog() == DialogResult.OK)
                        {
                            // Print raises PrintPage once, and pd_PrintPage draws the captured
                            // image on that single page.
                            pd.Print();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Returns true only after prtFormImage has been replaced. It returns false after the
        /// no-form message or after an error, and both print paths then stop.
        /// </summary>
        private bool GetFormImageForPrinting()
        {
            // Determine the form to be printed and obtain its image
            try
            {
                // OpenForms also counts this form and any top-level form that is not an MDI child,
                // such as a chart view. With no MDI child active, the shown form opened last is
                // printed, brought to the front and given the events to show itself there first.
                if (Application.OpenForms.Count > 1)
                {
                    // Last throws when every other open form is hidden. The catch then reports it
                    // and false is returned, so nothing is printed.
                    Form frmActiveChild = ActiveMdiChild ?? Application.OpenForms.Cast<Form>().Last(f => f != this && f.Visible);
                    frmActiveChild.BringToFront();
                    Application.DoEvents();
                    var objGraphics = frmActiveChild.CreateGraphics();
                    // Size is the whole window, borders and title bar included, not its client
                    // area.
                    Size sFormSize = frmActiveChild.Size;
                    // Takes its resolution from the child's Graphics, so the capture matches the
                    // screen.
                    prtFormImage = new Bitmap(sFormSize.Width, sFormSize.Height, objGraphics);
                    // Copies the whole window as the screen shows it, borders and title bar
                    // included, into prtFormImage (Mono's DrawToBitmap draws the form's background
                    // only, without its controls). The window is repainted first, so no part the
                    // closing menu covered is left stale; a part off the screen stays blank.
                    // pd_PrintPage draws prtFormImage only after this method has returned true.
                    frmActiveChild.Refresh();
                    // An MDI child's Location is in its parent's client coordinates, so
                    // PointToScreen turns it into screen coordinates. A top-level form has no
                    // Parent, and its Location already is one.
                    Rectangle window = new Rectangle(frmActiveChild.Parent?.PointToScreen(frmActiveChild.Location) ?? frmActiveChild.Location, sFormSize);
                    // Example: a window at (-100, 50) sized 800 x 600 on a screen from (0, 0)
                    // gives shown = (0, 50, 700, 600). That part is copied to bitmap offset (100,
                    // 0), and the bitmap's left 100 columns stay blank.
                    Rectangle shown = Rectangle.Intersect(window, Screen.FromControl(frmActiveChild).Bounds);
                    using (var g = Graphics.FromImage(prtFormImage))
                        g.CopyFromScreen(shown.Location, new Point(shown.X - window.X, shown.Y - window.Y), shown.Size);
                    return true;
                }
                else
                {
                    AwbMsg.MsgOK("There is no open form to print", "");
                    return false;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
                return false;
            }
        }
        /// <summary>
        /// Toggles the same Checked flag as MenuItemScaleToFitPage_Click. The next preview or print
        /// picks up the new value.
        /// </summary>
        private void mnuPrintScale_Click(object sender, EventArgs e)
        {
            // Changing printing to use all the page
            try
            {
                MenuItemScaleToFitPage.Checked = !MenuItemScaleToFitPage.Checked;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// No try/catch here, but DisplayForm reports its own errors. pMDIChild defaults to false,
        /// so the planisphere opens top-level, as RestablishMDILogo expects.
        /// </summary>
        private void mo_planisphere_Click(object sender, EventArgs e)
        {
            DisplayForm(astro.My.MyProject.Forms.frmPlanisphere, globalSettings.StartupPlanisphereMaximised);

        }
        private void mo_ref_dat_brightest_stars_Click(object sender, EventArgs e)
        {
            try
            {
                DisplayForm(My.MyProject.Forms.frmBrightestStars, false, true, false);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }

        }
        /// <summary>
        /// Opens the alt-az chart top-level and non-modal. RestablishMDILogo looks for such windows
        /// by the Name FrmChartAltAzView.
        /// </summary>
        private void mo_AltitudeAzimuth_Click(object sender, EventArgs e)
        {
            try
            {
                DisplayForm(My.MyProject.Forms.FrmChartAltAzView, globalSettings.StartupAltAzMaximised);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }

        }
        /// <summary>
        /// The prompt does not list the open forms. Answering Yes lets the normal close go on.
        /// </summary>
        private void frmMDI_Closing(object sender, CancelEventArgs e)
        {
            // The count includes this form. Any other open form brings up the prompt, and
            // declining cancels the close.
            if (Application.OpenForms.Count > 1)
            {
                if (MessageBox.Show("This will close all open forms. Confirm?", "Close Application", MessageBoxButtons.YesNo) != DialogResult.Yes)
                {
                    e.Cancel = true;
                }
            }
        }
        private void frmMDI_Resize(object sender, EventArgs e)
        {
            // A minimised window has no client area. A zero-sized bitmap or gradient brush would
            // throw.
            if (WindowState != FormWindowState.Minimized)
            {
                DrawGradiantBackgroundImage();
                // Runs after the background redraw. Both steps use the size the window has just
                // taken.
                centreLogoPanel();
            }
        }
        /// <summary>
        /// Opens the constellation chart top-level, maximised when StartupConstViewMaximised is
        /// set.
        /// </summary>
        private void MenuItem3_Click(object sender, EventArgs e)
        {
            try
            {
                DisplayForm(My.MyProject.Forms.frmConstellationsView, globalSettings.StartupConstViewMaximised);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }

        }
        /// <summary>
        /// Opens the observation list as an MDI child, like
        /// MenuItemMaintainMyObservationList_Click.
        /// </summary>
        private void MenuItem3_Click_1(object sender, EventArgs e)
        {
            try
            {
                DisplayForm(My.MyProject.Forms.frmObservationList, false, true, false);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Opens the object images form as an MDI child, like MenuItemDeepSkyObjectImages_Click.
        /// </summary>
        private void MenuItem5_Click(object sender, EventArgs e)
        {
            // Object images
            try
            {
                DisplayForm(My.MyProject.Forms.frmObjectImages, false, true, false);
            }
            catch (Exception Ex)
            {
                AwbMsg.MsgFatal(Ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        private void MenuItem6_Click(object sender, EventArgs e)
        {
            // Ecliptic chart
            try
            {
                // Maximised when StartupConstViewMaximised is set. The form opens top-level
                // because pMDIChild is left at its default.
                DisplayForm(My.MyProject.Forms.frmChartEclipticView, globalSettings.StartupConstViewMaximised);
            }
            catch (Exception Ex)
            {
                AwbMsg.MsgFatal(Ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        private void mo_constellations_Click(object sender, EventArgs e)
        {
        }
        private void url_Click(object sender, EventArgs e)
        {
            try
            {
                Process.Start("www.starmap-software.example");
            }
            catch (Exception Ex)
            {
                AwbMsg.MsgFatal(Ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Does nothing. The panel therefore shows only the stretched background image and the 3D
        /// border set in the designer.
        /// </summary>
        private void LogoPanel_Paint(object sender, PaintEventArgs e)
        {
        }
        /// <summary>
        /// Opens the Messier list as an MDI child. pModal is left at its default of false.
        /// </summary>
        private void MenuItem1_Click(object sender, EventArgs e)
        {
            try
            {
                DisplayForm(My.MyProject.Forms.frmMessier, false, true);
            }
            catch (Exception Ex)
            {
                AwbMsg.MsgFatal(Ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Opens the Caldwell list as an MDI child, like MenuItemCaldwellObjects_Click.
        /// </summary>
        private void mo_refdata_caldwell_Click(object sender, EventArgs e)
        {
            try
            {
                DisplayForm(My.MyProject.Forms.frmCaldwell, false, true);
            }
            catch (Exception Ex)
            {
                AwbMsg.MsgFatal(Ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Opens the NGC/IC list as an MDI child, like MenuItemNGCICObjects_Click.
        /// </summary>
        private void mo_refdata_NGC_Click(object sender, EventArgs e)
        {
            try
            {
                DisplayForm(My.MyProject.Forms.frmNgc, false, true);
            }
            catch (Exception Ex)
            {
                AwbMsg.MsgFatal(Ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        private void mo_refdata_Click(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Same steps as MenuItemAbout_Click: a new about form each time, shown modally and
        /// disposed on return.
        /// </summary>
        private void MenuItem2_Click(object sender, EventArgs e)
        {
            // Show the about dialog
            try
            {
                using var frm = new frmAbout();
                frm.ShowDialog();
            }
            catch (Exception Ex)
            {
                AwbMsg.MsgFatal(Ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Shows the shared connection form modally, like MenuItemTelescopeConnectionASCOM_Click.
        /// Every error is reported with the ASCOM install hint.
        /// </summary>
        private void MenuItem8_Click(object sender, EventArgs e)
        {
            // Telescope connection
            try
            {
                My.MyProject.Forms.frmScopeConnection.ShowDialog();
            }
            catch (Exception Ex)
            {
                AwbMsg.MsgFatal("An error has been encountered attempting to access ASCOM components. Have you installed the ASCOM platform?" + "\r\n" + "\r\n" + Ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// A WinForms timer ticks on the UI thread, so this handler can write the status label
        /// directly. Ticks are Interval milliseconds apart while the timer is enabled.
        /// </summary>
        private void tmrScopePosition_Tick(object sender, EventArgs e)
        {
            // Read the scopes position from ASCOM and show on the status strip
            try
            {
                // Starts empty and is filled only after the connection check has passed.
                string strPositionDesc = "";
                try
                {
                    // Any failure to query the connection, such as the ASCOM components not being
                    // present, counts as not connected. It is shown quietly instead of raising a
                    // message on every tick.
                    if ((scopeCtl.isConnected() == false))
                    {


                        StatusStripScopePosition.Text = "Scope Position (not connected)";

                        return;
                    }
                }
                catch (Exception)
                {

                    StatusStripScopePosition.Text = "Scope Position (not connected)";
                    return;
                }

                // Carries the RA, Dec, Alt and Az strings read by the lines below.
                scopeCtl.ScopePosition ScopePosition;
                // The timer keeps running after an error here. A failure that lasts is reported
                // again at every interval.
                ScopePosition = scopeCtl.getPositionFromASCOM();
                // The text reads "Scope RA <ra> Dec <dec>  Alt <alt> Az <az>", with two spaces
                // before Alt.
                strPositionDesc = "RA " + ScopePosition.RAStr + " Dec " + ScopePosition.DecStr;
                strPositionDesc = strPositionDesc + "  Alt " + ScopePosition.AltStr + " Az " + ScopePosition.AzStr;
                StatusStripScopePosition.Text = "Scope " + strPositionDesc;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Opens the clocks form top-level and non-modal. MenuItemShowClocks_Click makes the same
        /// form an MDI child instead.
        /// </summary>
        private void menuItemClocks(object sender, EventArgs e)
        {
            try
            {
                DisplayForm(My.MyProject.Forms.frmClocks, false, false);
            }
            catch (Exception Ex)
            {
                AwbMsg.MsgFatal(Ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// No try/catch, so an exception here goes up to the application's own unhandled-exception
        /// handling. The two HmsToDecimal results are narrowed to float before the call.
        /// </summary>
        private void MenuItem3_Click_2(object sender, EventArgs e)
        {
            var dRA = (float)calc.HmsToDecimal(5, 36, (double)0);
            var dDec = (float)calc.HmsToDecimal(-1, 12, (double)0);
            // The same DateTime.Now is read twice, so the two arguments can differ by the time
            // between the reads.
            UCAC4Utils.showUCAC4Form(dRA, dDec, DateTime.Now, DateTime.Now, false, UCAC4Utils.invokeFrom.starChart);
        }
        /// <summary>
        /// Opens the comets list as an MDI child, like MenuItemComets_Click.
        /// </summary>
        private void mo_refdata_comets_Click(object sender, EventArgs e)
        {
            try
            {
                DisplayForm(My.MyProject.Forms.frmComets, false, true);
            }
            catch (Exception Ex)
            {
                AwbMsg.MsgFatal(Ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Opens the quasars list as an MDI child, like MenuItemQuasars_Click.
        /// </summary>
        private void mo_ref_data_quasars_Click(object sender, EventArgs e)
        {
            try
            {
                DisplayForm(My.MyProject.Forms.frmQuasars, false, true);
            }
            catch (Exception Ex)
            {
                AwbMsg.MsgFatal(Ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the frmG2Stars list as an MDI child, like MenuItemG2VStars_Click.
        /// </summary>
        private void mo_refdata_g2vstars_Click(object sender, EventArgs e)
        {
            try
            {
                DisplayForm(My.MyProject.Forms.frmG2Stars, false, true, false);
            }
            catch (Exception Ex)
            {
                AwbMsg.MsgFatal(Ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Here the observation list opens top-level. The other two observation-list handlers make
        /// it an MDI child.
        /// </summary>
        private void MoRefDataTargetList_Click(object sender, EventArgs e)
        {
            // Maintain observation lists
            try
            {
                DisplayForm(My.MyProject.Forms.frmObservationList, false, false);
            }
            catch (Exception Ex)
            {
                AwbMsg.MsgFatal(Ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Same coordinates and call as MenuItemDev_Click, with no try/catch.
        /// </summary>
        private void MenuItem11_Click(object sender, EventArgs e)
        {
            // M97
            var dRA = (float)calc.HmsToDecimal(11, 14, 48.0d);
            var dDec = (float)calc.HmsToDecimal(55, 1, 9.0d);
            UCAC4Utils.showUCAC4Form(dRA, dDec, DateTime.Now, DateTime.Now, false,UCAC4Utils.invokeFrom.starChart);
        }
        /// <summary>
        /// Opens the sun and moon presence form top-level, whereas MenuItemSunAndMoonPresence_Click
        /// makes it an MDI child.
        /// </summary>
        private void moRefDataSunMoonPresence_Click(object sender, EventArgs e)
        {
            try
            {
                DisplayForm(My.MyProject.Forms.FrmSunMoonPresence, false, false);
            }
            catch (Exception Ex)
            {
                AwbMsg.MsgFatal(Ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Opens the planetary presence form top-level, whereas MenuItemPlanetaryPresence_Click
        /// makes it an MDI child.
        /// </summary>
        private void moRefDataPlanetaryPresence_Click(object sender, EventArgs e)
        {
            try
            {
                DisplayForm(My.MyProject.Forms.FrmPlanetaryPresence, false, false);
            }
            catch (Exception Ex)
            {
                AwbMsg.MsgFatal(Ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the meteor showers list as an MDI child, like MenuItemMeteorShowers_Click.
        /// </summary>
        private void MenuItem9_Click(object sender, EventArgs e)
        {
            try
            {
                DisplayForm(My.MyProject.Forms.frmMeteorShowers, false, true);
            }
            catch (Exception Ex)
            {
                AwbMsg.MsgFatal(Ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the NGC best-objects maintenance form as an MDI child, like the Maintain menu
        /// item's handler.
        /// </summary>
        private void mo_refdata_ngc_best_Click(object sender, EventArgs e)
        {
            // NGC Best maintenance

            try
            {
                DisplayForm(My.MyProject.Forms.frmNGCBestMaintain, false, true, false);
            }
            catch (Exception Ex)
            {
                AwbMsg.MsgFatal(Ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Passes zero coordinates, the same DateTime.Now twice, and the mainMenu source, like
        /// MenuItemUCAC4View_Click.
        /// </summary>
        private void moUCAC4_Click(object sender, EventArgs e)
        {
            // Frmfromm Main maenu
            try
            {
                UCAC4Utils.showUCAC4Form(0, 0, DateTime.Now, DateTime.Now, false, UCAC4Utils.invokeFrom.mainMenu);

            }
            catch (Exception Ex)
            {
                AwbMsg.MsgFatal(Ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void menuCharts_Click(object sender, EventArgs e)
        {

        }

        private void _MenuItem7_Click(object sender, EventArgs e)
        {

        }

        private void _MenuItem8_Click(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Wired to the Maintain NGC Best Objects List item. It opens the maintenance form as an
        /// MDI child, so the logo is hidden.
        /// </summary>
        private void mAintainNGCBestObjectsListToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Maintain objects in the NGC Best objects list
            try
            {
                DisplayForm(My.MyProject.Forms.frmNGCBestMaintain, false, true);
            }
            catch (Exception Ex)
            {
                AwbMsg.MsgFatal(Ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the planisphere top-level, maximised when StartupPlanisphereMaximised is set.
        /// </summary>
        private void MenuItemPlanisphereView_Click(object sender, EventArgs e)
        {
            // Start Planisphere
            try
            {
                DisplayForm(My.MyProject.Forms.frmPlanisphere, globalSettings.StartupPlanisphereMaximised);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void frmMDI_Load(object sender, EventArgs e)
        {
            try
            {
                // Items are looked up by Name. If no item has this key, the indexer returns null
                // and the rest of Load is skipped through the catch.
                MainMenuToolStrip.Items["menuDevelopment"].Visible = false;
                // Must come first, because every later step, and the Resize event that maximising
                // raises, reads globalSettings.
                globalSettings.InitGlobals();

                if (globalSettings.StartupMDIMaximised)
                {
                    // Maximising raises Resize, which redraws the background and recentres the
                    // logo.
                    WindowState = FormWindowState.Maximized;
                }

                // SetTelescopeMenu has no catch of its own. An exception from it lands in the
                // catch below and skips every later step of Load.
                SetTelescopeMenu();
                // The returned phase is not needed here.
                ShowMDITodaysSunAndMoon(DateTime.Today);
                ShowMDILocationTimeConfig();
                // Drawn here as well, for the case where the window is not maximised and no Resize
                // follows.
                DrawGradiantBackgroundImage();
                centreLogoPanel();
                // Made visible only after it has been centred, so it first appears in place.
                LogoPanel.Visible = true;
                if (globalSettings.StartupFirstUse)
                {
                    AwbMsg.MsgOK("Hello!" + "\r\n" + "\r\n" + "It appears that this is the first time you have run this application." + "\r\n" + "\r\n" + "Please select the Setup->Preferences menu option to set your Time Zone, longitude and latitude otherwise data presented by this aplication will be incorrect for your location." + "\r\n" + "\r\n"
                    , "");
                    // Cleared after the message is shown, so it appears only on the first run.
                    globalSettings.ResetFirstUse(false);
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// There is no try/catch here. An exception from the Interval setter goes to the caller's
        /// handler.
        /// </summary>
        private void SetTelescopeMenu()
        {
            // Telescope menu configuration
            if (!globalSettings.ASCOMEnabled)
            {
                MenuItemTelescopeConnectionASCOM.Visible = false;
                menuTelescope.Visible = false;
                // With the timer stopped, no tick overwrites the label cleared below.
                tmrScopePosition.Enabled = false;
                StatusStripScopePosition.Text = "";
            }
            else
            {
                // The Telescope button and its connection item are both shown, since the menu may
                // have been hidden by an earlier call.
                menuTelescope.Visible = true;
                MenuItemTelescopeConnectionASCOM.Visible = true;
                // Seconds become milliseconds, e.g. 2.5 gives 2500. Interval must be at least 1,
                // so a setting that rounds to 0 throws.
                tmrScopePosition.Interval = (int)Math.Round(globalSettings.ASCOMDisplayMountRefreshSecs * (double)1000);
                tmrScopePosition.Enabled = true;
                StatusStripScopePosition.Text = "";
            }
        }

        /// <summary>
        /// Opens the alt-az chart top-level, maximised when StartupAltAzMaximised is set.
        /// </summary>
        private void MenuItemAltitudeAzimuthView_Click(object sender, EventArgs e)
        {
            // Start Altitude and Azimuth chart
            try
            {
                DisplayForm(My.MyProject.Forms.FrmChartAltAzView, globalSettings.StartupAltAzMaximised);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Same call as MenuItem3_Click: the constellation chart opens top-level.
        /// </summary>
        private void MenuItemConstellationView_Click(object sender, EventArgs e)
        {
            // Constellation chart
            try
            {
                DisplayForm(My.MyProject.Forms.frmConstellationsView, globalSettings.StartupConstViewMaximised);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Passes zero coordinates and the mainMenu source. Errors are reported with this method's
        /// name.
        /// </summary>
        private void MenuItemUCAC4View_Click(object sender, EventArgs e)
        {
            // Report from Main menu
            try
            {
                UCAC4Utils.showUCAC4Form(0, 0, DateTime.Now, DateTime.Now, false, UCAC4Utils.invokeFrom.mainMenu);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void MenuItemEclipticView_Click(object sender, EventArgs e)
        {
            // Ecliptic chart
            try
            {
                // Only the form is passed, so it opens at normal size, top-level and non-modal.
                DisplayForm(My.MyProject.Forms.frmChartEclipticView);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Runs only from the hidden Test UCAC4 item. It has no try/catch, like MenuItem3_Click_2.
        /// </summary>
        private void testUCAC4ToolStripMenuItem_Click(object sender, EventArgs e)
        {
            var dRA = (float)calc.HmsToDecimal(5, 36, (double)0);
            var dDec = (float)calc.HmsToDecimal(-1, 12, (double)0);
            UCAC4Utils.showUCAC4Form(dRA, dDec, DateTime.Now, DateTime.Now, false, UCAC4Utils.invokeFrom.starChart);
        }

        /// <summary>
        /// Opens the Messier list as an MDI child, which hides the logo.
        /// </summary>
        private void MenuItemMessierObjects_Click(object sender, EventArgs e)
        {
            // Messier object list
            try
            {
                DisplayForm(My.MyProject.Forms.frmMessier, false, true);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the Caldwell list as an MDI child.
        /// </summary>
        private void MenuItemCaldwellObjects_Click(object sender, EventArgs e)
        {
            // Caldwell object list
            try
            {
                DisplayForm(My.MyProject.Forms.frmCaldwell, false, true);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the NGC/IC list as an MDI child.
        /// </summary>
        private void MenuItemNGCICObjects_Click(object sender, EventArgs e)
        {
            // NGC object list
            try
            {
                DisplayForm(My.MyProject.Forms.frmNgc, false, true);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the deep-sky images form as an MDI child.
        /// </summary>
        private void MenuItemDeepSkyObjectImages_Click(object sender, EventArgs e)
        {
            // Object images
            try
            {
                DisplayForm(My.MyProject.Forms.frmObjectImages, false, true);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the comets list as an MDI child.
        /// </summary>
        private void MenuItemComets_Click(object sender, EventArgs e)
        {
            // Comets
            try
            {
                DisplayForm(My.MyProject.Forms.frmComets, false, true);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the constellations list as an MDI child.
        /// </summary>
        private void MenuItemConstellations_Click(object sender, EventArgs e)
        {
            // Constellations
            try
            {
                DisplayForm(My.MyProject.Forms.frmConstellations, false, true);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the brightest stars list as an MDI child.
        /// </summary>
        private void MenuItemBrightestStars_Click(object sender, EventArgs e)
        {
            // Brightest stars
            try
            {
                DisplayForm(My.MyProject.Forms.frmBrightestStars, false, true);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Its menu item starts hidden, so this runs only after that item is made visible.
        /// </summary>
        private void MenuItemAllChartStars_Click(object sender, EventArgs e)
        {
            // All chart stars
            try
            {
                DisplayForm(My.MyProject.Forms.frmPPMStars, false, true);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the frmG2Stars list as an MDI child.
        /// </summary>
        private void MenuItemG2VStars_Click(object sender, EventArgs e)
        {
            // Sun like g2v stars
            try
            {
                DisplayForm(My.MyProject.Forms.frmG2Stars, false, true);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the objects-by-constellation list as an MDI child.
        /// </summary>
        private void MenuItemObjectsByConstellation_Click(object sender, EventArgs e)
        {
            // Objects by constellation
            try
            {
                DisplayForm(My.MyProject.Forms.frmConstObjectsList, false, true);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the quasars list as an MDI child.
        /// </summary>
        private void MenuItemQuasars_Click(object sender, EventArgs e)
        {
            // Quasars
            try
            {
                DisplayForm(My.MyProject.Forms.frmQuasars, false, true);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the meteor showers list as an MDI child.
        /// </summary>
        private void MenuItemMeteorShowers_Click(object sender, EventArgs e)
        {
            // Meteor showers
            try
            {
                DisplayForm(My.MyProject.Forms.frmMeteorShowers, false, true);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the observation list as an MDI child.
        /// </summary>
        private void MenuItemMaintainMyObservationList_Click(object sender, EventArgs e)
        {
            // Observation list
            try
            {
                DisplayForm(My.MyProject.Forms.frmObservationList, false, true);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the sun and moon presence form as an MDI child, which hides the logo.
        /// </summary>
        private void MenuItemSunAndMoonPresence_Click(object sender, EventArgs e)
        {
            // Sun arnd moon presence
            try
            {
                DisplayForm(My.MyProject.Forms.FrmSunMoonPresence, false, true);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the planetary presence form as an MDI child.
        /// </summary>
        private void MenuItemPlanetaryPresence_Click(object sender, EventArgs e)
        {
            // Planetary presence
            try
            {
                DisplayForm(My.MyProject.Forms.FrmPlanetaryPresence, false, true);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the clocks form as an MDI child.
        /// </summary>
        private void MenuItemShowClocks_Click(object sender, EventArgs e)
        {
            // Clocks
            try
            {
                DisplayForm(My.MyProject.Forms.frmClocks, false, true);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void MenuItemPreferences_Click(object sender, EventArgs e)
        {
            // Preferences
            try
            {
                // The preferences dialog is modal, so the refreshes below read the values it left
                // in globalSettings. The logo is not recentred.
                DisplayForm(My.MyProject.Forms.frmPreferences, false, false, true);
                SetTelescopeMenu();
                SetTelescopeMenu();
                // The sun and moon are computed again for today with the location and time zone
                // just saved.
                ShowMDITodaysSunAndMoon(DateTime.Today);
                // The location label is rebuilt from the same settings.
                ShowMDILocationTimeConfig();
                // The background is redrawn at the current size, with any new colours or gradient
                // switch.
                DrawGradiantBackgroundImage();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void MenuItemTelescopeConnectionASCOM_Click(object sender, EventArgs e)
        {
            // ASCOM Telescope connection
            try
            {
                My.MyProject.Forms.frmScopeConnection.ShowDialog();
            }
            catch (Exception ex)
            {
                // Every exception from the connection dialog is reported with the ASCOM install
                // hint, whatever its cause.
                AwbMsg.MsgFatal("An error has been encountered attempting to access ASCOM components. Have you installed the ASCOM platform?" + "\r\n" + "\r\n" + ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void MenuItemPageSetup_Click(object sender, EventArgs e)
        {
            // Printing the selected form
            try
            {
                // Points the dialog at pd, so the choices made are stored in pd's default page
                // settings and used by preview and print.
                prtPageSetup.Document = pd;
                prtPageSetup.ShowDialog();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Toggles the flag that pd_PrintPage reads at the next preview or print.
        /// </summary>
        private void MenuItemScaleToFitPage_Click(object sender, EventArgs e)
        {
            // Changing printing to use all the page
            try
            {
                MenuItemScaleToFitPage.Checked = !(MenuItemScaleToFitPage.Checked);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Does nothing when there is no other visible form to capture, after the message from
        /// GetFormImageForPrinting.
        /// </summary>
        private void MenuItemPrintPreview_Click(object sender, EventArgs e)
        {
            // Print preview of the selected form
            try
            {
                if (GetFormImageForPrinting())
                {
                    // Attached after the capture, so the preview's PrintPage run draws the fresh
                    // image.
                    prtPreview.Document = pd;
                    prtPreview.ShowDialog();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void MenuItemPrint_Click(object sender, EventArgs e)
        {
            // Printing the selected form
            try
            {
                if (GetFormImageForPrinting())
                {
                    using (var PD = new PrintDialog())
                    {
                        PD.AllowSelection = true;
                        PD.AllowSomePages = true;
                        // Set on every print, before the dialog reads the document.
                        pd.DocumentName = "AstroWorkBench";
                        PD.Document = pd;
                        if (PD.ShowDialog() == DialogResult.OK)
                        {
                            // Mono's preview leaves its own controller on pd, which would take
                            // this print too; the printer's controller is put back first.
                            pd.PrintController = new PrintControllerWithStatusDialog(new StandardPrintController());
                            pd.Print();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void MenuItemHelpPdf_Click(object sender, EventArgs e)
        {
            // Help manual
            try
            {
                // Disposing the Process releases only its handle. The opened viewer keeps running.
                using (Process fileopener = new Process())
                {
                    // On .NET 8, UseShellExecute defaults to false. It must be true for the shell
                    // to open a document with its associated program. The relative name is
                    // resolved against the current working directory.
                    ProcessStartInfo startInfo = ShellOpenInfo("AWBStarChartsHelp.pdf");
                    fileopener.StartInfo = startInfo;
                    fileopener.Start();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the web address through the same launcher that the help file uses.
        /// </summary>
        private void MenuItemAstroWorkBenchWebSite_Click(object sender, EventArgs e)
        {
            // Astroworkbench web site
            try
            {
                using (Process fileopener = new Process())
                {
                    // The address string goes to the shell, or to xdg-open, exactly as written.
                    ProcessStartInfo startInfo = ShellOpenInfo("www.starmap-software.example");
                    fileopener.StartInfo = startInfo;
                    fileopener.Start();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens a document or address with the desktop's program for it. Mono off Windows runs
        /// a shell-executed name itself instead of handing it on, so there xdg-open is started
        /// with it.
        /// </summary>
        private static ProcessStartInfo ShellOpenInfo(string pDocument)
        {
            // Every current Windows reports Win32NT, so only other systems take the xdg-open path.
            if (Environment.OSVersion.Platform == PlatformID.Win32NT)
                return new ProcessStartInfo(pDocument) { UseShellExecute = true, Verb = "open" };
            // With UseShellExecute false, xdg-open is started directly as a program and receives
            // the document name as its only argument.
            return new ProcessStartInfo("xdg-open", pDocument) { UseShellExecute = false };
        }

        /// <summary>
        /// A new about form is made for each click, so nothing from an earlier showing carries
        /// over.
        /// </summary>
        private void MenuItemAbout_Click(object sender, EventArgs e)
        {
            // About
            try
            {
                // A form shown with ShowDialog is hidden, not disposed, when closed. The using
                // declaration disposes it after the dialog returns.
                using var frm = new frmAbout();
                frm.ShowDialog();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// No try/catch, so an exception here goes up to the application's own unhandled-exception
        /// handling.
        /// </summary>
        private void MenuItemDev_Click(object sender, EventArgs e)
        {
            // Center on M97 and open form
            var dRA = (float)calc.HmsToDecimal(11, 14, 48.0d);
            var dDec = (float)calc.HmsToDecimal(55, 1, 9.0d);
            UCAC4Utils.showUCAC4Form(dRA, dDec, DateTime.Now, DateTime.Now, false, UCAC4Utils.invokeFrom.starChart);
        }

        private void MainMenuToolStrip_ItemClicked(object sender, ToolStripItemClickedEventArgs e)
        {

        }

        private void saveSettingsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Writes defaults and then reloads them. The status strip, background and telescope
            // menu keep their earlier values until they are next refreshed.
            globalSettings.ResetAllToDefaultValues();
            globalSettings.InitGlobals();
        }

        /// <summary>
        /// Only reloads settings. The status strip, background and telescope menu keep their values
        /// until their own refresh runs.
        /// </summary>
        private void loadSettingsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            globalSettings.InitGlobals();
        }

        private void variableStarsBestToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Variable stars
            try
             {
                // A new instance is made on each click, so repeated clicks open several windows.
                // This repeats DisplayForm's child steps without the maximise option.
                var frm = new frmVariableStarsBest();
                // Parented before Show, so the form opens inside this window and not as a separate
                // top-level one.
                frm.MdiParent = this;
                LogoPanel.Visible = false;
                FieldValidation.UtlChangeCursor(0);
                frm.Show();
                FieldValidation.UtlChangeCursor(1);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }

        private void doubleStarsBestOfToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Double stars
            try
             {
                // As above: a new window on each click, parented to this form, with the logo
                // hidden.
                var frm = new frmDoubleStarsBest();
                // Parented before Show, like the variable stars form, so it opens inside this
                // window.
                frm.MdiParent = this;
                LogoPanel.Visible = false;
                FieldValidation.UtlChangeCursor(0);
                frm.Show();
                FieldValidation.UtlChangeCursor(1);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodInfo.GetCurrentMethod().Name);
            }
        }
    }

}
