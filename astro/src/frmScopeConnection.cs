/*
 * Connects the application to an ASCOM telescope driver picked with the ASCOM Chooser, checks that
 * the driver exposes the properties the application needs, and then shows the mount's position,
 * state flags, site location and clock next to the application's own site settings. The driver
 * object lives in scopeCtl.gTelescope, shared with the rest of the program: this form creates it
 * on Connect and disposes it on Disconnect or on a failed connection. While connected, a timer
 * re-reads position, time and state every 1.5 seconds. The Enable Tracking, Unpark and
 * location-copy buttons act through scopeCtl or globalSettings and then re-read the state, so the
 * display follows what the driver reports.
 */
using System;
using System.Windows.Forms;
using ASCOM.Com;
using ASCOM.Com.DriverAccess;
using ASCOM.Tools;
using EvroRio;
using Microsoft.VisualBasic;

namespace astro
{
	public partial class frmScopeConnection
	{
		private Utilities util = new Utilities();

		public frmScopeConnection()
		{
			InitializeComponent();
		}

		private void btnSelectScope_Click(object sender, EventArgs e)
		{
			try
			{
				// The Chooser is limited to telescope drivers, and the empty id passed in means no
				// driver is preselected. An empty or null result counts as no selection and leaves
				// the text box and settings unchanged.
				var chooser = new Chooser();
				chooser.DeviceType = DeviceTypes.Telescope;
				string deviceId = string.Empty;
				string result = chooser.Choose(deviceId);
				if (string.IsNullOrEmpty(result))
				{
					return;
				}
				// Saved in the settings so Connect and later form loads use the chosen driver, even
				// after something reloads the settings from the file (a location copied from the mount).
				globalSettings.SetUserTelescope(result);
				txtTelescope.Text = result;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		private void btnConnect_Click(object sender, EventArgs e)
		{
			try
			{
				// The button caption doubles as the connection state. "Connect" takes the connect
				// path and any other caption takes the disconnect path, so changing the caption
				// text elsewhere changes what a click does.
				if (btnConnect.Text == "Connect")
				{
					// A new driver object is built from the id saved in settings and replaces
					// whatever scopeCtl.gTelescope held. The wait cursor covers only the Connected
					// = true call, which may block while the driver reaches the mount.
					scopeCtl.gTelescope = new Telescope(globalSettings.ASCOMUserSelectedTelescope);
					Cursor = Cursors.WaitCursor;
					scopeCtl.gTelescope.Connected = true;
					Cursor = Cursors.Default;
					// A driver that connects but fails the capability probes is disconnected
					// again, so the isConnected check below takes the failure branch and shows
					// "Connection failed".
					if (checkCompatibility() == false)
					{
						scopeCtl.gTelescope.Connected = false;
					}

					if (scopeCtl.isConnected())
					{
						txtConnectStatus.Text = "Connected";
						btnConnect.Text = "Disconnect";
						// Readouts are filled before the groups and timer are enabled, so the user
						// never sees an enabled but empty panel. CheckUTC runs last because it may
						// pop up a warning.
						showPosition();
						showASCOMProperties();
						showDateTime();
						CheckUTC();
						gbScopeDisplay.Enabled = true;
						gbASCOMSettings.Enabled = true;
						TmrShowPosition.Enabled = true;
					}
					else
					{
						gbScopeDisplay.Enabled = false;
						gbASCOMSettings.Enabled = false;
						txtCurrentRA.Clear();
						txtCurrentDec.Clear();
						txtCurrentAlt.Clear();
						txtASCOMLatitude.Clear();
						txtASCOMLongitude.Clear();
						txtASCOMElevation.Clear();
						txtCurrentAzimuth.Clear();
						txtASCOMUTCDateTime.Clear();
						txtDeviceUTC.Clear();
						TmrShowPosition.Enabled = false;
						cbTracking.Checked = false;
						cbPulseGuiding.Checked = false;
						AwbMsg.MsgOK("Connection failed", "");
						scopeCtl.gTelescope.Dispose();
					}
				}
				else
				{
					// Disconnect
					TmrShowPosition.Enabled = false;
					scopeCtl.gTelescope.Connected = false;
					scopeCtl.gTelescope.Dispose();
					btnConnect.Text = "Connect";
					txtConnectStatus.Text = "Disconnected";
					gbScopeDisplay.Enabled = false;
					gbASCOMSettings.Enabled = false;
					txtCurrentRA.Clear();
					txtCurrentDec.Clear();
					txtCurrentAlt.Clear();
					txtCurrentAzimuth.Clear();
					txtASCOMLatitude.Clear();
					txtASCOMLongitude.Clear();
					txtASCOMElevation.Clear();
					txtASCOMUTCDateTime.Clear();
					txtDeviceUTC.Clear();
				}
			}
			catch (Exception ex)
			{
				// On any exception only the readouts and two checkboxes are reset. The caption,
				// group enablement and timer keep their current state.
				txtCurrentRA.Clear();
				txtCurrentDec.Clear();
				txtCurrentAlt.Clear();
				txtCurrentAzimuth.Clear();
				txtASCOMLatitude.Clear();
				txtASCOMLongitude.Clear();
				txtASCOMElevation.Clear();
				cbTracking.Checked = false;
				cbPulseGuiding.Checked = false;
				AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Runs every probe even after one has failed, so the user gets one message per missing
		/// capability. It returns true only when all seven probes pass, and false if anything
		/// escapes the inner handlers.
		/// </summary>
		private bool checkCompatibility()
		{
			try
			{
				bool success = true;

				// Check if software you are writing is compatible with the scope's capabilities

				// Does the scope report the required properties?  These will all throw exceptions
				// if not net but does not test the values returned
				try
				{
					double test = scopeCtl.gTelescope.Declination;
					test = scopeCtl.gTelescope.RightAscension;
				}
				catch (Exception ex)
				{
					AwbMsg.MsgOK("The ASCOM driver does not support the Declination or RightAscension properties and is therefore incompatible with this application.", "");
					success = false;
				}

				try
				{
					double z = scopeCtl.gTelescope.Altitude;
					z = scopeCtl.gTelescope.Azimuth;
				}
				catch (Exception ex)
				{
					AwbMsg.MsgOK("The ASCOM driver does not support the Altitude or Azimuth properties and is therefore incompatible with this application.", "");
					success = false;
				}

				try
				{
					// A capability flag that reads false is turned into an exception, so it shares
					// the same catch and message as a property that throws.
					if (!scopeCtl.gTelescope.CanSetTracking)
					{
						throw new Exception();
					}
				}
				catch (Exception)
				{
					AwbMsg.MsgOK("The ASCOM driver does not support the CanSetTracking property (or it has returned false) and is therefore incompatible with this application.", "");
					success = false;
				}

				try
				{
					if (!scopeCtl.gTelescope.CanUnpark)
					{
						throw new Exception();
					}
				}
				catch (Exception)
				{
					AwbMsg.MsgOK("The ASCOM driver does not support the CanUnpark property (or it has returned false) and is therefore incompatible with this application.", "");
					success = false;
				}

				try
				{
					// Only checks that reading UTCDate does not throw; the value itself is
					// discarded.
					var t = scopeCtl.gTelescope.UTCDate;
				}
				catch (Exception ex)
				{
					AwbMsg.MsgOK("The ASCOM driver does not support the UTCDate property (or it has never been set) and is therefore incompatible with this application.", "");
					success = false;
				}

				try
				{
					if (!scopeCtl.gTelescope.CanSync)
					{
						throw new Exception();
					}
				}
				catch (Exception)
				{
					AwbMsg.MsgOK("The ASCOM driver does not support the CanSync property (or it has returned false) and is therefore incompatible with this application.", "");
					success = false;
				}

				try
				{
					if (!scopeCtl.gTelescope.CanSlewAsync)
					{
						throw new Exception();
					}
				}
				catch (Exception ex)
				{
					AwbMsg.MsgOK("The ASCOM driver does not support the CanSlewAsync property (or it has returned false) and is therefore incompatible with this application.", "");
					success = false;
				}

				return success;
			}
			catch (Exception ex)
			{
				return false;
			}
		}

		/// <summary>
		/// Shows the device UTC and the driver UTC and warns if they differ by more than a minute
		/// or if UTCDate throws. It is called on connect but not from the timer, so the warning
		/// appears once per connection.
		/// </summary>
		private void CheckUTC()
		{
			try
			{
				DateTime time = default(DateTime);
				bool UTCImplemented = true;
				var devicetime = DateTime.Now.ToUniversalTime();

				txtDeviceUTC.Text = devicetime.ToLongDateString() + " " + devicetime.ToLongTimeString();

				try
				{
					time = scopeCtl.gTelescope.UTCDate;
					txtASCOMUTCDateTime.Text = time.ToLongDateString() + " " + time.ToLongTimeString();
				}
				catch (Exception ex)
				{
					txtASCOMUTCDateTime.Text = "Not implemented by driver";
					UTCImplemented = false;
				}

				if (UTCImplemented)
				{
					// If the device time and scope time are different by more than a minute - explanation of consequences
					if (devicetime > time.AddMinutes(1d) | devicetime < time.AddMinutes(-1d))
					{
						AwbMsg.MsgOK("WARNING: The ASCOM date and time differs from your device date and time by more than a minute." + " As this application uses ASCOM for mount control different positional information may be displayed by ASCOM" + " from that displayed on the star charts. Please set the date and time on ASCOM and your device to the correct date and time" + " and to within a minute of each other.", "");
					}
				}
				else
				{
					// If driver does not use mount's UTC clock then there is not much that can be done except tell the user what the situation is
					AwbMsg.MsgOK("WARNING: The ASCOM driver does not appear to implement the Telescope.UTCDate() property." + " The driver should use the system clock if the mount has no inbuilt clock. It is also possible that your mount does have an" + " inbuilt clock but that it has never been set, check your mount manual and configure your ASCOM driver.", "");
				}
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Each flag is read in its own try block, so an unsupported property clears only its own
		/// checkbox. The tracking and park reads also set the buttons: Enable Tracking is enabled
		/// only when the scope is not tracking, and Unpark only when it is parked. When a read
		/// throws, that button keeps its previous state.
		/// </summary>
		private void showASCOMProperties()
		{
			if (scopeCtl.isConnected() == false)
				return;

			try
			{
				if (scopeCtl.gTelescope.IsPulseGuiding)
				{
					cbPulseGuiding.Checked = true;
				}
				else
				{
					cbPulseGuiding.Checked = false;
				}
			}
			catch (Exception ex)
			{
				cbPulseGuiding.Checked = false;
			}

			try
			{
				if (scopeCtl.gTelescope.Tracking)
				{
					cbTracking.Checked = true;
					BtnEnableTracking.Enabled = false;
				}
				else
				{
					cbTracking.Checked = false;
					BtnEnableTracking.Enabled = true;
				}
			}
			catch (Exception ex)
			{
				cbTracking.Checked = false;
			}

			try
			{
				if (scopeCtl.gTelescope.AtHome)
				{
					cbAtHome.Checked = true;
				}
				else
				{
					cbAtHome.Checked = false;
				}
			}
			catch (Exception ex)
			{
				cbAtHome.Checked = false;
			}

			try
			{
				if (scopeCtl.gTelescope.AtPark)
				{
					cbAtPark.Checked = true;
					btnUnpark.Enabled = true;
				}
				else
				{
					cbAtPark.Checked = false;
					btnUnpark.Enabled = false;
				}
			}
			catch (Exception ex)
			{
				cbAtPark.Checked = false;
			}

			try
			{
				if (scopeCtl.gTelescope.Slewing)
				{
					cbSlewing.Checked = true;
				}
				else
				{
					cbSlewing.Checked = false;
				}
			}
			catch (Exception ex)
			{
				cbSlewing.Checked = false;
			}

			// get AWB location
			txtAWBLatitude.Text = Utilities.DegreesToDMS(globalSettings.UserLatitude);
			txtAWBLongitude.Text = Utilities.DegreesToDMS(globalSettings.UserLongitude);

			// From ASCOM
			try
			{
				// All three ASCOM site fields share one try block, so if any of them fails, all
				// three boxes are cleared together.
				txtASCOMLatitude.Text = Utilities.DegreesToDMS(scopeCtl.gTelescope.SiteLatitude);
				txtASCOMLongitude.Text = Utilities.DegreesToDMS(scopeCtl.gTelescope.SiteLongitude);
				txtASCOMElevation.Text = scopeCtl.gTelescope.SiteElevation.ToString();
			}
			catch (Exception ex)
			{
				txtASCOMLatitude.Clear();
				txtASCOMLongitude.Clear();
				txtASCOMElevation.Clear();
			}
		}

		/// <summary>
		/// A failure reading RA or Dec is reported through the fatal-message path. A failure
		/// reading Alt or Az only replaces those two boxes with "Not implemented" text.
		/// </summary>
		private void showPosition()
		{
			try
			{
				txtCurrentDec.Text = Utilities.DegreesToDMS(scopeCtl.gTelescope.Declination);
				// Right ascension comes from the driver in hours, so it uses HoursToHMS, while the
				// other three values are in degrees.
				txtCurrentRA.Text = Utilities.HoursToHMS(scopeCtl.gTelescope.RightAscension);

				try
				{
					txtCurrentAlt.Text = Utilities.DegreesToDMS(scopeCtl.gTelescope.Altitude);
					txtCurrentAzimuth.Text = Utilities.DegreesToDMS(scopeCtl.gTelescope.Azimuth);
				}
				catch (Exception ex)
				{
					txtCurrentAlt.Text = "Not implemented";
					txtCurrentAzimuth.Text = "Not implemented";
				}
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Shows the same two clock readouts as CheckUTC but never warns, which is why the timer
		/// uses this method every tick.
		/// </summary>
		private void showDateTime()
		{
			try
			{
				var devdate = DateTime.Now.ToUniversalTime();
				txtDeviceUTC.Text = devdate.ToLongDateString() + " " + devdate.ToLongTimeString();

				try
				{
					var ut = scopeCtl.gTelescope.UTCDate;
					txtASCOMUTCDateTime.Text = ut.ToLongDateString() + " " + ut.ToLongTimeString();
				}
				catch (Exception ex)
				{
					txtASCOMUTCDateTime.Text = "Not implemented by driver";
				}
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		private void TmrShowPosition_Tick(object sender, EventArgs e)
		{
			try
			{
				try
				{
					// An exception from the connection check is treated like being disconnected:
					// the tick is skipped without any message.
					if (scopeCtl.isConnected() == false)
					{
						return;
					}
				}
				catch (Exception ex)
				{
					return;
				}

				showPosition();
				showDateTime();
				showASCOMProperties();
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Because the driver object is shared, the form may open while a connection from an
		/// earlier opening is still live. In that case it restores the connected view and restarts
		/// the timer. It does not call showDateTime or CheckUTC, so the time boxes fill on the
		/// first tick and no clock warning is shown.
		/// </summary>
		private void frmScopeConnection_Load(object sender, EventArgs e)
		{
			try
			{
				// Any non-empty saved id replaces the designer's "Select a scope" text.
				if (globalSettings.ASCOMUserSelectedTelescope.Length > 0)
				{
					txtTelescope.Text = globalSettings.ASCOMUserSelectedTelescope;
				}

				try
				{
					if (scopeCtl.isConnected() == false)
					{
						return;
					}
				}
				catch (Exception ex)
				{
					return;
				}

				if (scopeCtl.isConnected())
				{
					txtConnectStatus.Text = "Connected";
					btnConnect.Text = "Disconnect";
					showPosition();
					showASCOMProperties();
					gbScopeDisplay.Enabled = true;
					gbASCOMSettings.Enabled = true;
					TmrShowPosition.Enabled = true;
				}
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		private void frmScopeConnection_FormClosed(object sender, FormClosedEventArgs e)
		{
			try
			{
				// After the form closes, the MDI parent form is asked to restore its logo through
				// RestablishMDILogo.
				My.MyProject.Forms.frmMDI.RestablishMDILogo();
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		private void cbTracking_CheckedChanged(object sender, EventArgs e)
		{
		}

		private void BtnEnableTracking_Click(object sender, EventArgs e)
		{
			try
			{
				// The state is re-read right after the tracking change, so the checkbox and button
				// update without waiting for the next tick.
				scopeCtl.TrackingON();
				showASCOMProperties();
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		private void btnUnpark_Click(object sender, EventArgs e)
		{
			try
			{
				scopeCtl.unpark();
				showASCOMProperties();
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		private void BtnSetASCOMLocation_Click(object sender, EventArgs e)
		{
			try
			{
				if (scopeCtl.isConnected() == false)
				{
					AwbMsg.MsgOK("Scope is not connected", "");
					return;
				}

				// The message lists longitude first and then latitude, in the same order as the
				// arguments to UpdateASCOMSite. Nothing changes unless the user answers Yes.
				if (AwbMsg.MsgYesNo("This will change the ASCOM site longitude and latitude to the AWB values of " + Utilities.DegreesToDMS(globalSettings.UserLongitude) + " and " + Utilities.DegreesToDMS(globalSettings.UserLatitude) + "\r\n" + "\r\n" + "Continue?", "") == DialogResult.Yes)
				{
					scopeCtl.UpdateASCOMSite(globalSettings.UserLongitude, globalSettings.UserLatitude);
					showASCOMProperties();
					AwbMsg.MsgOK("ASCOM site values updated to match AWB", "");
				}
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		private void BtnSetAWBLocation_Click(object sender, EventArgs e)
		{
			try
			{
				var siteLong = scopeCtl.gTelescope.SiteLongitude;
				var siteLat = scopeCtl.gTelescope.SiteLatitude;
				if (scopeCtl.isConnected() == false)
				{
					AwbMsg.MsgOK("Scope is not connected", "");
					return;
				}

				if (AwbMsg.MsgYesNo("This will change the AWB site longitude and latitude to the ASCOM values of " + Utilities.DegreesToDMS(siteLong) + " and " + Utilities.DegreesToDMS(siteLat) + "\r\n" + "\r\n" + "Continue?", "") == DialogResult.Yes)
				{
					// setUsersLocation takes latitude first, while UpdateASCOMSite takes longitude
					// first. Swapping the arguments here would move the saved site. The refresh
					// that follows reloads the AWB boxes from the settings just written.
					globalSettings.setUsersLocation(siteLat, siteLong);
					showASCOMProperties();
					AwbMsg.MsgOK("AWB site values updated to match ASCOM", "");
				}
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		private void btnASCOMProperties_Click(object sender, EventArgs e)
		{
			try
			{
				var propertiesForm = new FrmASCOMproperties();
				propertiesForm.ShowDialog();  // modal: Mono keeps this modal dialog above any form it merely shows
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}

		private void frmScopeConnection_FormClosing(object sender, FormClosingEventArgs e)
		{
			try
			{
				// Whatever the text box shows is saved as the telescope id. Until a scope is
				// chosen or a saved id is loaded, that is the designer's placeholder text.
				globalSettings.SetUserTelescope(txtTelescope.Text);
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
			}
		}
	}
}
