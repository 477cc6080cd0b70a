/*
 * A modal dialog that adds or edits one NGC or IC deep-sky record. The caller sets mInvocationMode
 * and, when editing, the public m-fields before showing the form. Load copies those fields into
 * the controls. OK runs every XMLHelper check and copies the control values back into the fields
 * before closing. The caller then reads mOK and the fields. The KeyPress handlers filter
 * keystrokes so that numeric boxes take only digits or real-number characters.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using System.Reflection;
using EvroRio;

namespace astro
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	public partial class frmAddNewNGCBest : Form
	{
		
		/// <summary>
		/// Supplies every field check used by validateAllFields, plus the duplicate-record lookup.
		/// </summary>
		private readonly XMLHelper xmh = new XMLHelper();

        /// <summary>
        /// "ADD" selects add mode; any other value, including null, makes Load treat the form as an
        /// edit of the values already in the m-fields.
        /// </summary>
        public string mInvocationMode;
        /// <summary>
        /// Set true only by OK after validation passes and false by Cancel, so the caller can tell
        /// a save from a cancel.
        /// </summary>
        public bool mOK;
        public string mngcoric;
        public int mNbr;
        public string mconstCode;
        public string mName;
        public string mtype;
        public int mraHrs;
        public int mraMins;
        public double mraSecs;
        public string mdecSign;
        public int mdecDegs;
        public int mdecMins;
        public double mdecSecs;
        public string mmagnitude;
        public string msize;
        public string mCaldwellNbr;
        public string mMessierNbr;
        public string mNotes;

		public frmAddNewNGCBest()
		{
			InitializeComponent();
		}

		/// <summary>
		/// In add mode only the defaults are set: NGC and north declination. In edit mode the
		/// catalogue and number are locked, because they identify the record being edited.
		/// </summary>
		private void frmAddNewNGCBest_Load(object sender, EventArgs e)
		{
			this.txtStatus.Text = "Enter all mandatory (*) fields and click OK, or Cancel to quit without saving";
			
			// SET UP TITLE ETC
			if (this.mInvocationMode == "ADD")
			{
				// nothing to do other than to set up default
				this.Text = "Add new best NGC record";
				this.rbDecNorth.Checked = true;
                this.cbNGCorIC.Text = "NGC";
            }
			
			else
			{
				// load from parameters
				this.Text = "Edit best NGC record";
				// Only "N" maps to NGC; any other code shows as IC, mirroring the "N"/"I" values
				// that OK writes back.
				if (mngcoric == "N") {
                    this.cbNGCorIC.Text = "NGC";
                }
				else {
                    this.cbNGCorIC.Text = "IC";
                }
                this.txtName.Text = this.mName;
                this.txtConstCode.Text = this.mconstCode;
                this.txtObjectType.Text = this.mtype;
                this.txtNbr.Text = this.mNbr.ToString();
                this.txtRAHrs.Text = this.mraHrs.ToString();
                this.txtRAMins.Text = this.mraMins.ToString();
                this.txtRASecs.Text = this.mraSecs.ToString();
				// Only "+" selects North; any other sign, including null, selects South.
				if (this.mdecSign == "+") {
                    this.rbDecNorth.Checked = true;
                }
				else {
                    this.rbDecSouth.Checked = true;
                }
                this.txtDecDegs.Text = this.mdecDegs.ToString();
                this.txtDecMins.Text = this.mdecMins.ToString();
                this.txtDecSecs.Text = this.mdecSecs.ToString();
                this.txtMag.Text = this.mmagnitude;
                this.txtSize.Text = this.msize;
                this.txtCaldwellNbr.Text = this.mCaldwellNbr;
                this.txtMessierNbr.Text = this.mMessierNbr;
                this.txtNotes.Text = this.mNotes;
				
				this.cbNGCorIC.Enabled = false;
				// number is read only - can't change it without deleting
				this.txtNbr.ReadOnly = true;
			}
			
		}
		
		/// <summary>
		/// Shared by the integer boxes: RA hours and minutes, Dec degrees and minutes, number,
		/// Caldwell and Messier. Setting Handled to true discards the keystroke whenever
		/// UtlNumericOnly returns 0.
		/// </summary>
		private void txtRAHrs_KeyPress(object sender, KeyPressEventArgs e)
		{
			int KeyAscii = e.KeyChar;
			try
			{
				if (FieldValidation.UtlNumericOnly((short) KeyAscii, false) == 0)
				{
					// clear it
					e.Handled = true;
				}
				else
				{
					// keep it
					e.Handled = false;
				}
			}
			catch (Exception ex)
			{
				// signal fatal error
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}
		
		/// <summary>
		/// Shared by magnitude and both seconds boxes, which accept real values such as 12.5, so
		/// UtlRealOnly is used instead of the integer filter.
		/// </summary>
		private void txtMag_KeyPress(object sender, KeyPressEventArgs e)
		{
			int KeyAscii = e.KeyChar;
			try
			{
				if (FieldValidation.UtlRealOnly((short) KeyAscii, false) == 0)
				{
					// clear it
					e.Handled = true;
				}
				else
				{
					// keep it
					e.Handled = false;
				}
			}
			catch (Exception ex)
			{
				// signal fatal error
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}
		
		private void btnComstLOV_Click(object sender, EventArgs e)
		{
			try
			{
                // The LOV dialog returns its chosen code in OutParams[1]. An empty result, for
                // example on cancel, leaves the typed code unchanged.
                using (var LOVform = new FrmLOV(FrmLOV.LOVtype.constellation))
                {
                    LOVform.ShowDialog();
                    if (!string.IsNullOrEmpty(LOVform.OutParams[1]))
                    {
                        this.txtConstCode.Text = LOVform.OutParams[1];
                    }
                }
                this.txtConstCode.Focus();
            }
			catch (Exception ex)
			{
				// signal fatal error
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}
		
		private void btnObjectTypeLOV_Click(object sender, EventArgs e)
		{
			try
			{
                using (var LOVform = new FrmLOV(FrmLOV.LOVtype.NGCObjectType))
                {
                    LOVform.ShowDialog();
                    if (!string.IsNullOrEmpty(LOVform.OutParams[1]))
                    {
                        this.txtObjectType.Text = LOVform.OutParams[1];
                    }
                }
                this.txtObjectType.Focus();
            }
			catch (Exception ex)
			{
				// signal fatal error
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}
		
		/// <summary>
		/// The form stays open when validation fails, so the user can correct the entries and press
		/// OK again.
		/// </summary>
		private void btnOK_Click(object sender, EventArgs e)
		{
			// validate fields and if ok assign to properties
			try
			{
				if (validateAllFields())
				{
					this.mOK = true;
					if (cbNGCorIC.Text == "NGC")
					{
						this.mngcoric = "N";
					}
					else
					{
						this.mngcoric = "I";
					}
					this.mName = txtName.Text;
                    this.mconstCode = this.txtConstCode.Text;
                    this.mtype = this.txtObjectType.Text;
                    this.mNbr = Convert.ToInt32(this.txtNbr.Text);
                    this.mraHrs = Convert.ToInt32(this.txtRAHrs.Text);
                    this.mraMins = Convert.ToInt32(this.txtRAMins.Text);
                    this.mraSecs = Convert.ToDouble(this.txtRASecs.Text);
                    this.mdecDegs = Convert.ToInt32(this.txtDecDegs.Text);
                    this.mdecMins = Convert.ToInt32(this.txtDecMins.Text);
                    this.mdecSecs = Convert.ToDouble(this.txtDecSecs.Text);
					// The sign is stored apart from the degrees, so a southern declination such as
					// -5° 30' is kept as sign "-", degrees 5 and minutes 30.
					if (this.rbDecSouth.Checked)
					{
                        this.mdecSign = "-";
                    }
					else
					{
                        this.mdecSign = "+";
                    }
                    this.mmagnitude = this.txtMag.Text;
                    this.msize = this.txtSize.Text;
                    this.mCaldwellNbr = this.txtCaldwellNbr.Text;
                    this.mMessierNbr = this.txtMessierNbr.Text;
                    this.mNotes = this.txtNotes.Text;


                    // close the form

                    this.Close();
				}
			}
			catch (Exception ex)
			{
				// signal fatal error
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}
		
		private bool validateAllFields()
		{
			try 
            {
				// The non-short-circuit & makes every check run even after one fails, rather than
				// stopping at the first bad field.
				if (xmh.isNGCNbrGood(this.txtNbr.Text) & xmh.isConstCodeGood(this.txtConstCode.Text, true) & xmh.isDSOTypeGood(this.txtObjectType.Text) & xmh.isRAGood(this.txtRAHrs.Text, this.txtRAMins.Text, this.txtRASecs.Text) & xmh.isDecGood(this.txtDecDegs.Text, this.txtDecMins.Text, this.txtDecSecs.Text) & xmh.isMagGood(this.txtMag.Text) & xmh.isSizeGood(this.txtSize.Text) & xmh.isMsrNbrGood(this.txtMessierNbr.Text) & xmh.IsCaldwellNbrGood(this.txtCaldwellNbr.Text))
				{
					// The duplicate lookup runs only when adding; in edit mode the catalogue and
					// number cannot change, so the record already exists by design.
					if (this.mInvocationMode == "ADD") 
                    {
						// adding so check record doesn't already exist
						if (xmh.checkNGCObjectNotPreset(this.cbNGCorIC.Text, this.txtNbr.Text))
						{
							return true;
						}
						return false;
					}
					else
					{
						return true;
					}
				}
				return false;
			}
			catch (Exception ex)
			{
				// signal fatal error
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				// Any exception during validation counts as a failed validation, so OK never saves
				// after an error.
				return false;
			}
		}
		
		/// <summary>
		/// Shows the message both in the read-only status line and in a message box.
		/// </summary>
		private void showError(string pErrMsg)
		{
			this.txtStatus.Text = pErrMsg;
			AwbMsg.MsgOK(pErrMsg, "");
		}
		
		private void btnCancel_Click(object sender, EventArgs e)
		{
			// close the form
			try
			{
				// The designer also gives this button a Cancel DialogResult; mOK is cleared as
				// well, so the caller can rely on the flag alone.
				this.mOK = false;
				this.Close();
			}
			catch (Exception ex)
			{
				// signal fatal error
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

        private void txtRAHrs_TextChanged(object sender, EventArgs e)
        {

        }

    }
}
