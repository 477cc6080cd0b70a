/*
 * A modal dialog that adds or edits one meteor shower record and hands the result back through its
 * public fields. The caller sets mInvocationMode and, when editing, the other m* fields before
 * showing the form, and the load handler copies them into the controls. OK runs every field check
 * and, only when all pass, writes the control values back into those fields, sets mOK to true and
 * closes. Cancel sets mOK to false and closes, so the caller reads mOK and the fields once the
 * form has closed.
 */
using System;

namespace astro;

public partial class frmAddNewMeteorShower : System.Windows.Forms.Form
{
    /// <summary>
    /// Only "ADD" gives an empty form; any other value, including null, is treated as an edit and
    /// fills the controls from the fields below.
    /// </summary>
    public string mInvocationMode;
    public bool mOK;
    public string mName;
    public int mDateOfMaxDay;
    public int mDateOfMaxMonth;
    public int mZHR;
    public string mConstCode;
    public int mRaHrs;
    public int mRaMins;
    public string mDecSign;
    public int mDecDegs;
    public string mNotes;
    /// <summary>
    /// Does the constellation code, RA and declination checks on the raw text of the boxes.
    /// </summary>
    private readonly XMLHelper xmlh = new XMLHelper();

    public frmAddNewMeteorShower()
    {
        InitializeComponent();
    }

    private void frmAddNewMyObject_Load(object sender, System.EventArgs e)
    {
        txtStatus.Text = "Enter all mandatory fields (*) and click Save, or Cancel to quit without saving";

        if (mInvocationMode == "ADD")
        {
            this.Text = "Add new meteor shower";
        }
        else
        {
            this.Text = "Edit meteor shower";

            // populate with passed data
            txtName.Text = mName;
            txtDateMaxDay.Text = mDateOfMaxDay.ToString();
            txtDateMaxMonth.Text = mDateOfMaxMonth.ToString();
            txtConstCode.Text = mConstCode;
            txtZHR.Text = mZHR.ToString();
            txtRAHrs.Text = mRaHrs.ToString();
            txtRAMins.Text = mRaMins.ToString();
            txtNotes.Text = mNotes;

            // Only "+" selects North; any other sign, including null or empty, selects South.
            if (mDecSign == "+")
                rbDecNorth.Checked = true;
            else
                rbDecSouth.Checked = true;

            txtDecDegs.Text = mDecDegs.ToString();
        }
    }

    private void btnOK_Click(object sender, System.EventArgs e)
    {
        try
        {
            if (validateAllFields())
            {
                mOK = true;

                // update public vars for retrieval on closing form
                mName = txtName.Text;
                mConstCode = txtConstCode.Text;
                mRaHrs = Convert.ToInt32(txtRAHrs.Text);
                mRaMins = Convert.ToInt32(txtRAMins.Text);
                mDateOfMaxDay = Convert.ToInt32(txtDateMaxDay.Text);
                mDateOfMaxMonth = Convert.ToInt32(txtDateMaxMonth.Text);
                mZHR = Convert.ToInt32(txtZHR.Text);
                mNotes = txtNotes.Text;
                if (rbDecNorth.Checked)
                    mDecSign = "+";
                else
                    mDecSign = "-";
                mDecDegs = Convert.ToInt32(txtDecDegs.Text);
                this.Close();
            }
        }
        catch (Exception ex)
        {
            EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    private void btnCancel_Click(object sender, System.EventArgs e)
    {
        try
        {
            mOK = false;
            this.Close();
        }
        catch (Exception ex)
        {
            EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    private bool validateAllFields()
    {
        try
        {
            // The non-short-circuit & runs every check even after one fails, so each failing check
            // in this class shows its own message in turn. The order is name, constellation, ZHR,
            // RA, Dec, then date.
            if (isNameGood() & xmlh.isConstCodeGood(txtConstCode.Text, true) & isZHRGood()
                & xmlh.isRAGood(txtRAHrs.Text, txtRAMins.Text, "0")
                & xmlh.isDecGood(txtDecDegs.Text, "0", "0") & isDateOfMaxGood())

                return true;
            return false;
        }
        catch (Exception ex)
        {
            EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
        // Reached only when one of the checks threw and the exception was reported.
        return false;
    }

    private bool isNameGood()
    {
        try
        {
            if (txtName.Text.Length == 0)
            {
                showError("Meteor shower name is mandatory");
                txtName.Focus();
                return false;
            }

            return true;
        }
        catch (Exception ex)
        {
            EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
        return false;
    }

    private bool isZHRGood()
    {
        try
        {
            if (txtZHR.Text.Length == 0)
            {
                showError("ZHR is mandatory");
                txtZHR.Focus();
                return false;
            }

            // Key filtering and MaxLength 4 keep the text short and numeric, so "0" fails and
            // "9999" passes; text that still does not convert throws and is reported by the catch
            // below.
            if (!valIntRange(1, 9999, Convert.ToInt32(txtZHR.Text)))
            {
                showError("ZHR Hours must be between 1 and 9999");
                txtZHR.Focus();
                return false;
            }

            return true;
        }
        catch (Exception ex)
        {
            EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
        return false;
    }

    private bool isDateOfMaxGood()
    {
        try
        {
            // A single | checks both lengths, so an empty day or an empty month gives the same
            // message, and focus goes to the day box.
            if (txtDateMaxDay.Text.Length == 0 | txtDateMaxMonth.Text.Length == 0)
            {
                showError("Max date (day and month) is mandatory");
                txtDateMaxDay.Focus();
                return false;
            }

            if (!valIntRange(1, 31, Convert.ToInt32(txtDateMaxDay.Text)))
            {
                showError("Max day must be between 1 and 31");
                txtDateMaxDay.Focus();
                return false;
            }

            if (!valIntRange(1, 12, Convert.ToInt32(txtDateMaxMonth.Text)))
            {
                showError("Max month must be between 1 and 12");
                txtDateMaxMonth.Focus();
                return false;
            }


            // now test for a valid date combination
            try
            {
                // The DateTime constructor throwing is the test, and testDate is never read. Year
                // 2021 is not a leap year, so 29 with month 2 is rejected, and so is 31 with month
                // 4.
                DateTime testDate = new(2021,
                    Convert.ToInt32(txtDateMaxMonth.Text),
                    Convert.ToInt32(txtDateMaxDay.Text));
            }
            catch
            {
                showError("Invalid day and month combination for max date");
                txtDateMaxMonth.Focus();
                return false;
            }

            return true;
        }
        catch (Exception ex)
        {
            EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
        return false;
    }

    private void txtRAHrs_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
    {
        char chrAscii = e.KeyChar;
        try
        {
            // Shared by the RA hours and minutes, ZHR, Dec degrees, day and month boxes. A result
            // of 0 sets Handled, which discards the typed character; any other result lets it
            // through.
            switch (EvroRio.FieldValidation.UtlNumericOnly((short)chrAscii, false))
            {
                case 0:
                    {
                        e.Handled = true;
                        break;
                    }

                default:
                    {
                        e.Handled = false;
                        break;
                    }
            }
        }
        catch (Exception ex)
        {
            EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    private void btnComstLOV_Click(object sender, System.EventArgs e)
    {
        try
        {
            // Whatever is at index 1 of OutParams after the list closes is copied into the code
            // box; null or empty leaves the current code as it is.
            using var f = new FrmLOV(FrmLOV.LOVtype.constellation);
            f.ShowDialog();
            if (!string.IsNullOrEmpty(f.OutParams[1]))
            {
                txtConstCode.Text = f.OutParams[1];
            }
            txtConstCode.Focus();
        }
        catch (Exception ex)
        {
            EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    private static bool valIntRange(int pLow, int pHigh, int pVal)
    {
        // Both bounds are inclusive: valIntRange(1, 12, 12) is true and valIntRange(1, 12, 13) is
        // false.
        if (pVal < pLow | pVal > pHigh) return false;
        return true;
    }

    private void showError(string pErrMsg)
    {
        // The status box keeps the last error after the message box is dismissed.
        txtStatus.Text = pErrMsg;
        EvroRio.AwbMsg.MsgOK(pErrMsg, "");
    }
}
