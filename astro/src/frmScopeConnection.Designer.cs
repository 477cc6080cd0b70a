using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;

namespace astro
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	public partial class frmScopeConnection : System.Windows.Forms.Form
	{
		// Form overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try
			{
				if (disposing && components is object)
				{
					components.Dispose();
				}
			}
			finally
			{
				base.Dispose(disposing);
			}
		}

		// Required by the Windows Form Designer

		private System.ComponentModel.IContainer components;
		internal System.Windows.Forms.GroupBox GroupBox3;
		internal System.Windows.Forms.TextBox txtTelescope;
		internal System.Windows.Forms.Button btnSelectScope;
		internal System.Windows.Forms.Button btnConnect;
		internal System.Windows.Forms.TextBox txtConnectStatus;
		internal System.Windows.Forms.GroupBox gbScopeDisplay;
		internal System.Windows.Forms.TextBox txtCurrentAzimuth;
		internal System.Windows.Forms.TextBox txtCurrentAlt;
		internal System.Windows.Forms.TextBox txtCurrentDec;
		internal System.Windows.Forms.TextBox txtCurrentRA;
		internal System.Windows.Forms.Timer TmrShowPosition;
		internal System.Windows.Forms.Label Label1;
		internal System.Windows.Forms.Label Label3;
		internal System.Windows.Forms.Label Label2;
		internal System.Windows.Forms.GroupBox gbASCOMSettings;
		internal System.Windows.Forms.TextBox txtASCOMElevation;
		internal System.Windows.Forms.Label lblElevation;
		internal System.Windows.Forms.TextBox txtASCOMLongitude;
		internal System.Windows.Forms.Label Label18;
		internal System.Windows.Forms.TextBox txtASCOMLatitude;
		internal System.Windows.Forms.Label lblLongitude;
		internal System.Windows.Forms.CheckBox cbPulseGuiding;
		internal System.Windows.Forms.CheckBox cbTracking;
		internal System.Windows.Forms.CheckBox cbSlewing;
		internal System.Windows.Forms.Label Label4;
		internal System.Windows.Forms.TextBox txtASCOMUTCDateTime;
		internal System.Windows.Forms.Label Label5;
		internal System.Windows.Forms.CheckBox cbAtPark;
		internal System.Windows.Forms.CheckBox cbAtHome;
		internal System.Windows.Forms.TextBox txtDeviceUTC;
		internal System.Windows.Forms.Label Label6;
		internal System.Windows.Forms.Label Label7;
		internal System.Windows.Forms.Button BtnEnableTracking;
		internal System.Windows.Forms.Button btnUnpark;
		internal System.Windows.Forms.Label Label9;
		internal System.Windows.Forms.Label Label8;
		internal System.Windows.Forms.TextBox txtAWBLongitude;
		internal System.Windows.Forms.TextBox txtAWBLatitude;
		internal System.Windows.Forms.Button BtnSetAWBLocation;
		internal System.Windows.Forms.Button BtnSetASCOMLocation;
		internal System.Windows.Forms.Button btnASCOMProperties;

		// NOTE: The following procedure is required by the Windows Form Designer
		// It can be modified using the Windows Form Designer.  
		// Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
			components = new System.ComponentModel.Container();
			var resources = new System.ComponentModel.ComponentResourceManager(typeof(frmScopeConnection));
			GroupBox3 = new GroupBox();
			txtTelescope = new TextBox();
			btnSelectScope = new Button();
			btnConnect = new Button();
			txtConnectStatus = new TextBox();
			gbScopeDisplay = new GroupBox();
			btnASCOMProperties = new Button();
			btnUnpark = new Button();
			BtnEnableTracking = new Button();
			Label7 = new Label();
			cbAtPark = new CheckBox();
			cbAtHome = new CheckBox();
			cbSlewing = new CheckBox();
			cbTracking = new CheckBox();
			Label3 = new Label();
			cbPulseGuiding = new CheckBox();
			Label2 = new Label();
			txtCurrentAzimuth = new TextBox();
			txtCurrentAlt = new TextBox();
			txtCurrentDec = new TextBox();
			txtCurrentRA = new TextBox();
			TmrShowPosition = new Timer(components);
			Label1 = new Label();
			gbASCOMSettings = new GroupBox();
			BtnSetAWBLocation = new Button();
			BtnSetASCOMLocation = new Button();
			Label9 = new Label();
			Label8 = new Label();
			txtAWBLongitude = new TextBox();
			txtAWBLatitude = new TextBox();
			txtDeviceUTC = new TextBox();
			Label6 = new Label();
			Label5 = new Label();
			txtASCOMUTCDateTime = new TextBox();
			Label4 = new Label();
			txtASCOMElevation = new TextBox();
			lblElevation = new Label();
			txtASCOMLongitude = new TextBox();
			Label18 = new Label();
			txtASCOMLatitude = new TextBox();
			lblLongitude = new Label();
			GroupBox3.SuspendLayout();
			gbScopeDisplay.SuspendLayout();
			gbASCOMSettings.SuspendLayout();
			SuspendLayout();
			// 
			// GroupBox3
			// 
			GroupBox3.Controls.Add(txtTelescope);
			GroupBox3.Controls.Add(btnSelectScope);
			GroupBox3.Controls.Add(btnConnect);
			GroupBox3.Controls.Add(txtConnectStatus);
			GroupBox3.Location = new Point(7, 52);
			GroupBox3.Margin = new Padding(4);
			GroupBox3.Name = "GroupBox3";
			GroupBox3.Padding = new Padding(4);
			GroupBox3.Size = new Size(559, 105);
			GroupBox3.TabIndex = 0;
			GroupBox3.TabStop = false;
			GroupBox3.Text = "Connect to Scope";
			// 
			// txtTelescope
			// 
			txtTelescope.Location = new Point(188, 30);
			txtTelescope.Margin = new Padding(4);
			txtTelescope.Name = "txtTelescope";
			txtTelescope.ReadOnly = true;
			txtTelescope.Size = new Size(357, 22);
			txtTelescope.TabIndex = 1;
			txtTelescope.Text = "Select a scope";
			// 
			// btnSelectScope
			// 
			btnSelectScope.Location = new Point(15, 26);
			btnSelectScope.Margin = new Padding(4);
			btnSelectScope.Name = "btnSelectScope";
			btnSelectScope.Size = new Size(157, 30);
			btnSelectScope.TabIndex = 0;
			btnSelectScope.Text = "Select Scope";
			btnSelectScope.UseVisualStyleBackColor = true;
			btnSelectScope.Click += new EventHandler(btnSelectScope_Click);
			// 
			// btnConnect
			// 
			btnConnect.Location = new Point(15, 58);
			btnConnect.Margin = new Padding(4);
			btnConnect.Name = "btnConnect";
			btnConnect.Size = new Size(157, 30);
			btnConnect.TabIndex = 2;
			btnConnect.Text = "Connect";
			btnConnect.UseVisualStyleBackColor = true;
			btnConnect.Click += new EventHandler(btnConnect_Click);
			// 
			// txtConnectStatus
			// 
			txtConnectStatus.Location = new Point(188, 62);
			txtConnectStatus.Margin = new Padding(4);
			txtConnectStatus.Name = "txtConnectStatus";
			txtConnectStatus.ReadOnly = true;
			txtConnectStatus.Size = new Size(357, 22);
			txtConnectStatus.TabIndex = 3;
			txtConnectStatus.Text = "Not connected";
			// 
			// gbScopeDisplay
			// 
			gbScopeDisplay.Controls.Add(btnASCOMProperties);
			gbScopeDisplay.Controls.Add(btnUnpark);
			gbScopeDisplay.Controls.Add(BtnEnableTracking);
			gbScopeDisplay.Controls.Add(Label7);
			gbScopeDisplay.Controls.Add(cbAtPark);
			gbScopeDisplay.Controls.Add(cbAtHome);
			gbScopeDisplay.Controls.Add(cbSlewing);
			gbScopeDisplay.Controls.Add(cbTracking);
			gbScopeDisplay.Controls.Add(Label3);
			gbScopeDisplay.Controls.Add(cbPulseGuiding);
			gbScopeDisplay.Controls.Add(Label2);
			gbScopeDisplay.Controls.Add(txtCurrentAzimuth);
			gbScopeDisplay.Controls.Add(txtCurrentAlt);
			gbScopeDisplay.Controls.Add(txtCurrentDec);
			gbScopeDisplay.Controls.Add(txtCurrentRA);
			gbScopeDisplay.Enabled = false;
			gbScopeDisplay.Location = new Point(7, 167);
			gbScopeDisplay.Name = "gbScopeDisplay";
			gbScopeDisplay.Size = new Size(562, 156);
			gbScopeDisplay.TabIndex = 2;
			gbScopeDisplay.TabStop = false;
			gbScopeDisplay.Text = "Position and properties";
			// 
			// btnASCOMProperties
			// 
			btnASCOMProperties.Location = new Point(396, 112);
			btnASCOMProperties.Name = "btnASCOMProperties";
			btnASCOMProperties.Size = new Size(160, 34);
			btnASCOMProperties.TabIndex = 50;
			btnASCOMProperties.Text = "ASCOM Properties";
			btnASCOMProperties.UseVisualStyleBackColor = true;
			btnASCOMProperties.Click += new EventHandler(btnASCOMProperties_Click);
			// 
			// btnUnpark
			// 
			btnUnpark.Location = new Point(169, 112);
			btnUnpark.Name = "btnUnpark";
			btnUnpark.Size = new Size(135, 34);
			btnUnpark.TabIndex = 49;
			btnUnpark.Text = "Unpark";
			btnUnpark.UseVisualStyleBackColor = true;
			btnUnpark.Click += new EventHandler(btnUnpark_Click);
			// 
			// BtnEnableTracking
			// 
			BtnEnableTracking.Location = new Point(15, 112);
			BtnEnableTracking.Name = "BtnEnableTracking";
			BtnEnableTracking.Size = new Size(135, 34);
			BtnEnableTracking.TabIndex = 48;
			BtnEnableTracking.Text = "Enable Tracking";
			BtnEnableTracking.UseVisualStyleBackColor = true;
			BtnEnableTracking.Click += new EventHandler(BtnEnableTracking_Click);
			// 
			// Label7
			// 
			Label7.AutoSize = true;
			Label7.Location = new Point(12, 88);
			Label7.Name = "Label7";
			Label7.Size = new Size(476, 16);
			Label7.TabIndex = 47;
			Label7.Text = "Note: You cannot slew if ASCOM reports that the scope is not tracking or at park.";
			Label7.TextAlign = ContentAlignment.TopCenter;
			// 
			// cbAtPark
			// 
			cbAtPark.AutoCheck = false;
			cbAtPark.AutoSize = true;
			cbAtPark.Location = new Point(483, 19);
			cbAtPark.Name = "cbAtPark";
			cbAtPark.Size = new Size(75, 20);
			cbAtPark.TabIndex = 29;
			cbAtPark.Text = "At park?";
			cbAtPark.UseVisualStyleBackColor = true;
			// 
			// cbAtHome
			// 
			cbAtHome.AutoCheck = false;
			cbAtHome.AutoSize = true;
			cbAtHome.Location = new Point(396, 19);
			cbAtHome.Name = "cbAtHome";
			cbAtHome.Size = new Size(82, 20);
			cbAtHome.TabIndex = 28;
			cbAtHome.Text = "At home?";
			cbAtHome.UseVisualStyleBackColor = true;
			// 
			// cbSlewing
			// 
			cbSlewing.AutoCheck = false;
			cbSlewing.AutoSize = true;
			cbSlewing.Location = new Point(396, 43);
			cbSlewing.Name = "cbSlewing";
			cbSlewing.Size = new Size(80, 20);
			cbSlewing.TabIndex = 6;
			cbSlewing.Text = "Slewing?";
			cbSlewing.UseVisualStyleBackColor = true;
			// 
			// cbTracking
			// 
			cbTracking.AutoCheck = false;
			cbTracking.AutoSize = true;
			cbTracking.Location = new Point(282, 19);
			cbTracking.Name = "cbTracking";
			cbTracking.Size = new Size(86, 20);
			cbTracking.TabIndex = 4;
			cbTracking.Text = "Tracking?";
			cbTracking.UseVisualStyleBackColor = true;
			cbTracking.CheckedChanged += new EventHandler(cbTracking_CheckedChanged);
			// 
			// Label3
			// 
			Label3.AutoSize = true;
			Label3.Location = new Point(12, 56);
			Label3.Name = "Label3";
			Label3.Size = new Size(69, 16);
			Label3.TabIndex = 27;
			Label3.Text = "Alt and Az:";
			// 
			// cbPulseGuiding
			// 
			cbPulseGuiding.AutoCheck = false;
			cbPulseGuiding.AutoSize = true;
			cbPulseGuiding.Location = new Point(282, 43);
			cbPulseGuiding.Name = "cbPulseGuiding";
			cbPulseGuiding.Size = new Size(114, 20);
			cbPulseGuiding.TabIndex = 5;
			cbPulseGuiding.Text = "Pulse guiding?";
			cbPulseGuiding.UseVisualStyleBackColor = true;
			// 
			// Label2
			// 
			Label2.AutoSize = true;
			Label2.Location = new Point(12, 25);
			Label2.Name = "Label2";
			Label2.Size = new Size(83, 16);
			Label2.TabIndex = 26;
			Label2.Text = "RA and Dec:";
			// 
			// txtCurrentAzimuth
			// 
			txtCurrentAzimuth.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
			txtCurrentAzimuth.Location = new Point(188, 53);
			txtCurrentAzimuth.Name = "txtCurrentAzimuth";
			txtCurrentAzimuth.ReadOnly = true;
			txtCurrentAzimuth.Size = new Size(81, 22);
			txtCurrentAzimuth.TabIndex = 3;
			// 
			// txtCurrentAlt
			// 
			txtCurrentAlt.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
			txtCurrentAlt.Location = new Point(102, 53);
			txtCurrentAlt.Name = "txtCurrentAlt";
			txtCurrentAlt.ReadOnly = true;
			txtCurrentAlt.Size = new Size(80, 22);
			txtCurrentAlt.TabIndex = 2;
			// 
			// txtCurrentDec
			// 
			txtCurrentDec.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
			txtCurrentDec.Location = new Point(188, 25);
			txtCurrentDec.Name = "txtCurrentDec";
			txtCurrentDec.ReadOnly = true;
			txtCurrentDec.Size = new Size(81, 22);
			txtCurrentDec.TabIndex = 1;
			// 
			// txtCurrentRA
			// 
			txtCurrentRA.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
			txtCurrentRA.Location = new Point(102, 25);
			txtCurrentRA.Name = "txtCurrentRA";
			txtCurrentRA.ReadOnly = true;
			txtCurrentRA.Size = new Size(80, 22);
			txtCurrentRA.TabIndex = 0;
			// 
			// TmrShowPosition
			// 
			TmrShowPosition.Interval = 1500;
			TmrShowPosition.Tick += new EventHandler(TmrShowPosition_Tick);
			// 
			// Label1
			// 
			Label1.AutoSize = true;
			Label1.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
			Label1.Location = new Point(72, 5);
			Label1.Name = "Label1";
			Label1.Size = new Size(393, 32);
			Label1.TabIndex = 3;
			Label1.Text = "Read the help file section about ASCOM installation, configuration" + '\r' + '\n' + "and connection before attempting to use this feature.";
			Label1.TextAlign = ContentAlignment.TopCenter;
			// 
			// gbASCOMSettings
			// 
			gbASCOMSettings.Controls.Add(BtnSetAWBLocation);
			gbASCOMSettings.Controls.Add(BtnSetASCOMLocation);
			gbASCOMSettings.Controls.Add(Label9);
			gbASCOMSettings.Controls.Add(Label8);
			gbASCOMSettings.Controls.Add(txtAWBLongitude);
			gbASCOMSettings.Controls.Add(txtAWBLatitude);
			gbASCOMSettings.Controls.Add(txtDeviceUTC);
			gbASCOMSettings.Controls.Add(Label6);
			gbASCOMSettings.Controls.Add(Label5);
			gbASCOMSettings.Controls.Add(txtASCOMUTCDateTime);
			gbASCOMSettings.Controls.Add(Label4);
			gbASCOMSettings.Controls.Add(txtASCOMElevation);
			gbASCOMSettings.Controls.Add(lblElevation);
			gbASCOMSettings.Controls.Add(txtASCOMLongitude);
			gbASCOMSettings.Controls.Add(Label18);
			gbASCOMSettings.Controls.Add(txtASCOMLatitude);
			gbASCOMSettings.Controls.Add(lblLongitude);
			gbASCOMSettings.Enabled = false;
			gbASCOMSettings.Location = new Point(7, 343);
			gbASCOMSettings.Name = "gbASCOMSettings";
			gbASCOMSettings.Size = new Size(559, 263);
			gbASCOMSettings.TabIndex = 3;
			gbASCOMSettings.TabStop = false;
			gbASCOMSettings.Text = "ASCOM and system settings";
			// 
			// BtnSetAWBLocation
			// 
			BtnSetAWBLocation.Location = new Point(339, 141);
			BtnSetAWBLocation.Name = "BtnSetAWBLocation";
			BtnSetAWBLocation.Size = new Size(190, 25);
			BtnSetAWBLocation.TabIndex = 56;
			BtnSetAWBLocation.Text = "Set AWB to ASCOM values";
			BtnSetAWBLocation.UseVisualStyleBackColor = true;
			BtnSetAWBLocation.Click += new EventHandler(BtnSetAWBLocation_Click);
			// 
			// BtnSetASCOMLocation
			// 
			BtnSetASCOMLocation.Location = new Point(339, 114);
			BtnSetASCOMLocation.Name = "BtnSetASCOMLocation";
			BtnSetASCOMLocation.Size = new Size(190, 25);
			BtnSetASCOMLocation.TabIndex = 55;
			BtnSetASCOMLocation.Text = "Set ASCOM to AWB values";
			BtnSetASCOMLocation.UseVisualStyleBackColor = true;
			BtnSetASCOMLocation.Click += new EventHandler(BtnSetASCOMLocation_Click);
			// 
			// Label9
			// 
			Label9.AutoSize = true;
			Label9.Location = new Point(224, 96);
			Label9.Name = "Label9";
			Label9.Size = new Size(38, 16);
			Label9.TabIndex = 54;
			Label9.Text = "AWB";
			// 
			// Label8
			// 
			Label8.AutoSize = true;
			Label8.Location = new Point(126, 96);
			Label8.Name = "Label8";
			Label8.Size = new Size(55, 16);
			Label8.TabIndex = 53;
			Label8.Text = "ASCOM";
			// 
			// txtAWBLongitude
			// 
			txtAWBLongitude.Location = new Point(223, 141);
			txtAWBLongitude.Name = "txtAWBLongitude";
			txtAWBLongitude.ReadOnly = true;
			txtAWBLongitude.Size = new Size(81, 22);
			txtAWBLongitude.TabIndex = 52;
			// 
			// txtAWBLatitude
			// 
			txtAWBLatitude.Location = new Point(223, 115);
			txtAWBLatitude.Name = "txtAWBLatitude";
			txtAWBLatitude.ReadOnly = true;
			txtAWBLatitude.Size = new Size(81, 22);
			txtAWBLatitude.TabIndex = 51;
			// 
			// txtDeviceUTC
			// 
			txtDeviceUTC.Location = new Point(125, 232);
			txtDeviceUTC.Name = "txtDeviceUTC";
			txtDeviceUTC.ReadOnly = true;
			txtDeviceUTC.Size = new Size(199, 22);
			txtDeviceUTC.TabIndex = 50;
			// 
			// Label6
			// 
			Label6.AutoSize = true;
			Label6.Location = new Point(3, 234);
			Label6.Name = "Label6";
			Label6.Size = new Size(115, 16);
			Label6.TabIndex = 49;
			Label6.Text = "Your Device UTC:";
			// 
			// Label5
			// 
			Label5.AutoSize = true;
			Label5.Location = new Point(6, 21);
			Label5.Name = "Label5";
			Label5.Size = new Size(533, 64);
			Label5.TabIndex = 46;
			Label5.Text = resources.GetString("Label5.Text");
			Label5.TextAlign = ContentAlignment.TopCenter;
			// 
			// txtASCOMUTCDateTime
			// 
			txtASCOMUTCDateTime.Location = new Point(125, 204);
			txtASCOMUTCDateTime.Name = "txtASCOMUTCDateTime";
			txtASCOMUTCDateTime.ReadOnly = true;
			txtASCOMUTCDateTime.Size = new Size(199, 22);
			txtASCOMUTCDateTime.TabIndex = 45;
			// 
			// Label4
			// 
			Label4.AutoSize = true;
			Label4.Location = new Point(3, 210);
			Label4.Name = "Label4";
			Label4.Size = new Size(89, 16);
			Label4.TabIndex = 44;
			Label4.Text = "ASCOM UTC:";
			// 
			// txtASCOMElevation
			// 
			txtASCOMElevation.Location = new Point(125, 168);
			txtASCOMElevation.Name = "txtASCOMElevation";
			txtASCOMElevation.ReadOnly = true;
			txtASCOMElevation.Size = new Size(81, 22);
			txtASCOMElevation.TabIndex = 2;
			// 
			// lblElevation
			// 
			lblElevation.AutoSize = true;
			lblElevation.Location = new Point(3, 169);
			lblElevation.Name = "lblElevation";
			lblElevation.Size = new Size(92, 16);
			lblElevation.TabIndex = 39;
			lblElevation.Text = "Site Elevation:";
			// 
			// txtASCOMLongitude
			// 
			txtASCOMLongitude.Location = new Point(125, 141);
			txtASCOMLongitude.Name = "txtASCOMLongitude";
			txtASCOMLongitude.ReadOnly = true;
			txtASCOMLongitude.Size = new Size(81, 22);
			txtASCOMLongitude.TabIndex = 1;
			// 
			// Label18
			// 
			Label18.AutoSize = true;
			Label18.Location = new Point(3, 116);
			Label18.Name = "Label18";
			Label18.Size = new Size(83, 16);
			Label18.TabIndex = 41;
			Label18.Text = "Site Latitude:";
			// 
			// txtASCOMLatitude
			// 
			txtASCOMLatitude.Location = new Point(125, 115);
			txtASCOMLatitude.Name = "txtASCOMLatitude";
			txtASCOMLatitude.ReadOnly = true;
			txtASCOMLatitude.Size = new Size(81, 22);
			txtASCOMLatitude.TabIndex = 0;
			// 
			// lblLongitude
			// 
			lblLongitude.AutoSize = true;
			lblLongitude.Location = new Point(3, 141);
			lblLongitude.Name = "lblLongitude";
			lblLongitude.Size = new Size(95, 16);
			lblLongitude.TabIndex = 43;
			lblLongitude.Text = "Site Longitude:";
			// 
			// frmScopeConnection
			// 
			AutoScaleDimensions = new SizeF(8f, 16f);
			AutoScaleMode = AutoScaleMode.Font;
			ClientSize = new Size(578, 611);
			Controls.Add(gbASCOMSettings);
			Controls.Add(gbScopeDisplay);
			Controls.Add(Label1);
			Controls.Add(GroupBox3);
			Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
			FormBorderStyle = FormBorderStyle.FixedSingle;
			Icon = (Icon)resources.GetObject("$this.Icon");
			Margin = new Padding(4);
			MaximizeBox = false;
			Name = "frmScopeConnection";
			StartPosition = FormStartPosition.CenterScreen;
			Text = "Scope Connection (ASCOM)";
			FormClosing += new FormClosingEventHandler(frmScopeConnection_FormClosing);
			FormClosed += new FormClosedEventHandler(frmScopeConnection_FormClosed);
			Load += new EventHandler(frmScopeConnection_Load);
			GroupBox3.ResumeLayout(false);
			GroupBox3.PerformLayout();
			gbScopeDisplay.ResumeLayout(false);
			gbScopeDisplay.PerformLayout();
			gbASCOMSettings.ResumeLayout(false);
			gbASCOMSettings.PerformLayout();
			ResumeLayout(false);
			PerformLayout();
		}
	}
}
