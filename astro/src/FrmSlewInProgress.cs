/*
 * Shows the target and live telescope position while the mount slews, then closes itself once the
 * mount stops slewing. The caller sets mTargetRA (hours) and mTargetDec (degrees) before showing
 * the form. The Shown handler then polls on the UI thread, pumping messages so the cancel button's
 * handler can run between polls.
 */
using ASCOM.Common.DeviceInterfaces;
using ASCOM.Tools;
using EvroRio;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;

namespace astro
{
    public partial class FrmSlewInProgress
    {
        /// <summary>
        /// Set only after abortSlew returns without throwing. It is read once the poll loop ends to
        /// decide whether to show the cancel message.
        /// </summary>
        private bool mSlewAborted;
        public double mTargetRA;
        public double mTargetDec;
        public double mStartRA;
        public double mStartDec;
        private readonly Utilities util = new();

        public FrmSlewInProgress()
        {
            InitializeComponent();
        }

        private void BtnAbortSlew_Click(object sender, EventArgs e)
        {
            try
            {
                // The abort is issued before the flag is set, so a failed abort leaves the flag
                // false and no cancel message appears.
                scopeCtl.abortSlew();
                mSlewAborted = true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void FrmSlewInProgress_Shown(object sender, EventArgs e)
        {
            try
            {
                double distDeg;
                txtCurrentDec.Clear();
                txtCurrentRA.Clear();
                PbSlewProgress.Minimum = 0;
                PbSlewProgress.Maximum = 100;
                PbSlewProgress.Value = 0;
                txtTargetRA.Text = Utilities.HoursToHMS(mTargetRA);
                txtTargetDec.Text = Utilities.DegreesToDMS(mTargetDec);
                // Each pass takes about 200 ms plus the position query. The two DoEvents calls let
                // clicks and repaints through during this otherwise blocking loop.
                while (scopeCtl.gTelescope.Slewing)
                {
                    scopeCtl.ScopePosition scopePos = scopeCtl.getPositionFromASCOM();
                    txtCurrentDec.Text = scopePos.DecStr;
                    txtCurrentRA.Text = scopePos.RAStr;
                    distDeg = scopeCtl.distBetweenTwoRADec(scopePos.RADbl, scopePos.DecDbl, mTargetRA, mTargetDec);
                    txtDistDegs.Text = distDeg.ToString("000.00");
                    // Steps 0, 10, ... 90, then 100 is reset to 0, so the bar cycles rather than
                    // measuring real progress.
                    PbSlewProgress.Value += 10;
                    if (PbSlewProgress.Value == PbSlewProgress.Maximum)
                    {
                        PbSlewProgress.Value = PbSlewProgress.Minimum;
                    }

                    Application.DoEvents();
                    Thread.Sleep(100);
                    Application.DoEvents();
                    Thread.Sleep(100);
                }

                if (mSlewAborted)
                {
                    AwbMsg.MsgOK("Slew cancelled", "");
                }
                // Slew complete
                Close();
            }
            catch (Exception ex)
            {
                // Any failure while polling stops the mount before the error is reported.
                scopeCtl.abortSlew();
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            finally
            {
                Close();
            }
        }

        private void FrmSlewInProgress_Load(object sender, EventArgs e)
        {
        }

        private void TmrScopePosition_Tick(object sender, EventArgs e)
        {
        }
    }
}
