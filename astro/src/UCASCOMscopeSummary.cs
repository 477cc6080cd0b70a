/*
 * Shows a telescope mount's state as eight caption and value label pairs under a title. The
 * constructor lays out the labels and ends by calling init, which shows a no-connection title and
 * dashes; showASCOMSummary later fills in the values in caption order. Both methods report
 * exceptions through AwbMsg.MsgFatal.
 */
using System;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using EvroRio;

namespace astro
{
    /// <summary>
    /// The charts' panel of the mount's state: RA, Dec, Alt, Az and whether it is at home, parked,
    /// tracking or slewing. init() blanks it (no connection); showASCOMSummary fills it.
    /// </summary>
    public partial class UCASCOMscopeSummary : UserControl
    {
        /// <summary>
        /// This order decides which showASCOMSummary argument lands in which value label.
        /// </summary>
        private static readonly string[] captions = { "RA", "Dec", "Alt", "Az", "At home", "Parked", "Tracking", "Slewing" };
        private readonly Label lblTitle = new Label();
        private readonly Label[] lblValues = new Label[captions.Length];

        public UCASCOMscopeSummary()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Each row sits 22 px below the last, starting at y 28, so the eighth row starts at y 182.
        /// </summary>
        private void InitializeComponent()
        {
            SuspendLayout();
            ForeColor = Color.White;
            lblTitle.Name = "lblTitle";
            lblTitle.Text = "ASCOM scope";
            lblTitle.Location = new Point(4, 4);
            lblTitle.AutoSize = true;
            Controls.Add(lblTitle);
            for (int i = 0; i < captions.Length; i++)
            {
                var caption = new Label { Name = "lblCaption" + i, Text = captions[i], AutoSize = true, Location = new Point(4, 28 + i * 22) };
                lblValues[i] = new Label { Name = "lblValue" + i, AutoSize = true, Location = new Point(80, 28 + i * 22) };
                Controls.Add(caption);
                Controls.Add(lblValues[i]);
            }
            Name = "UCASCOMscopeSummary";
            Size = new Size(186, 220);
            ResumeLayout(false);
            PerformLayout();
            init();
        }

        public void init()
        {
            try
            {
                lblTitle.Text = "ASCOM scope: no connection";
                foreach (var lbl in lblValues)
                {
                    lbl.Text = "-";
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        public void showASCOMSummary(string pRA, string pDec, string pAlt, string pAz, bool pAtHome, bool pParked, bool pTracking, bool pSlewing)
        {
            try
            {
                lblTitle.Text = "ASCOM scope";
                // Keep these in the same order and count as captions, since value i goes to label
                // i.
                string[] values = { pRA, pDec, pAlt, pAz, yesNo(pAtHome), yesNo(pParked), yesNo(pTracking), yesNo(pSlewing) };
                for (int i = 0; i < values.Length; i++)
                {
                    lblValues[i].Text = values[i];
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private static string yesNo(bool pValue)
        {
            return pValue ? "Yes" : "No";
        }
    }
}
