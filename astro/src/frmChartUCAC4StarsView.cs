using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using System.Reflection;
using System.Windows.Forms;
using EvroRio;
using ObneFen;
using RalroMex;

namespace astro
{
    /// <summary>
    /// The UCAC4 stars of the search box (globalSettings.UCAC4SearchBoxSize*Degrees) around a centre,
    /// drawn by magnitude, with the CCD field of view at the centre when the settings ask for it.
    /// Opened non-modal by UCAC4Utils.showUCAC4Form.
    /// </summary>
    public partial class frmChartUCAC4StarsView : Form
    {
        public frmChartUCAC4StarsView()
        {
            InitializeComponent();
        }

        public UCAC4Utils.invokeFrom mInvokedFrom;
        public bool mConstSpan0Hrs;
        /// <summary>Centre RA in hours and Dec in degrees; from the main menu the saved centre is used.</summary>
        public float mRACentre;
        public float mDecCentre;
        public double mFOVdegrees;
        public bool mUCAC4showCCDFOV;
        /// <summary>CCD field of view in arc minutes.</summary>
        public int mUCAC4showCCDFOVX;
        public int mUCAC4showCCDFOVY;

        private readonly DrawGraphics gGraphics = new();
        private readonly DrawConstObject dco = new();
        private readonly Calculatiions calc = new();
        private Bitmap gbmpChart;
        private bool gfrmLoading = true;
        private const int GRID_MARGIN = 20;
        private double gPxlsPerDegree;
        private int gCentreX;
        private int gCentreY;
        /// <summary>
        /// This view's own copy of the loaded stars: another view loads the shared starsUCAC4 anew.
        /// </summary>
        private ChartObjectsDataSets.AllUCAC4StarPositions[] gStars = new ChartObjectsDataSets.AllUCAC4StarPositions[0];
        private int gTotalStars;

        private void frmChartUCAC4StarsView_Load(object sender, EventArgs e)
        {
            try
            {
                if (mInvokedFrom == UCAC4Utils.invokeFrom.mainMenu)
                {
                    mRACentre = (float)globalSettings.UCAC4mainMenuRA;
                    mDecCentre = (float)globalSettings.UCAC4mainMenuDec;
                }

                nudRA.Value = (decimal)mRACentre;
                nudDec.Value = (decimal)mDecCentre;
                loadStars();
                gfrmLoading = false;
                drawAll();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void loadStars()
        {
            try
            {
                Cursor.Current = Cursors.WaitCursor;
                gTotalStars = Math.Max(UCAC4Utils.getUCAC4stars(mRACentre, mDecCentre), 0);
                if (gTotalStars > 0)
                    gStars = (ChartObjectsDataSets.AllUCAC4StarPositions[])ChartObjectsDataSets.starsUCAC4.pos.Clone();
                // A box that crosses 0h holds RA near 24h and near 0h, which CalcXandYfromRADec
                // brings to the same side of the centre.
                double halfWidthHrs = mFOVdegrees / 2d / Math.Cos(mDecCentre * Math.PI / 180d) / 15d;
                mConstSpan0Hrs = mRACentre - halfWidthHrs < 0d || mRACentre + halfWidthHrs >= 24d;
                Cursor.Current = Cursors.Default;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void drawAll()
        {
            int x = 0;
            int y = 0;
            try
            {
                if (gfrmLoading || pbChart.Width < 1 || pbChart.Height < 1)
                    return;
                // Mono paints a 24bpp image on a window as black; the other charts use this format too.
                gbmpChart = new Bitmap(pbChart.Width, pbChart.Height, PixelFormat.Format32bppPArgb);
                gGraphics.SetGraphicsObject(gbmpChart);
                dco.SetGraphicsObject(gbmpChart, globalSettings.getDSOdrawingSizes());
                gGraphics.ValrilinClear(globalSettings.ColourChartBackground);
                // The search box is square on the sky and drawn square in the largest size that fits.
                int boxSize = Math.Min(pbChart.Width, pbChart.Height) - GRID_MARGIN * 2;
                gPxlsPerDegree = boxSize / mFOVdegrees;
                gCentreX = pbChart.Width / 2;
                gCentreY = pbChart.Height / 2;

                for (int i = 0; i < gTotalStars; i++)
                {
                    CalcXandYfromRADec(gStars[i].RA, gStars[i].Dec, ref x, ref y);
                    dco.DrawUCAC4Star(Convert.ToInt32(gStars[i].MagVisual), x, y);
                }

                gGraphics.ValrilinEmptyRectangle(gCentreX - boxSize / 2, gCentreY - boxSize / 2, boxSize, boxSize, globalSettings.ColourChartGridAxisLines);
                if (mUCAC4showCCDFOV)
                {
                    int ccdWidth = (int)Math.Round(mUCAC4showCCDFOVX / 60d * gPxlsPerDegree);
                    int ccdHeight = (int)Math.Round(mUCAC4showCCDFOVY / 60d * gPxlsPerDegree);
                    gGraphics.ValrilinEmptyRectangle(gCentreX - ccdWidth / 2, gCentreY - ccdHeight / 2, ccdWidth, ccdHeight, globalSettings.ColourChartGridRADecLines);
                }

                int raHr = 0, raMin = 0, decDeg = 0, decMin = 0;
                double raSec = 0d, decSec = 0d;
                calc.DecimalToHMS(mRACentre, ref raHr, ref raMin, ref raSec);
                calc.DecimalToHMS(Math.Abs(mDecCentre), ref decDeg, ref decMin, ref decSec);
                lblInfo.Text = string.Format(CultureInfo.InvariantCulture, "{0}h {1:00}m {2:00}s  {3}{4}° {5:00}' {6:00}\"  FOV {7:0.00}°  {8} stars",
                    raHr, raMin, Math.Floor(raSec), mDecCentre < 0 ? "-" : "+", decDeg, decMin, Math.Floor(decSec), mFOVdegrees, gTotalStars);
                pbChart.Image = gbmpChart;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void CalcXandYfromRADec(double pRA, double pDec, ref int pX, ref int pY)
        {
            double dRA = pRA - mRACentre;
            if (mConstSpan0Hrs)
            {
                if (dRA > 12d)
                    dRA -= 24d;
                else if (dRA < -12d)
                    dRA += 24d;
            }

            // East (larger RA) is to the left, as the sky is seen; RA is shortened by cos(Dec) at
            // the centre, as the search box is.
            pX = (int)Math.Round(gCentreX - dRA * 15d * Math.Cos(mDecCentre * Math.PI / 180d) * gPxlsPerDegree);
            pY = (int)Math.Round(gCentreY - (pDec - mDecCentre) * gPxlsPerDegree);
        }

        private void btnShow_Click(object sender, EventArgs e)
        {
            try
            {
                mRACentre = (float)nudRA.Value;
                mDecCentre = (float)nudDec.Value;
                // A centre entered in the view opened from the main menu is kept for next time.
                if (mInvokedFrom == UCAC4Utils.invokeFrom.mainMenu)
                    globalSettings.SetUCAC4MainMenuRADEC(mRACentre, mDecCentre);
                loadStars();
                drawAll();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void frmChartUCAC4StarsView_SizeChanged(object sender, EventArgs e)
        {
            try
            {
                if (WindowState != FormWindowState.Minimized)
                    drawAll();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
