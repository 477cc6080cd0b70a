/*
 * A dialog that adds or edits one object record, exchanging data with its caller through public
 * fields. The caller sets mInvocationMode and, for an edit, the m-fields before showing it; Load
 * copies those fields into the controls unless the mode is "ADD". OK runs every field check, then
 * copies the controls back into the fields, sets mOK and closes, while Cancel clears mOK, so the
 * caller should read mOK before trusting the fields. The two lookup buttons open FrmLOV lists to
 * fill the constellation code and object type boxes.
 */
using EvroRio;
using System;
using System.Globalization;
using System.Windows.Forms;

namespace astro
{



    public partial class frmAddNewMyObject
    {


        /// <summary>
        /// Only the exact value "ADD" leaves the controls blank; any other value, null included,
        /// makes Load treat the form as an edit and copy the m-fields in.
        /// </summary>
        public string mInvocationMode;
        /// <summary>
        /// Set true only in btnOK_Click after validation passes; btnCancel_Click sets it false.
        /// </summary>
        public bool mOK;
        public string mDesignation;
        public string mConstCode;
        public string mType;
        public int mRaHrs;
        public int mRaMins;
        public int mRASecs;
        /// <summary>
        /// On load "+" selects North and any other value selects South; OK writes back only "+" or
        /// "-".
        /// </summary>
        public string mDecSign;
        public int mDecDegs;
        public int mDecMins;
        public int mDecSecs;
        /// <summary>
        /// When the magnitude box is left empty, OK does not overwrite this, so it keeps whatever
        /// value it had before, 0 for a fresh form.
        /// </summary>
        public double mMag;
        public string mSize;
        public string mDistance;
        public string mImagingNotes;
        public string mObservationNotes;

        /// <summary>
        /// Supplies every per-field check in validateAllFields except the name check.
        /// </summary>
        private readonly XMLHelper xmh;

        public frmAddNewMyObject() : base()
        {
            xmh = new XMLHelper();
            InitializeComponent();
        }

        private double GetMMag()
        {
            return mMag;
        }

        private void frmAddNewMyObject_Load(object sender, EventArgs e)
        {
            txtStatus.Text = "Enter all mandatory (*) fields and click OK, or Cancel to quit without saving";

            // Returning here skips the copy below, so in add mode the boxes start empty and North
            // stays checked from the designer setting.
            if (mInvocationMode == "ADD")
            {
                Text = "Add new my object record";
                return;
            }
            Text = "Edit my object record";

            txtDesignation.Text = mDesignation;
            txtConstCode.Text = mConstCode;
            txtObjectType.Text = mType;
            // Values appear unpadded, so 5 minutes shows as "5" rather than "05".
            txtRAHrs.Text = mRaHrs.ToString();
            txtRAMins.Text = mRaMins.ToString();
            txtRASecs.Text = mRASecs.ToString();
            if (mDecSign == "+")
            {
                rbDecNorth.Checked = true;
            }
            else
            {
                rbDecSouth.Checked = true;
            }

            txtDecDegs.Text = mDecDegs.ToString();
            txtDecMins.Text = mDecMins.ToString();
            txtDecSecs.Text = mDecSecs.ToString();
            // Invariant culture keeps a dot as the decimal separator, matching the invariant parse
            // in btnOK_Click, so 6.5 round-trips as "6.5" on any locale.
            txtMag.Text = mMag.ToString(CultureInfo.InvariantCulture);
            txtSize.Text = mSize;
            txtDistance.Text = mDistance;
            txtObservationNotes.Text = mObservationNotes;
            txtImagingNotes.Text = mImagingNotes;
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            try
            {
                // The Convert calls below rely on the checks having accepted the text; any
                // exception they raise is reported by the catch and the form stays open.
                if (validateAllFields())
                {
                    mOK = true;
                    mDesignation = txtDesignation.Text;
                    mConstCode = txtConstCode.Text;
                    mType = txtObjectType.Text;
                    mRaHrs = Convert.ToInt32(txtRAHrs.Text);
                    mRaMins = Convert.ToInt32(txtRAMins.Text);
                    mRASecs = Convert.ToInt32(txtRASecs.Text);
                    if (rbDecNorth.Checked)
                    {
                        mDecSign = "+";
                    }
                    else
                    {
                        mDecSign = "-";
                    }

                    mDecDegs = Convert.ToInt32(txtDecDegs.Text);
                    mDecMins = Convert.ToInt32(txtDecMins.Text);
                    mDecSecs = Convert.ToInt32(txtDecSecs.Text);
                    if (txtMag.Text.Length > 0)
                    {
                        mMag = Convert.ToDouble(txtMag.Text, CultureInfo.InvariantCulture);
                    }

                    mSize = txtSize.Text;
                    mDistance = txtDistance.Text;
                    mObservationNotes = txtObservationNotes.Text;
                    mImagingNotes = txtImagingNotes.Text;
                    Close();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The form's CancelButton is this button, so pressing Escape also ends up here.
        /// </summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            try
            {
                mOK = false;
                Close();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private bool validateAllFields()
        {
            try
            {
                // The single & evaluates every check even after one fails, instead of stopping at
                // the first failure as && would.
                if (isDesignationGood() &                     // all fields must be good results
                    xmh.isConstCodeGood(txtConstCode.Text, true) &
                    xmh.isDSOTypeGood(txtObjectType.Text) &
                    xmh.isRAGood(txtRAHrs.Text, txtRAMins.Text, txtRASecs.Text) &
                    xmh.isDecGood(txtDecDegs.Text, txtDecMins.Text, txtDecSecs.Text) &
                    xmh.isMagGood(txtMag.Text) &
                    xmh.isSizeGood(txtSize.Text))
                {
                    return true;
                }

                return false;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
                return false;
            }
        }

        private bool isDesignationGood()
        {
            try
            {
                // Only an empty name fails; a name of spaces is accepted.
                if (txtDesignation.Text.Length == 0)
                {
                    AwbMsg.MsgOK("Name is mandatory", "");
                    txtDesignation.Focus();
                    return false;
                }

                return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
                return false;
            }
        }

        /// <summary>
        /// Shared by all six RA and Dec boxes. A zero result from UtlNumericOnly marks the key
        /// handled so the character never reaches the box; MaxLength 2 on each box caps the entry
        /// at two characters.
        /// </summary>
        private void txtRAHrs_KeyPress(object sender, KeyPressEventArgs e)
        {
            int KeyAscii = e.KeyChar;
            try
            {
                if (FieldValidation.UtlNumericOnly((short)KeyAscii, false) == 0)
                {
                    e.Handled = true;
                }
                else
                {
                    e.Handled = false;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void btnComstLOV_Click(object sender, EventArgs e)
        {
            try
            {
                var frmLOV = new FrmLOV(FrmLOV.LOVtype.constellation);
                using (frmLOV)
                {
                    frmLOV.ShowDialog();
                    // OutParams[1] carries the chosen code; if it is null or empty, as when
                    // nothing was picked, the current text is left as it was.
                    if (!string.IsNullOrEmpty(frmLOV.OutParams[1]))
                    {
                        txtConstCode.Text = frmLOV.OutParams[1];
                    }
                }

                // Focus returns to the code box whether or not a value was chosen.
                txtConstCode.Focus();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void btnObjectTypeLOV_Click(object sender, EventArgs e)
        {
            try
            {
                // Same pattern as the constellation lookup, but with the object type list filling
                // txtObjectType.
                var objLov = new FrmLOV(FrmLOV.LOVtype.ObservationListObjectType);
                using (objLov)
                {
                    objLov.ShowDialog();
                    if (!string.IsNullOrEmpty(objLov.OutParams[1]))
                    {
                        txtObjectType.Text = objLov.OutParams[1];
                    }
                }

                txtObjectType.Focus();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Wired to the hours box TextChanged event but takes no action.
        /// </summary>
        private void txtRAHrs_TextChanged(object sender, EventArgs e)
        {
        }
    }

}
