/*
 * Shows a fixed-size dialog, built in code rather than by the designer, that takes a right
 * ascension and a declination as separate whole, minute and second boxes. Each box filters
 * keystrokes as they are typed. On OK the parts are checked and converted to decimal values, and
 * the form closes. The caller shows the form, then reads mOK before it uses mReturnRA or
 * mReturnDec, because both keep 0 unless OK succeeds.
 */
using System;
using System.Drawing;
using System.Globalization;
using System.Reflection;
using System.Windows.Forms;
using EvroRio;

namespace astro
{
    /// <summary>
    /// Asks for an RA (h m s) and a Dec (sign, d m s). OK checks both with the same rules as the
    /// object records (XMLHelper) and, when they pass, sets mOK with mReturnRA in hours and
    /// mReturnDec in degrees; Cancel leaves mOK false.
    /// </summary>
    public partial class frmGetRADec : Form
    {
        /// <summary>
        /// Set just before Close on OK and on Cancel, so it is final once the form has closed.
        /// </summary>
        public bool mOK;
        public double mReturnRA;
        public double mReturnDec;

        /// <summary>
        /// Each dialog gets its own instances; the OK handler uses them for checking and
        /// converting.
        /// </summary>
        private readonly XMLHelper xmh = new XMLHelper();
        private readonly Calculatiions calc = new Calculatiions();

        /// <summary>
        /// Assigned in InitializeComponent below and nowhere else.
        /// </summary>
        internal TextBox txtRAHrs, txtRAMins, txtRASecs, txtDecDegs, txtDecMins, txtDecSecs;
        internal RadioButton rbDecNorth, rbDecSouth;
        internal Button btnOK, btnCancel;

        public frmGetRADec()
        {
            InitializeComponent();
        }

        /// <summary>
        /// AcceptButton and CancelButton send Enter to the OK handler and Escape to the Cancel
        /// handler. The whole-number boxes take two characters and the seconds boxes take four, so
        /// a value such as "59.5" fits.
        /// </summary>
        private void InitializeComponent()
        {
            SuspendLayout();
            var lblRA = new Label { Name = "lblRA", Text = "RA (h m s):", AutoSize = true, Location = new Point(12, 18) };
            var lblDec = new Label { Name = "lblDec", Text = "Dec (d m s):", AutoSize = true, Location = new Point(12, 52) };
            txtRAHrs = numberBox("txtRAHrs", 110, 15, 2, false);
            txtRAMins = numberBox("txtRAMins", 145, 15, 2, false);
            txtRASecs = numberBox("txtRASecs", 180, 15, 4, true);
            txtDecDegs = numberBox("txtDecDegs", 110, 49, 2, false);
            txtDecMins = numberBox("txtDecMins", 145, 49, 2, false);
            txtDecSecs = numberBox("txtDecSecs", 180, 49, 4, true);
            rbDecNorth = new RadioButton { Name = "rbDecNorth", Text = "+ (N)", Checked = true, Location = new Point(235, 49), Size = new Size(60, 24) };
            rbDecSouth = new RadioButton { Name = "rbDecSouth", Text = "- (S)", Location = new Point(298, 49), Size = new Size(60, 24) };
            btnOK = new Button { Name = "btnOK", Text = "OK", Location = new Point(190, 90), Size = new Size(75, 28) };
            btnCancel = new Button { Name = "btnCancel", Text = "Cancel", Location = new Point(275, 90), Size = new Size(75, 28) };
            btnOK.Click += btnOK_Click;
            btnCancel.Click += btnCancel_Click;
            Controls.AddRange(new Control[] { lblRA, txtRAHrs, txtRAMins, txtRASecs, lblDec, txtDecDegs, txtDecMins, txtDecSecs, rbDecNorth, rbDecSouth, btnOK, btnCancel });
            AcceptButton = btnOK;
            CancelButton = btnCancel;
            ClientSize = new Size(365, 130);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "frmGetRADec";
            StartPosition = FormStartPosition.CenterParent;
            Text = "Enter RA and Dec";
            ResumeLayout(false);
            PerformLayout();
        }

        /// <summary>
        /// Seconds boxes are wider and allow a decimal point. The handler captures pDecimals, and
        /// when the FieldValidation helper returns 0 it sets Handled, which drops that keystroke.
        /// </summary>
        private TextBox numberBox(string pName, int pX, int pY, int pMaxLength, bool pDecimals)
        {
            var box = new TextBox { Name = pName, Location = new Point(pX, pY), Size = new Size(pDecimals ? 45 : 30, 22), MaxLength = pMaxLength };
            box.KeyPress += (sender, e) =>
            {
                short key = (short)e.KeyChar;
                e.Handled = (pDecimals ? FieldValidation.UtlRealOnly(key, false) : FieldValidation.UtlNumericOnly(key, false)) == 0;
            };
            return box;
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            try
            {
                // Single & so that each check runs and reports its own problem.
                if (xmh.isRAGood(txtRAHrs.Text, txtRAMins.Text, txtRASecs.Text) &
                    xmh.isDecGood(txtDecDegs.Text, txtDecMins.Text, txtDecSecs.Text))
                {
                    // Seconds are parsed with the invariant culture, so "." is the decimal
                    // separator whatever the user's locale.
                    mReturnRA = calc.HmsToDecimal(Convert.ToInt32(txtRAHrs.Text), Convert.ToInt32(txtRAMins.Text), Convert.ToDouble(txtRASecs.Text, CultureInfo.InvariantCulture));
                    mReturnDec = calc.HmsToDecimal(Convert.ToInt32(txtDecDegs.Text), Convert.ToInt32(txtDecMins.Text), Convert.ToDouble(txtDecSecs.Text, CultureInfo.InvariantCulture));
                    // The degree box holds only the magnitude, so the sign from the radio buttons
                    // is applied after conversion.
                    if (rbDecSouth.Checked)
                    {
                        mReturnDec = -mReturnDec;
                    }
                    mOK = true;
                    Close();
                }
            }
            catch (Exception ex)
            {
                // The form stays open with mOK unchanged, so the user can correct the entries and
                // try again.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            try
            {
                // The Close call raises no result of its own, so the caller relies only on this
                // flag.
                mOK = false;
                Close();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
