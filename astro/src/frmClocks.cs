/*
 * Shows a small fixed-size black tool window filled by a UCclocks control, whose timer gets its
 * period from the saved setting and is started when the form loads.
 */
using System;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using EvroRio;

namespace astro
{
    /// <summary>
    /// Observation Utilities > Clocks: the UCclocks control (local, UTC and local sidereal time),
    /// refreshed every StarchartsShowClocksRefreshSecs seconds.
    /// </summary>
    public partial class frmClocks : Form
    {
        internal UCclocks UCclocks;

        public frmClocks()
        {
            InitializeComponent();
        }

        private void InitializeComponent()
        {
            UCclocks = new UCclocks();
            SuspendLayout();
            // 
            // UCclocks
            // 
            UCclocks.BackColor = Color.Black;
            UCclocks.Dock = DockStyle.Fill;
            UCclocks.Location = new Point(0, 0);
            UCclocks.Name = "UCclocks";
            UCclocks.TabIndex = 0;
            // 
            // frmClocks
            // 
            BackColor = Color.Black;
            ClientSize = new Size(136, 80);
            Controls.Add(UCclocks);
            FormBorderStyle = FormBorderStyle.FixedToolWindow;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "frmClocks";
            Text = "Clocks";
            Load += new EventHandler(frmClocks_Load);
            ResumeLayout(false);
        }

        private void frmClocks_Load(object sender, EventArgs e)
        {
            try
            {
                // init runs before the timer is enabled, so no tick can arrive before it.
                UCclocks.init();
                // The refresh period is set in whole seconds in Preferences.
                UCclocks.tmrClocks.Interval = globalSettings.StarchartsShowClocksRefreshSecs * 1000;
                // A setting of 0 gives an interval of 0, which the Windows Forms timer rejects
                // with an exception that the catch below reports.
                UCclocks.tmrClocks.Enabled = true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
