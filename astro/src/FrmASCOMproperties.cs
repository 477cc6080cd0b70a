/*
 * Shows a one-time, read-only snapshot of the connected telescope driver's identity, capabilities,
 * rates, optics and site, all read from the telescope object reached through scopeCtl.
 * InitializeComponent builds the controls and wires the Load handler. Load then checks the
 * connection and, only when connected, calls PopulateCapabilities and then PopulateSiteInfo. Both
 * methods write straight into the controls and report their own failures through
 * EvroRio.AwbMsg.MsgFatal. Nothing writes back to the driver.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace astro
{
    /// <summary>
    /// Read-only view of the connected mount's driver properties. Checkboxes have AutoCheck off and
    /// textboxes are ReadOnly, so the user cannot change what the driver reported.
    /// </summary>
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public class FrmASCOMproperties : System.Windows.Forms.Form
    {
        /// <summary>
        /// Disposed in Dispose only when it is non-null.
        /// </summary>
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// Holds every capability checkbox plus the two offset-rate textboxes. Moving a control in
        /// or out of it changes which coordinates its Location is measured from.
        /// </summary>
        internal GroupBox GroupBox7;
        internal CheckBox cbCanMoveDecAxis;
        internal CheckBox cbCanMoveRAAxis;
        internal CheckBox cbDoesRefraction;
        /// <summary>
        /// Sits on the same row as cbCanSetRARate, so the flag and the current rate read as one
        /// line.
        /// </summary>
        internal TextBox txtRARate;
        internal TextBox txtDecRate;
        internal CheckBox cbCanUnpark;
        internal CheckBox cbCanSyncAltAz;
        internal CheckBox cbCanSync;
        internal CheckBox cbCanSlewAsync;
        internal CheckBox cbCanSlewAltAzAsync;
        internal CheckBox cbCanSlewAltAz;
        internal CheckBox cbCanSlew;
        internal CheckBox cbCanSetTracking;
        /// <summary>
        /// Its label text ends in a colon because txtRARate, to its right, shows the rate value
        /// that goes with it.
        /// </summary>
        internal CheckBox cbCanSetRARate;
        internal CheckBox cbCanSetPierSide;
        internal CheckBox cbCanSetPark;
        internal CheckBox cbCanSetGuideRates;
        internal CheckBox cbCanSetDecRate;
        internal CheckBox cbCanPulseGuide;
        internal CheckBox cbCanPark;
        internal CheckBox cbCanFindHome;
        internal Label Label45;
        internal TextBox txtFocalLength;
        internal Label Label44;
        internal TextBox txtDriverName;
        internal Label Label43;
        internal TextBox txtDriverInfo;
        internal Label Label42;
        internal TextBox txtElevation;
        internal Label Label40;
        internal Label Label13;
        internal Label Label41;
        internal TextBox txtDescription;
        internal TextBox txtDecSlewRange;
        internal Label Label26;
        /// <summary>
        /// Built by concatenation in PopulateCapabilities. At 74 pixels wide, a long range string
        /// shows only in part at a time.
        /// </summary>
        internal TextBox txtRaSlewRange;
        internal Label Label14;
        internal Label Label27;
        internal TextBox txtDriverVersion;
        /// <summary>
        /// The "degs/sec" labels at x 882 on this row and the Dec guide-rate row give the unit,
        /// because the value itself carries none.
        /// </summary>
        internal TextBox txtGuideRateRA;
        internal Label lblElevation;
        internal Label Label21;
        internal Label Label15;
        internal TextBox txtGuideRateDec;
        internal TextBox txtInterfaceVersion;
        internal Label Label23;
        internal TextBox txtEquatorialSystem;
        internal TextBox txtApertureArea;
        internal Label Label16;
        internal Label Label22;
        internal Label Label17;
        internal TextBox txtAlignmentMode;
        internal TextBox txtLongitude;
        internal Label Label18;
        internal TextBox txtLatitude;
        internal Label Label24;
        internal Label Label25;
        internal TextBox txtApertureDiameter;
        internal Label lblLongitude;

        // UserForm remarks: In the code, an undefined property (ie: refraction) means that
        // the property will not be accessible - it is not a null value
        public FrmASCOMproperties()
        {
            // Must run before Load fires: it creates every control the populate methods write to
            // and attaches FrmASCOMproperties_Load.
            InitializeComponent();
        }

        /// <summary>
        /// Reads the mount only once, when the form loads. The values are not refreshed while the
        /// dialog stays open.
        /// </summary>
        private void FrmASCOMproperties_Load(object sender, EventArgs e)
        {
            // The populate methods catch their own exceptions, so this handler mainly covers
            // isConnected and the notice call.
            try
            {
                // With no connection only the notice is shown. The form still opens with every
                // field empty.
                if (!scopeCtl.isConnected())
                {
                    EvroRio.AwbMsg.MsgOK("The scope must be connected to read the ASCOM properties", "");
                }
                else
                {
                    // Capabilities are read before the site fields. A failure part-way through
                    // still leaves the earlier fields filled and the later ones empty.
                    PopulateCapabilities();
                    // Each populate method catches its own errors, so a failure while reading
                    // capabilities still lets the site fields load.
                    PopulateSiteInfo();
                }
            }
            catch (Exception ex)
            {
                // MethodBase.GetCurrentMethod names the handler that failed, so the message shows
                // where it came from.
                EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Fills driver identity, capability flags, rates, optics, alignment, coordinate system and
        /// slew ranges from the current telescope.
        /// </summary>
        private void PopulateCapabilities()
        {
            // populate capabilities checkboxes
            try
            {
                // Only refraction and optics have their own fallback. Any other driver property
                // that throws jumps to the outer catch, and every field after it stays empty.
                txtDriverInfo.Text = scopeCtl.gTelescope.DriverInfo;
                // The identity fields are read in order. If, for example, DriverVersion throws,
                // Name and every field after it stay blank.
                txtDescription.Text = scopeCtl.gTelescope.Description;
                txtDriverVersion.Text = scopeCtl.gTelescope.DriverVersion;
                txtInterfaceVersion.Text = scopeCtl.gTelescope.InterfaceVersion.ToString();
                txtDriverName.Text = scopeCtl.gTelescope.Name;

                // Setting Checked from code still works although AutoCheck is off. AutoCheck only
                // stops a user's click from toggling the box.
                cbCanFindHome.Checked = scopeCtl.gTelescope.CanFindHome;
                cbCanPark.Checked = scopeCtl.gTelescope.CanPark;
                cbCanPulseGuide.Checked = scopeCtl.gTelescope.CanPulseGuide;
                cbCanSetDecRate.Checked = scopeCtl.gTelescope.CanSetDeclinationRate;
                cbCanSetGuideRates.Checked = scopeCtl.gTelescope.CanSetGuideRates;
                cbCanSetPark.Checked = scopeCtl.gTelescope.CanSetPark;
                cbCanSetPierSide.Checked = scopeCtl.gTelescope.CanSetPierSide;
                cbCanSetRARate.Checked = scopeCtl.gTelescope.CanSetRightAscensionRate;
                cbCanSetTracking.Checked = scopeCtl.gTelescope.CanSetTracking;
                cbCanSlew.Checked = scopeCtl.gTelescope.CanSlew;
                cbCanSlewAltAz.Checked = scopeCtl.gTelescope.CanSlewAltAz;
                cbCanSlewAltAzAsync.Checked = scopeCtl.gTelescope.CanSlewAltAzAsync;
                cbCanSlewAsync.Checked = scopeCtl.gTelescope.CanSlewAsync;
                cbCanSync.Checked = scopeCtl.gTelescope.CanSync;
                cbCanSyncAltAz.Checked = scopeCtl.gTelescope.CanSyncAltAz;
                cbCanUnpark.Checked = scopeCtl.gTelescope.CanUnpark;
                // Primary is the RA axis and Secondary the Dec axis, matching the checkbox names.
                cbCanMoveRAAxis.Checked = scopeCtl.gTelescope.CanMoveAxis(ASCOM.Common.DeviceInterfaces.TelescopeAxis.Primary);
                cbCanMoveDecAxis.Checked = scopeCtl.gTelescope.CanMoveAxis(ASCOM.Common.DeviceInterfaces.TelescopeAxis.Secondary);
                
                // N6 gives six decimals with the current culture's separators, so 0.0041781 shows
                // as "0.004178".
                txtDecRate.Text = scopeCtl.gTelescope.DeclinationRate.ToString("N6");
                txtRARate.Text = scopeCtl.gTelescope.RightAscensionRate.ToString("N6");
                


                // A driver that does not implement DoesRefraction throws rather than returning a
                // value, so it gets its own try. The box then shows unchecked and the rest of the
                // dialog still fills in.
                try
                {
                    cbDoesRefraction.Checked = scopeCtl.gTelescope.DoesRefraction;
                }
                catch (Exception ex2)
                {
                    cbDoesRefraction.Checked = false;
                }

                // FocalLength and ApertureDiameter come from the driver in metres and are scaled
                // by 1000 to match the "(mm)" labels, so 0.2 m shows as 200. ApertureArea is left
                // in square metres. If any of the three throws, all three show "Not Supported",
                // even one that was already filled.
                try
                {
                    txtFocalLength.Text = (scopeCtl.gTelescope.FocalLength * 1000.0).ToString();
                    // Not scaled and not formatted, so it shows the full default ToString digits
                    // of the square-metre value in the current culture.
                    txtApertureArea.Text = scopeCtl.gTelescope.ApertureArea.ToString();
                    txtApertureDiameter.Text = ((scopeCtl.gTelescope.ApertureDiameter * 1000.0)).ToString();
                }
                catch (Exception ex3)
                {
                    txtApertureArea.Text = "Not Supported";
                    txtApertureDiameter.Text = "Not Supported";
                    txtFocalLength.Text = "Not Supported";
                }

                // Any value outside the three listed modes shows "Unknown" rather than leaving the
                // box empty.
                switch (scopeCtl.gTelescope.AlignmentMode)
                {
                    // Each case only picks a display string. The enum value itself is not kept
                    // anywhere on the form.
                    case ASCOM.Common.DeviceInterfaces.AlignmentMode.AltAz:
                        {
                            txtAlignmentMode.Text = "Altitude-Azimuth";
                            break;
                        }

                    case ASCOM.Common.DeviceInterfaces.AlignmentMode.GermanPolar:
                        {
                            txtAlignmentMode.Text = "Equatorial (German)";
                            break;
                        }

                    case ASCOM.Common.DeviceInterfaces.AlignmentMode.Polar:
                        {
                            txtAlignmentMode.Text = "Equatorial (Polar)";
                            break;
                        }

                    default:
                        {
                            txtAlignmentMode.Text = "Unknown";
                            break;
                        }
                }

                // Read outside the inner trys, so a throw here leaves the guide rates and both
                // slew ranges empty.
                switch (scopeCtl.gTelescope.EquatorialSystem)
                {
                    case ASCOM.Common.DeviceInterfaces.EquatorialCoordinateType.B1950:
                        {
                            txtEquatorialSystem.Text = "Epoch 1950";
                            break;
                        }

                    case ASCOM.Common.DeviceInterfaces.EquatorialCoordinateType.J2000:
                        {
                            txtEquatorialSystem.Text = "Epoch 2000";
                            break;
                        }

                    case ASCOM.Common.DeviceInterfaces.EquatorialCoordinateType.J2050:
                        {
                            txtEquatorialSystem.Text = "Epoch 2050";
                            break;
                        }

                    case ASCOM.Common.DeviceInterfaces.EquatorialCoordinateType.Topocentric:
                        {
                            txtEquatorialSystem.Text = "Local Topocentric";
                            break;
                        }

                    // Other and any unlisted value both show the same text.
                    case ASCOM.Common.DeviceInterfaces.EquatorialCoordinateType.Other:
                        {
                            txtEquatorialSystem.Text = "Custom or unknown";
                            break;
                        }

                    default:
                        {
                            txtEquatorialSystem.Text = "Custom or unknown";
                            break;
                        }
                }

                // Same N6 formatting as the offset rates, so a guide rate of 0.0020889 shows as
                // "0.002089".
                txtGuideRateDec.Text = scopeCtl.gTelescope.GuideRateDeclination.ToString("N6");
                txtGuideRateRA.Text = scopeCtl.gTelescope.GuideRateRightAscension.ToString("N6");
                // Both rate collections are fetched before either box is cleared. If the Dec call
                // throws, the RA box keeps what it had, which is empty on first load.
                ASCOM.Common.DeviceInterfaces.IAxisRates RateRA = scopeCtl.gTelescope.AxisRates(ASCOM.Common.DeviceInterfaces.TelescopeAxis.Primary);
                ASCOM.Common.DeviceInterfaces.IAxisRates RateDec = scopeCtl.gTelescope.AxisRates(ASCOM.Common.DeviceInterfaces.TelescopeAxis.Secondary);

                // The range boxes are cleared first because both loops only append. If the driver
                // reports no ranges, the box shows just "degs/sec".
                txtRaSlewRange.Text = "";
                // Clearing matters only if this method runs more than once on the same form. Load
                // calls it once.
                txtDecSlewRange.Text = "";

                // Each range adds "min to max " before the unit. Minimum uses the default ToString
                // while Maximum is rounded to two decimals, so 0 to 4 gives "0 to 4.00 degs/sec".
                // Several ranges are joined on one line.
                foreach (ASCOM.Common.DeviceInterfaces.IRate range in RateRA)
                    txtRaSlewRange.Text = txtRaSlewRange.Text + range.Minimum + " to " + range.Maximum.ToString("N2") + " ";
                // With two Dec ranges of 0 to 2 and 3 to 4, the box reads "0 to 2.00 3 to 4.00
                // degs/sec". There is no separator between ranges except the trailing space.
                foreach (ASCOM.Common.DeviceInterfaces.IRate range1 in RateDec)
                    txtDecSlewRange.Text = txtDecSlewRange.Text + range1.Minimum + " to " + range1.Maximum.ToString("N2") + " ";
                txtRaSlewRange.Text = txtRaSlewRange.Text + "degs/sec";
                txtDecSlewRange.Text = txtDecSlewRange.Text + "degs/sec";
            }
            catch (Exception ex)
            {
                // GetCurrentMethod resolves to PopulateCapabilities here, so the message names
                // this method rather than the Load handler.
                EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Fills site latitude, longitude and elevation from the current telescope.
        /// </summary>
        private void PopulateSiteInfo()
        {
            // populate Site Information textboxes
            try
            {
                // Latitude and longitude arrive in decimal degrees and are shown as degrees,
                // minutes and seconds.
                txtLatitude.Text = ASCOM.Tools.Utilities.DegreesToDMS(scopeCtl.gTelescope.SiteLatitude);
                // Each value goes through DegreesToDMS separately. A throw on latitude skips
                // longitude and elevation as well.
                txtLongitude.Text = ASCOM.Tools.Utilities.DegreesToDMS(scopeCtl.gTelescope.SiteLongitude);
                // Uses the default ToString with no unit. The "Site Elevation:" label shows no
                // unit either.
                txtElevation.Text = scopeCtl.gTelescope.SiteElevation.ToString();
            }
            catch (Exception ex)
            {
                // Reports under the name PopulateSiteInfo. A failure here does not undo the
                // capability fields already shown.
                EvroRio.AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void txtApertureArea_TextChanged(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Marks the method as non-user code, so the debugger steps over it by default.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            // The finally block makes base.Dispose run even if components.Dispose throws, so the
            // form's own handle is still released.
            try
            {
                // Releases only the designer components when called from Dispose, not from the
                // finalizer.
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        /// <summary>
        /// Creates every control, sets AutoCheck off on the checkboxes and ReadOnly on the
        /// textboxes, and adds them to GroupBox7 or the form while layout is suspended. The form
        /// icon comes from the "$this.Icon" resource. The Load handler is attached last, still
        /// before the form is shown, so it fires normally. Layout is resumed on the group box first
        /// and then on the form.
        /// </summary>
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FrmASCOMproperties));
            this.GroupBox7 = new GroupBox();
            this.cbCanMoveDecAxis = new CheckBox();
            this.cbCanMoveRAAxis = new CheckBox();
            this.cbDoesRefraction = new CheckBox();
            this.txtRARate = new TextBox();
            this.txtDecRate = new TextBox();
            this.cbCanUnpark = new CheckBox();
            this.cbCanSyncAltAz = new CheckBox();
            this.cbCanSync = new CheckBox();
            this.cbCanSlewAsync = new CheckBox();
            this.cbCanSlewAltAzAsync = new CheckBox();
            this.cbCanSlewAltAz = new CheckBox();
            this.cbCanSlew = new CheckBox();
            this.cbCanSetTracking = new CheckBox();
            this.cbCanSetRARate = new CheckBox();
            this.cbCanSetPierSide = new CheckBox();
            this.cbCanSetPark = new CheckBox();
            this.cbCanSetGuideRates = new CheckBox();
            this.cbCanSetDecRate = new CheckBox();
            this.cbCanPulseGuide = new CheckBox();
            this.cbCanPark = new CheckBox();
            this.cbCanFindHome = new CheckBox();
            this.Label45 = new Label();
            this.txtFocalLength = new TextBox();
            this.Label44 = new Label();
            this.txtDriverName = new TextBox();
            this.Label43 = new Label();
            this.txtDriverInfo = new TextBox();
            this.Label42 = new Label();
            this.txtElevation = new TextBox();
            this.Label40 = new Label();
            this.Label13 = new Label();
            this.Label41 = new Label();
            this.txtDescription = new TextBox();
            this.txtDecSlewRange = new TextBox();
            this.Label26 = new Label();
            this.txtRaSlewRange = new TextBox();
            this.Label14 = new Label();
            this.Label27 = new Label();
            this.txtDriverVersion = new TextBox();
            this.txtGuideRateRA = new TextBox();
            this.lblElevation = new Label();
            this.Label21 = new Label();
            this.Label15 = new Label();
            this.txtGuideRateDec = new TextBox();
            this.txtInterfaceVersion = new TextBox();
            this.Label23 = new Label();
            this.txtEquatorialSystem = new TextBox();
            this.txtApertureArea = new TextBox();
            this.txtApertureArea.TextChanged += new EventHandler(this.txtApertureArea_TextChanged);
            this.Label16 = new Label();
            this.Label22 = new Label();
            this.Label17 = new Label();
            this.txtAlignmentMode = new TextBox();
            this.txtLongitude = new TextBox();
            this.Label18 = new Label();
            this.txtLatitude = new TextBox();
            this.Label24 = new Label();
            this.Label25 = new Label();
            this.txtApertureDiameter = new TextBox();
            this.lblLongitude = new Label();
            this.GroupBox7.SuspendLayout();
            this.SuspendLayout();
            //
            // GroupBox7
            //
            this.GroupBox7.Controls.Add(this.cbCanMoveDecAxis);
            this.GroupBox7.Controls.Add(this.cbCanMoveRAAxis);
            this.GroupBox7.Controls.Add(this.cbDoesRefraction);
            this.GroupBox7.Controls.Add(this.txtRARate);
            this.GroupBox7.Controls.Add(this.txtDecRate);
            this.GroupBox7.Controls.Add(this.cbCanUnpark);
            this.GroupBox7.Controls.Add(this.cbCanSyncAltAz);
            this.GroupBox7.Controls.Add(this.cbCanSync);
            this.GroupBox7.Controls.Add(this.cbCanSlewAsync);
            this.GroupBox7.Controls.Add(this.cbCanSlewAltAzAsync);
            this.GroupBox7.Controls.Add(this.cbCanSlewAltAz);
            this.GroupBox7.Controls.Add(this.cbCanSlew);
            this.GroupBox7.Controls.Add(this.cbCanSetTracking);
            this.GroupBox7.Controls.Add(this.cbCanSetRARate);
            this.GroupBox7.Controls.Add(this.cbCanSetPierSide);
            this.GroupBox7.Controls.Add(this.cbCanSetPark);
            this.GroupBox7.Controls.Add(this.cbCanSetGuideRates);
            this.GroupBox7.Controls.Add(this.cbCanSetDecRate);
            this.GroupBox7.Controls.Add(this.cbCanPulseGuide);
            this.GroupBox7.Controls.Add(this.cbCanPark);
            this.GroupBox7.Controls.Add(this.cbCanFindHome);
            this.GroupBox7.Location = new Point(11, 233);
            this.GroupBox7.Margin = new Padding(4);
            this.GroupBox7.Name = "GroupBox7";
            this.GroupBox7.Padding = new Padding(4);
            this.GroupBox7.Size = new Size(930, 183);
            this.GroupBox7.TabIndex = 17;
            this.GroupBox7.TabStop = false;
            this.GroupBox7.Text = "Capabilities (can the mount...)";
            //
            // cbCanMoveDecAxis
            //
            this.cbCanMoveDecAxis.AutoCheck = false;
            this.cbCanMoveDecAxis.AutoSize = true;
            this.cbCanMoveDecAxis.Location = new Point(697, 47);
            this.cbCanMoveDecAxis.Margin = new Padding(4);
            this.cbCanMoveDecAxis.Name = "cbCanMoveDecAxis";
            this.cbCanMoveDecAxis.Size = new Size(116, 20);
            this.cbCanMoveDecAxis.TabIndex = 32;
            this.cbCanMoveDecAxis.Text = "Move Dec Axis";
            this.cbCanMoveDecAxis.UseVisualStyleBackColor = true;
            //
            // cbCanMoveRAAxis
            //
            this.cbCanMoveRAAxis.AutoCheck = false;
            this.cbCanMoveRAAxis.AutoSize = true;
            this.cbCanMoveRAAxis.Location = new Point(697, 26);
            this.cbCanMoveRAAxis.Margin = new Padding(4);
            this.cbCanMoveRAAxis.Name = "cbCanMoveRAAxis";
            this.cbCanMoveRAAxis.Size = new Size(110, 20);
            this.cbCanMoveRAAxis.TabIndex = 31;
            this.cbCanMoveRAAxis.Text = "Move RA Axis";
            this.cbCanMoveRAAxis.UseVisualStyleBackColor = true;
            //
            // cbDoesRefraction
            //
            this.cbDoesRefraction.AutoCheck = false;
            this.cbDoesRefraction.AutoSize = true;
            this.cbDoesRefraction.Location = new Point(551, 26);
            this.cbDoesRefraction.Margin = new Padding(4);
            this.cbDoesRefraction.Name = "cbDoesRefraction";
            this.cbDoesRefraction.Size = new Size(87, 20);
            this.cbDoesRefraction.TabIndex = 30;
            this.cbDoesRefraction.Text = "Refraction";
            this.cbDoesRefraction.UseVisualStyleBackColor = true;
            //
            // txtRARate
            //
            this.txtRARate.Location = new Point(219, 148);
            this.txtRARate.Margin = new Padding(4);
            this.txtRARate.Name = "txtRARate";
            this.txtRARate.ReadOnly = true;
            this.txtRARate.Size = new Size(101, 22);
            this.txtRARate.TabIndex = 29;
            //
            // txtDecRate
            //
            this.txtDecRate.Location = new Point(218, 119);
            this.txtDecRate.Margin = new Padding(4);
            this.txtDecRate.Name = "txtDecRate";
            this.txtDecRate.ReadOnly = true;
            this.txtDecRate.Size = new Size(101, 22);
            this.txtDecRate.TabIndex = 28;
            //
            // cbCanUnpark
            //
            this.cbCanUnpark.AutoCheck = false;
            this.cbCanUnpark.AutoSize = true;
            this.cbCanUnpark.Location = new Point(15, 68);
            this.cbCanUnpark.Margin = new Padding(4);
            this.cbCanUnpark.Name = "cbCanUnpark";
            this.cbCanUnpark.Size = new Size(70, 20);
            this.cbCanUnpark.TabIndex = 16;
            this.cbCanUnpark.Text = "Unpark";
            this.cbCanUnpark.UseVisualStyleBackColor = true;
            //
            // cbCanSyncAltAz
            //
            this.cbCanSyncAltAz.AutoCheck = false;
            this.cbCanSyncAltAz.AutoSize = true;
            this.cbCanSyncAltAz.Location = new Point(551, 70);
            this.cbCanSyncAltAz.Margin = new Padding(4);
            this.cbCanSyncAltAz.Name = "cbCanSyncAltAz";
            this.cbCanSyncAltAz.Size = new Size(92, 20);
            this.cbCanSyncAltAz.TabIndex = 15;
            this.cbCanSyncAltAz.Text = "Sync Alt Az";
            this.cbCanSyncAltAz.UseVisualStyleBackColor = true;
            //
            // cbCanSync
            //
            this.cbCanSync.AutoCheck = false;
            this.cbCanSync.AutoSize = true;
            this.cbCanSync.Location = new Point(551, 47);
            this.cbCanSync.Margin = new Padding(4);
            this.cbCanSync.Name = "cbCanSync";
            this.cbCanSync.Size = new Size(56, 20);
            this.cbCanSync.TabIndex = 14;
            this.cbCanSync.Text = "Sync";
            this.cbCanSync.UseVisualStyleBackColor = true;
            //
            // cbCanSlewAsync
            //
            this.cbCanSlewAsync.AutoCheck = false;
            this.cbCanSlewAsync.AutoSize = true;
            this.cbCanSlewAsync.Location = new Point(364, 47);
            this.cbCanSlewAsync.Margin = new Padding(4);
            this.cbCanSlewAsync.Name = "cbCanSlewAsync";
            this.cbCanSlewAsync.Size = new Size(95, 20);
            this.cbCanSlewAsync.TabIndex = 13;
            this.cbCanSlewAsync.Text = "Slew Async";
            this.cbCanSlewAsync.UseVisualStyleBackColor = true;
            //
            // cbCanSlewAltAzAsync
            //
            this.cbCanSlewAltAzAsync.AutoCheck = false;
            this.cbCanSlewAltAzAsync.AutoSize = true;
            this.cbCanSlewAltAzAsync.Location = new Point(364, 91);
            this.cbCanSlewAltAzAsync.Margin = new Padding(4);
            this.cbCanSlewAltAzAsync.Name = "cbCanSlewAltAzAsync";
            this.cbCanSlewAltAzAsync.Size = new Size(131, 20);
            this.cbCanSlewAltAzAsync.TabIndex = 12;
            this.cbCanSlewAltAzAsync.Text = "Slew Alt Az Async";
            this.cbCanSlewAltAzAsync.UseVisualStyleBackColor = true;
            //
            // cbCanSlewAltAz
            //
            this.cbCanSlewAltAz.AutoCheck = false;
            this.cbCanSlewAltAz.AutoSize = true;
            this.cbCanSlewAltAz.Location = new Point(364, 68);
            this.cbCanSlewAltAz.Margin = new Padding(4);
            this.cbCanSlewAltAz.Name = "cbCanSlewAltAz";
            this.cbCanSlewAltAz.Size = new Size(91, 20);
            this.cbCanSlewAltAz.TabIndex = 11;
            this.cbCanSlewAltAz.Text = "Slew Alt Az";
            this.cbCanSlewAltAz.UseVisualStyleBackColor = true;
            //
            // cbCanSlew
            //
            this.cbCanSlew.AutoCheck = false;
            this.cbCanSlew.AutoSize = true;
            this.cbCanSlew.Location = new Point(364, 26);
            this.cbCanSlew.Margin = new Padding(4);
            this.cbCanSlew.Name = "cbCanSlew";
            this.cbCanSlew.Size = new Size(55, 20);
            this.cbCanSlew.TabIndex = 10;
            this.cbCanSlew.Text = "Slew";
            this.cbCanSlew.UseVisualStyleBackColor = true;
            //
            // cbCanSetTracking
            //
            this.cbCanSetTracking.AutoCheck = false;
            this.cbCanSetTracking.AutoSize = true;
            this.cbCanSetTracking.Location = new Point(167, 68);
            this.cbCanSetTracking.Margin = new Padding(4);
            this.cbCanSetTracking.Name = "cbCanSetTracking";
            this.cbCanSetTracking.Size = new Size(99, 20);
            this.cbCanSetTracking.TabIndex = 9;
            this.cbCanSetTracking.Text = "SetTracking";
            this.cbCanSetTracking.UseVisualStyleBackColor = true;
            //
            // cbCanSetRARate
            //
            this.cbCanSetRARate.AutoCheck = false;
            this.cbCanSetRARate.AutoSize = true;
            this.cbCanSetRARate.Location = new Point(16, 149);
            this.cbCanSetRARate.Margin = new Padding(4);
            this.cbCanSetRARate.Name = "cbCanSetRARate";
            this.cbCanSetRARate.Size = new Size(196, 20);
            this.cbCanSetRARate.TabIndex = 8;
            this.cbCanSetRARate.Text = "Set Offset RA Tracking Rate:";
            this.cbCanSetRARate.UseVisualStyleBackColor = true;
            //
            // cbCanSetPierSide
            //
            this.cbCanSetPierSide.AutoCheck = false;
            this.cbCanSetPierSide.AutoSize = true;
            this.cbCanSetPierSide.Location = new Point(167, 93);
            this.cbCanSetPierSide.Margin = new Padding(4);
            this.cbCanSetPierSide.Name = "cbCanSetPierSide";
            this.cbCanSetPierSide.Size = new Size(104, 20);
            this.cbCanSetPierSide.TabIndex = 7;
            this.cbCanSetPierSide.Text = "Set Pier Side";
            this.cbCanSetPierSide.UseVisualStyleBackColor = true;
            //
            // cbCanSetPark
            //
            this.cbCanSetPark.AutoCheck = false;
            this.cbCanSetPark.AutoSize = true;
            this.cbCanSetPark.Location = new Point(16, 91);
            this.cbCanSetPark.Margin = new Padding(4);
            this.cbCanSetPark.Name = "cbCanSetPark";
            this.cbCanSetPark.Size = new Size(77, 20);
            this.cbCanSetPark.TabIndex = 6;
            this.cbCanSetPark.Text = "Set Park";
            this.cbCanSetPark.UseVisualStyleBackColor = true;
            //
            // cbCanSetGuideRates
            //
            this.cbCanSetGuideRates.AutoCheck = false;
            this.cbCanSetGuideRates.AutoSize = true;
            this.cbCanSetGuideRates.Location = new Point(167, 26);
            this.cbCanSetGuideRates.Margin = new Padding(4);
            this.cbCanSetGuideRates.Name = "cbCanSetGuideRates";
            this.cbCanSetGuideRates.Size = new Size(124, 20);
            this.cbCanSetGuideRates.TabIndex = 5;
            this.cbCanSetGuideRates.Text = "Set Guide Rates";
            this.cbCanSetGuideRates.UseVisualStyleBackColor = true;
            //
            // cbCanSetDecRate
            //
            this.cbCanSetDecRate.AutoCheck = false;
            this.cbCanSetDecRate.AutoSize = true;
            this.cbCanSetDecRate.Location = new Point(15, 120);
            this.cbCanSetDecRate.Margin = new Padding(4);
            this.cbCanSetDecRate.Name = "cbCanSetDecRate";
            this.cbCanSetDecRate.Size = new Size(202, 20);
            this.cbCanSetDecRate.TabIndex = 4;
            this.cbCanSetDecRate.Text = "Set Offset Tracking Dec Rate:";
            this.cbCanSetDecRate.UseVisualStyleBackColor = true;
            //
            // cbCanPulseGuide
            //
            this.cbCanPulseGuide.AutoCheck = false;
            this.cbCanPulseGuide.AutoSize = true;
            this.cbCanPulseGuide.Location = new Point(167, 47);
            this.cbCanPulseGuide.Margin = new Padding(4);
            this.cbCanPulseGuide.Name = "cbCanPulseGuide";
            this.cbCanPulseGuide.Size = new Size(99, 20);
            this.cbCanPulseGuide.TabIndex = 3;
            this.cbCanPulseGuide.Text = "Pulse Guide";
            this.cbCanPulseGuide.UseVisualStyleBackColor = true;
            //
            // cbCanPark
            //
            this.cbCanPark.AutoCheck = false;
            this.cbCanPark.AutoSize = true;
            this.cbCanPark.Location = new Point(15, 47);
            this.cbCanPark.Margin = new Padding(4);
            this.cbCanPark.Name = "cbCanPark";
            this.cbCanPark.Size = new Size(54, 20);
            this.cbCanPark.TabIndex = 2;
            this.cbCanPark.Text = "Park";
            this.cbCanPark.UseVisualStyleBackColor = true;
            //
            // cbCanFindHome
            //
            this.cbCanFindHome.AutoCheck = false;
            this.cbCanFindHome.AutoSize = true;
            this.cbCanFindHome.Location = new Point(15, 26);
            this.cbCanFindHome.Margin = new Padding(4);
            this.cbCanFindHome.Name = "cbCanFindHome";
            this.cbCanFindHome.Size = new Size(92, 20);
            this.cbCanFindHome.TabIndex = 1;
            this.cbCanFindHome.Text = "Find Home";
            this.cbCanFindHome.UseVisualStyleBackColor = true;
            //
            // Label45
            //
            this.Label45.AutoSize = true;
            this.Label45.Location = new Point(882, 149);
            this.Label45.Margin = new Padding(4, 0, 4, 0);
            this.Label45.Name = "Label45";
            this.Label45.Size = new Size(64, 16);
            this.Label45.TabIndex = 120;
            this.Label45.Text = "degs/sec";
            //
            // txtFocalLength
            //
            this.txtFocalLength.Location = new Point(800, 74);
            this.txtFocalLength.Margin = new Padding(4);
            this.txtFocalLength.Name = "txtFocalLength";
            this.txtFocalLength.ReadOnly = true;
            this.txtFocalLength.Size = new Size(141, 22);
            this.txtFocalLength.TabIndex = 12;
            //
            // Label44
            //
            this.Label44.AutoSize = true;
            this.Label44.Location = new Point(882, 123);
            this.Label44.Margin = new Padding(4, 0, 4, 0);
            this.Label44.Name = "Label44";
            this.Label44.Size = new Size(64, 16);
            this.Label44.TabIndex = 119;
            this.Label44.Text = "degs/sec";
            //
            // txtDriverName
            //
            this.txtDriverName.Location = new Point(140, 13);
            this.txtDriverName.Margin = new Padding(4);
            this.txtDriverName.Name = "txtDriverName";
            this.txtDriverName.ReadOnly = true;
            this.txtDriverName.Size = new Size(268, 22);
            this.txtDriverName.TabIndex = 0;
            //
            // Label43
            //
            this.Label43.AutoSize = true;
            this.Label43.Location = new Point(882, 204);
            this.Label43.Margin = new Padding(4, 0, 4, 0);
            this.Label43.Name = "Label43";
            this.Label43.Size = new Size(64, 16);
            this.Label43.TabIndex = 118;
            this.Label43.Text = "degs/sec";
            //
            // txtDriverInfo
            //
            this.txtDriverInfo.Location = new Point(140, 43);
            this.txtDriverInfo.Margin = new Padding(4);
            this.txtDriverInfo.Name = "txtDriverInfo";
            this.txtDriverInfo.ReadOnly = true;
            this.txtDriverInfo.Size = new Size(268, 22);
            this.txtDriverInfo.TabIndex = 1;
            //
            // Label42
            //
            this.Label42.AutoSize = true;
            this.Label42.Location = new Point(882, 176);
            this.Label42.Margin = new Padding(4, 0, 4, 0);
            this.Label42.Name = "Label42";
            this.Label42.Size = new Size(64, 16);
            this.Label42.TabIndex = 117;
            this.Label42.Text = "degs/sec";
            //
            // txtElevation
            //
            this.txtElevation.Location = new Point(521, 74);
            this.txtElevation.Margin = new Padding(4);
            this.txtElevation.Name = "txtElevation";
            this.txtElevation.ReadOnly = true;
            this.txtElevation.Size = new Size(107, 22);
            this.txtElevation.TabIndex = 9;
            //
            // Label40
            //
            this.Label40.AutoSize = true;
            this.Label40.Location = new Point(644, 208);
            this.Label40.Margin = new Padding(4, 0, 4, 0);
            this.Label40.Name = "Label40";
            this.Label40.Size = new Size(111, 16);
            this.Label40.TabIndex = 115;
            this.Label40.Text = "Dec Slew Range:";
            //
            // Label13
            //
            this.Label13.AutoSize = true;
            this.Label13.Location = new Point(10, 44);
            this.Label13.Margin = new Padding(4, 0, 4, 0);
            this.Label13.Name = "Label13";
            this.Label13.Size = new Size(70, 16);
            this.Label13.TabIndex = 91;
            this.Label13.Text = "Driver Info:";
            //
            // Label41
            //
            this.Label41.AutoSize = true;
            this.Label41.Location = new Point(644, 182);
            this.Label41.Margin = new Padding(4, 0, 4, 0);
            this.Label41.Name = "Label41";
            this.Label41.Size = new Size(105, 16);
            this.Label41.TabIndex = 113;
            this.Label41.Text = "RA Slew Range:";
            //
            // txtDescription
            //
            this.txtDescription.Location = new Point(140, 73);
            this.txtDescription.Margin = new Padding(4);
            this.txtDescription.Name = "txtDescription";
            this.txtDescription.ReadOnly = true;
            this.txtDescription.Size = new Size(268, 22);
            this.txtDescription.TabIndex = 2;
            //
            // txtDecSlewRange
            //
            this.txtDecSlewRange.Location = new Point(800, 203);
            this.txtDecSlewRange.Margin = new Padding(4);
            this.txtDecSlewRange.Name = "txtDecSlewRange";
            this.txtDecSlewRange.ReadOnly = true;
            this.txtDecSlewRange.Size = new Size(74, 22);
            this.txtDecSlewRange.TabIndex = 16;
            //
            // Label26
            //
            this.Label26.AutoSize = true;
            this.Label26.Location = new Point(644, 78);
            this.Label26.Margin = new Padding(4, 0, 4, 0);
            this.Label26.Name = "Label26";
            this.Label26.Size = new Size(120, 16);
            this.Label26.TabIndex = 88;
            this.Label26.Text = "Focal Length (mm):";
            //
            // txtRaSlewRange
            //
            this.txtRaSlewRange.Location = new Point(800, 176);
            this.txtRaSlewRange.Margin = new Padding(4);
            this.txtRaSlewRange.Name = "txtRaSlewRange";
            this.txtRaSlewRange.ReadOnly = true;
            this.txtRaSlewRange.Size = new Size(74, 22);
            this.txtRaSlewRange.TabIndex = 15;
            //
            // Label14
            //
            this.Label14.AutoSize = true;
            this.Label14.Location = new Point(10, 74);
            this.Label14.Margin = new Padding(4, 0, 4, 0);
            this.Label14.Name = "Label14";
            this.Label14.Size = new Size(78, 16);
            this.Label14.TabIndex = 93;
            this.Label14.Text = "Description:";
            //
            // Label27
            //
            this.Label27.AutoSize = true;
            this.Label27.Location = new Point(644, 154);
            this.Label27.Margin = new Padding(4, 0, 4, 0);
            this.Label27.Name = "Label27";
            this.Label27.Size = new Size(137, 16);
            this.Label27.TabIndex = 108;
            this.Label27.Text = "Guide Offset Rate RA:";
            //
            // txtDriverVersion
            //
            this.txtDriverVersion.Location = new Point(140, 103);
            this.txtDriverVersion.Margin = new Padding(4);
            this.txtDriverVersion.Name = "txtDriverVersion";
            this.txtDriverVersion.ReadOnly = true;
            this.txtDriverVersion.Size = new Size(268, 22);
            this.txtDriverVersion.TabIndex = 3;
            //
            // txtGuideRateRA
            //
            this.txtGuideRateRA.Location = new Point(800, 149);
            this.txtGuideRateRA.Margin = new Padding(4);
            this.txtGuideRateRA.Name = "txtGuideRateRA";
            this.txtGuideRateRA.ReadOnly = true;
            this.txtGuideRateRA.Size = new Size(74, 22);
            this.txtGuideRateRA.TabIndex = 14;
            //
            // lblElevation
            //
            this.lblElevation.AutoSize = true;
            this.lblElevation.Location = new Point(427, 77);
            this.lblElevation.Margin = new Padding(4, 0, 4, 0);
            this.lblElevation.Name = "lblElevation";
            this.lblElevation.Size = new Size(92, 16);
            this.lblElevation.TabIndex = 82;
            this.lblElevation.Text = "Site Elevation:";
            //
            // Label21
            //
            this.Label21.AutoSize = true;
            this.Label21.Location = new Point(644, 126);
            this.Label21.Margin = new Padding(4, 0, 4, 0);
            this.Label21.Name = "Label21";
            this.Label21.Size = new Size(143, 16);
            this.Label21.TabIndex = 105;
            this.Label21.Text = "Guide Offset Rate Dec:";
            //
            // Label15
            //
            this.Label15.AutoSize = true;
            this.Label15.Location = new Point(10, 104);
            this.Label15.Margin = new Padding(4, 0, 4, 0);
            this.Label15.Name = "Label15";
            this.Label15.Size = new Size(95, 16);
            this.Label15.TabIndex = 95;
            this.Label15.Text = "Driver Version:";
            //
            // txtGuideRateDec
            //
            this.txtGuideRateDec.Location = new Point(800, 122);
            this.txtGuideRateDec.Margin = new Padding(4);
            this.txtGuideRateDec.Name = "txtGuideRateDec";
            this.txtGuideRateDec.ReadOnly = true;
            this.txtGuideRateDec.Size = new Size(74, 22);
            this.txtGuideRateDec.TabIndex = 13;
            //
            // txtInterfaceVersion
            //
            this.txtInterfaceVersion.Location = new Point(140, 133);
            this.txtInterfaceVersion.Margin = new Padding(4);
            this.txtInterfaceVersion.Name = "txtInterfaceVersion";
            this.txtInterfaceVersion.ReadOnly = true;
            this.txtInterfaceVersion.Size = new Size(268, 22);
            this.txtInterfaceVersion.TabIndex = 4;
            //
            // Label23
            //
            this.Label23.AutoSize = true;
            this.Label23.Location = new Point(10, 194);
            this.Label23.Margin = new Padding(4, 0, 4, 0);
            this.Label23.Name = "Label23";
            this.Label23.Size = new Size(119, 16);
            this.Label23.TabIndex = 103;
            this.Label23.Text = "Equatorial System:";
            //
            // txtEquatorialSystem
            //
            this.txtEquatorialSystem.Location = new Point(140, 193);
            this.txtEquatorialSystem.Margin = new Padding(4);
            this.txtEquatorialSystem.Name = "txtEquatorialSystem";
            this.txtEquatorialSystem.ReadOnly = true;
            this.txtEquatorialSystem.Size = new Size(197, 22);
            this.txtEquatorialSystem.TabIndex = 6;
            //
            // txtApertureArea
            //
            this.txtApertureArea.Location = new Point(800, 42);
            this.txtApertureArea.Margin = new Padding(4);
            this.txtApertureArea.Name = "txtApertureArea";
            this.txtApertureArea.ReadOnly = true;
            this.txtApertureArea.Size = new Size(141, 22);
            this.txtApertureArea.TabIndex = 11;
            //
            // Label16
            //
            this.Label16.AutoSize = true;
            this.Label16.Location = new Point(10, 134);
            this.Label16.Margin = new Padding(4, 0, 4, 0);
            this.Label16.Name = "Label16";
            this.Label16.Size = new Size(110, 16);
            this.Label16.TabIndex = 97;
            this.Label16.Text = "Interface Version:";
            //
            // Label22
            //
            this.Label22.AutoSize = true;
            this.Label22.Location = new Point(10, 164);
            this.Label22.Margin = new Padding(4, 0, 4, 0);
            this.Label22.Name = "Label22";
            this.Label22.Size = new Size(69, 16);
            this.Label22.TabIndex = 101;
            this.Label22.Text = "Alignment:";
            //
            // Label17
            //
            this.Label17.AutoSize = true;
            this.Label17.Location = new Point(10, 14);
            this.Label17.Margin = new Padding(4, 0, 4, 0);
            this.Label17.Name = "Label17";
            this.Label17.Size = new Size(86, 16);
            this.Label17.TabIndex = 99;
            this.Label17.Text = "Driver Name:";
            //
            // txtAlignmentMode
            //
            this.txtAlignmentMode.Location = new Point(140, 163);
            this.txtAlignmentMode.Margin = new Padding(4);
            this.txtAlignmentMode.Name = "txtAlignmentMode";
            this.txtAlignmentMode.ReadOnly = true;
            this.txtAlignmentMode.Size = new Size(197, 22);
            this.txtAlignmentMode.TabIndex = 5;
            //
            // txtLongitude
            //
            this.txtLongitude.Location = new Point(521, 44);
            this.txtLongitude.Margin = new Padding(4);
            this.txtLongitude.Name = "txtLongitude";
            this.txtLongitude.ReadOnly = true;
            this.txtLongitude.Size = new Size(107, 22);
            this.txtLongitude.TabIndex = 8;
            //
            // Label18
            //
            this.Label18.AutoSize = true;
            this.Label18.Location = new Point(427, 17);
            this.Label18.Margin = new Padding(4, 0, 4, 0);
            this.Label18.Name = "Label18";
            this.Label18.Size = new Size(83, 16);
            this.Label18.TabIndex = 110;
            this.Label18.Text = "Site Latitude:";
            //
            // txtLatitude
            //
            this.txtLatitude.Location = new Point(521, 14);
            this.txtLatitude.Margin = new Padding(4);
            this.txtLatitude.Name = "txtLatitude";
            this.txtLatitude.ReadOnly = true;
            this.txtLatitude.Size = new Size(107, 22);
            this.txtLatitude.TabIndex = 7;
            //
            // Label24
            //
            this.Label24.AutoSize = true;
            this.Label24.Location = new Point(644, 47);
            this.Label24.Margin = new Padding(4, 0, 4, 0);
            this.Label24.Name = "Label24";
            this.Label24.Size = new Size(133, 16);
            this.Label24.TabIndex = 86;
            this.Label24.Text = "Aperture Area (sq m):";
            //
            // Label25
            //
            this.Label25.AutoSize = true;
            this.Label25.Location = new Point(644, 15);
            this.Label25.Margin = new Padding(4, 0, 4, 0);
            this.Label25.Name = "Label25";
            this.Label25.Size = new Size(152, 16);
            this.Label25.TabIndex = 84;
            this.Label25.Text = "Aperture Diameter (mm):";
            //
            // txtApertureDiameter
            //
            this.txtApertureDiameter.Location = new Point(800, 15);
            this.txtApertureDiameter.Margin = new Padding(4);
            this.txtApertureDiameter.Name = "txtApertureDiameter";
            this.txtApertureDiameter.ReadOnly = true;
            this.txtApertureDiameter.Size = new Size(141, 22);
            this.txtApertureDiameter.TabIndex = 10;
            //
            // lblLongitude
            //
            this.lblLongitude.AutoSize = true;
            this.lblLongitude.Location = new Point(427, 47);
            this.lblLongitude.Margin = new Padding(4, 0, 4, 0);
            this.lblLongitude.Name = "lblLongitude";
            this.lblLongitude.Size = new Size(95, 16);
            this.lblLongitude.TabIndex = 114;
            this.lblLongitude.Text = "Site Longitude:";
            //
            // FrmASCOMproperties
            //
            this.AutoScaleDimensions = new SizeF(8F, 16F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(958, 424);
            this.Controls.Add(this.GroupBox7);
            this.Controls.Add(this.Label45);
            this.Controls.Add(this.txtFocalLength);
            this.Controls.Add(this.Label44);
            this.Controls.Add(this.txtDriverName);
            this.Controls.Add(this.Label43);
            this.Controls.Add(this.txtDriverInfo);
            this.Controls.Add(this.Label42);
            this.Controls.Add(this.txtElevation);
            this.Controls.Add(this.Label40);
            this.Controls.Add(this.Label13);
            this.Controls.Add(this.Label41);
            this.Controls.Add(this.txtDescription);
            this.Controls.Add(this.txtDecSlewRange);
            this.Controls.Add(this.Label26);
            this.Controls.Add(this.txtRaSlewRange);
            this.Controls.Add(this.Label14);
            this.Controls.Add(this.Label27);
            this.Controls.Add(this.txtDriverVersion);
            this.Controls.Add(this.txtGuideRateRA);
            this.Controls.Add(this.lblElevation);
            this.Controls.Add(this.Label21);
            this.Controls.Add(this.Label15);
            this.Controls.Add(this.txtGuideRateDec);
            this.Controls.Add(this.txtInterfaceVersion);
            this.Controls.Add(this.Label23);
            this.Controls.Add(this.txtEquatorialSystem);
            this.Controls.Add(this.txtApertureArea);
            this.Controls.Add(this.Label16);
            this.Controls.Add(this.Label22);
            this.Controls.Add(this.Label17);
            this.Controls.Add(this.txtAlignmentMode);
            this.Controls.Add(this.txtLongitude);
            this.Controls.Add(this.Label18);
            this.Controls.Add(this.txtLatitude);
            this.Controls.Add(this.Label24);
            this.Controls.Add(this.Label25);
            this.Controls.Add(this.txtApertureDiameter);
            this.Controls.Add(this.lblLongitude);
            this.Font = new Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, (byte)0);
            this.FormBorderStyle = FormBorderStyle.FixedSingle;
            this.Icon = (Icon)resources.GetObject("$this.Icon");
            this.Margin = new Padding(4);
            this.MaximizeBox = false;
            this.Name = "FrmASCOMproperties";
            this.Text = "ASCOM Properties";
            this.GroupBox7.ResumeLayout(false);
            this.GroupBox7.PerformLayout();
            this.Load += new EventHandler(this.FrmASCOMproperties_Load);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
