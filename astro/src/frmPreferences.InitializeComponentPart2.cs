using System.Diagnostics;
using System.Net.Mail;
using EvroRio;

namespace astro {
	/// <summary>
	/// This form contains all of the preferences for the application.
	/// </summary>
	public partial class frmPreferences : System.Windows.Forms.Form {
		#region Method -- InitializeComponentPart2 - sets properties not cleanly set by MS VS2010 Designer
		/// <summary>
		/// This method should override the initialization with the visual designer.
		/// </summary>
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponentPart2() {
			// Note: The following procedure is required by the Windows Form Designer
			// It can be modified using the Windows Form Designer.  
			// Do not modify it using the code editor.
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPreferences));

			// 
			// chkShowClocksOnStarCharts
			// 
			this._chkShowClocksOnStarCharts.TabIndex = 7;
			this._chkShowClocksOnStarCharts.Text = "Show clocks (local, UT, LST) on star charts refreshed  every";
			this._chkShowClocksOnStarCharts.UseVisualStyleBackColor = true;
			// 
			// picStarChartDSOSizeCircle
			// 
			this._picStarChartDSOSizeCircle.BackColor = System.Drawing.Color.Black;
			this._picStarChartDSOSizeCircle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this._picStarChartDSOSizeCircle.Location = new System.Drawing.Point(717, 51);
			this._picStarChartDSOSizeCircle.Name = "_picStarChartDSOSizeCircle";
			this._picStarChartDSOSizeCircle.Size = new System.Drawing.Size(95, 65);
			this._picStarChartDSOSizeCircle.TabIndex = 169;
			this._picStarChartDSOSizeCircle.TabStop = false;
			this._picStarChartDSOSizeCircle.Visible = false;

			// 
			// chkAutoIncreaseGridOnHighZoom
			// 
			this._chkAutoIncreaseGridOnHighZoom.AutoSize = true;
			this._chkAutoIncreaseGridOnHighZoom.Location = new System.Drawing.Point(19, 21);
			this._chkAutoIncreaseGridOnHighZoom.Name = "_chkAutoIncreaseGridOnHighZoom";
			this._chkAutoIncreaseGridOnHighZoom.Size = new System.Drawing.Size(369, 20);
			this._chkAutoIncreaseGridOnHighZoom.TabIndex = 0;
			this._chkAutoIncreaseGridOnHighZoom.Text = "When at high zoom auto increase co-ordinate grid density.";
			this._chkAutoIncreaseGridOnHighZoom.UseVisualStyleBackColor = true;
			// 
			// Label32
			// 
			this._Label32.AutoSize = true;
			this._Label32.Location = new System.Drawing.Point(19, 117);
			this._Label32.Name = "_Label32";
			this._Label32.Size = new System.Drawing.Size(403, 16);
			this._Label32.TabIndex = 1;
			this._Label32.Text = "When 'Sync to system' is checked auto refresh date and time every";
			// 
			// Label30
			// 
			this._Label30.AutoSize = true;
			this._Label30.Location = new System.Drawing.Point(471, 117);
			this._Label30.Name = "_Label30";
			this._Label30.Size = new System.Drawing.Size(62, 16);
			this._Label30.TabIndex = 3;
			this._Label30.Text = "seconds.";
			// 
			// Label56
			// 
			this._Label56.AutoSize = true;
			this._Label56.Location = new System.Drawing.Point(298, 148);
			this._Label56.Name = "_Label56";
			this._Label56.Size = new System.Drawing.Size(56, 16);
			this._Label56.TabIndex = 6;
			this._Label56.Text = "minutes.";
			// 
			// nudStarChartMinuteIncrement
			// 
			this._nudStarChartMinuteIncrement.Location = new System.Drawing.Point(256, 146);
			this._nudStarChartMinuteIncrement.Maximum = new decimal(new int[]
			{
				60,
				0,
				0,
				0
			});
			this._nudStarChartMinuteIncrement.Minimum = new decimal(new int[]
			{
				1,
				0,
				0,
				0
			});
			this._nudStarChartMinuteIncrement.Name = "_nudStarChartMinuteIncrement";
			this._nudStarChartMinuteIncrement.ReadOnly = true;
			this._nudStarChartMinuteIncrement.Size = new System.Drawing.Size(38, 22);
			this._nudStarChartMinuteIncrement.TabIndex = 5;
			this._nudStarChartMinuteIncrement.Value = new decimal(new int[]
			{
				5,
				0,
				0,
				0
			});
			// 
			// nudStarChartsRefreshSecs
			// 
			this._nudStarChartsRefreshSecs.Location = new System.Drawing.Point(426, 115);
			this._nudStarChartsRefreshSecs.Maximum = new decimal(new int[]
			{
				60,
				0,
				0,
				0
			});
			this._nudStarChartsRefreshSecs.Minimum = new decimal(new int[]
			{
				5,
				0,
				0,
				0
			});
			this._nudStarChartsRefreshSecs.Name = "_nudStarChartsRefreshSecs";
			this._nudStarChartsRefreshSecs.ReadOnly = true;
			this._nudStarChartsRefreshSecs.Size = new System.Drawing.Size(42, 22);
			this._nudStarChartsRefreshSecs.TabIndex = 2;
			this._nudStarChartsRefreshSecs.Value = new decimal(new int[]
			{
				15,
				0,
				0,
				0
			});
			// 
			// Label55
			// 
			this._Label55.AutoSize = true;
			this._Label55.Location = new System.Drawing.Point(19, 148);
			this._Label55.Name = "_Label55";
			this._Label55.Size = new System.Drawing.Size(235, 16);
			this._Label55.TabIndex = 4;
			this._Label55.Text = "Local time + / - buttons change time by ";
			// 
			// TabStars
			// 
			this._TabStars.Controls.Add(this.gbBestDoubleStars);
			this._TabStars.Controls.Add(this.gbG2VStars);
			this._TabStars.Controls.Add(this.groupBox1);
			this._TabStars.Controls.Add(this._label1);
			this._TabStars.Controls.Add(this._picSpectralColour);
			this._TabStars.Controls.Add(this._chkUseSpectralColour);
			this._TabStars.Controls.Add(this._picStars);
			this._TabStars.Controls.Add(this._Label41);
			this._TabStars.Location = new System.Drawing.Point(4, 25);
			this._TabStars.Name = "_TabStars";
			this._TabStars.Size = new System.Drawing.Size(866, 374);
			this._TabStars.TabIndex = 7;
			this._TabStars.Text = "Stars";
			this._TabStars.UseVisualStyleBackColor = true;

			// 
			// gbBestDoubleStars
			// 
			this.gbBestDoubleStars.Controls.Add(this.cbDelayWDSloading);
			this.gbBestDoubleStars.Controls.Add(this.lblwdsAck);
			this.gbBestDoubleStars.Controls.Add(this.nudWDSmagLimit);
			this.gbBestDoubleStars.Controls.Add(this.label148);
			this.gbBestDoubleStars.Controls.Add(this._Label13);
			this.gbBestDoubleStars.Controls.Add(this._Label12);
			this.gbBestDoubleStars.Controls.Add(this._nudSizeDblStarBrighterMag3);
			this.gbBestDoubleStars.Controls.Add(this._picDblStarBrighterMag3);
			this.gbBestDoubleStars.Controls.Add(this._nudSizeDblStarDimmerMag3);
			this.gbBestDoubleStars.Controls.Add(this._picDblStarDimmerMag3);
			this.gbBestDoubleStars.Location = new System.Drawing.Point(13, 71);
			this.gbBestDoubleStars.Name = "gbBestDoubleStars";
			this.gbBestDoubleStars.Size = new System.Drawing.Size(549, 134);
			this.gbBestDoubleStars.TabIndex = 169;
			this.gbBestDoubleStars.TabStop = false;
			this.gbBestDoubleStars.Text = "Double Stars (best of and WDS lists)";
			// 
			// cbDelayWDSloading
			// 
			this.cbDelayWDSloading.AutoSize = true;
			this.cbDelayWDSloading.Location = new System.Drawing.Point(217, 63);
			this.cbDelayWDSloading.Name = "cbDelayWDSloading";
			this.cbDelayWDSloading.Size = new System.Drawing.Size(157, 20);
			this.cbDelayWDSloading.TabIndex = 165;
			this.cbDelayWDSloading.Text = "Delay WDS data load";
			this.cbDelayWDSloading.UseVisualStyleBackColor = true;
			// 
			// lblwdsAck
			// 
			this.lblwdsAck.AutoSize = true;
			this.lblwdsAck.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.lblwdsAck.Location = new System.Drawing.Point(7, 99);
			this.lblwdsAck.Name = "lblwdsAck";
			this.lblwdsAck.Size = new System.Drawing.Size(434, 26);
			this.lblwdsAck.TabIndex = 0;
			this.lblwdsAck.Text = "WDS Ref: This research has made use of the Washington Double Star Catalog maintaine" +
    "d\r\nat the U.S. Naval Observatory.";
			// 
			// nudWDSmagLimit
			// 
			this.nudWDSmagLimit.Location = new System.Drawing.Point(369, 27);
			this.nudWDSmagLimit.Maximum = new decimal(new int[]
			{
				20,
				0,
				0,
				0
			});
			this.nudWDSmagLimit.Minimum = new decimal(new int[]
			{
				5,
				0,
				0,
				0
			});
			this.nudWDSmagLimit.Name = "nudWDSmagLimit";
			this.nudWDSmagLimit.Size = new System.Drawing.Size(43, 22);
			this.nudWDSmagLimit.TabIndex = 156;
			this.nudWDSmagLimit.Value = new decimal(new int[]
			{
				10,
				0,
				0,
				0
			});
			// 
			// label148
			// 
			this.label148.AutoSize = true;
			this.label148.Location = new System.Drawing.Point(216, 30);
			this.label148.Name = "label148";
			this.label148.Size = new System.Drawing.Size(147, 16);
			this.label148.TabIndex = 157;
			this.label148.Text = "Display WDS mag limit:";
			// 
			// Label13
			// 
			this._Label13.ForeColor = System.Drawing.SystemColors.ControlText;
			this._Label13.Location = new System.Drawing.Point(16, 61);
			this._Label13.Name = "_Label13";
			this._Label13.Size = new System.Drawing.Size(125, 18);
			this._Label13.TabIndex = 155;
			this._Label13.Text = "Dimmer than mag 3";
			// 
			// Label12
			// 
			this._Label12.ForeColor = System.Drawing.SystemColors.ControlText;
			this._Label12.Location = new System.Drawing.Point(16, 28);
			this._Label12.Name = "_Label12";
			this._Label12.Size = new System.Drawing.Size(124, 18);
			this._Label12.TabIndex = 154;
			this._Label12.Text = "Brighter than mag 3";
			// 
			// nudSizeDblStarBrighterMag3
			// 
			this._nudSizeDblStarBrighterMag3.Increment = new decimal(new int[]
			{
				2,
				0,
				0,
				0
			});
			this._nudSizeDblStarBrighterMag3.Location = new System.Drawing.Point(451, 103);
			this._nudSizeDblStarBrighterMag3.Maximum = new decimal(new int[]
			{
				12,
				0,
				0,
				0
			});
			this._nudSizeDblStarBrighterMag3.Minimum = new decimal(new int[]
			{
				2,
				0,
				0,
				0
			});
			this._nudSizeDblStarBrighterMag3.Name = "_nudSizeDblStarBrighterMag3";
			this._nudSizeDblStarBrighterMag3.Size = new System.Drawing.Size(43, 22);
			this._nudSizeDblStarBrighterMag3.TabIndex = 2;
			this._nudSizeDblStarBrighterMag3.Value = new decimal(new int[]
			{
				10,
				0,
				0,
				0
			});
			this._nudSizeDblStarBrighterMag3.Visible = false;
			this._nudSizeDblStarBrighterMag3.ValueChanged += new System.EventHandler(this.nudGalaxySize_ValueChanged);
			// 
			// picDblStarBrighterMag3
			// 
			this._picDblStarBrighterMag3.BackColor = System.Drawing.SystemColors.Window;
			this._picDblStarBrighterMag3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this._picDblStarBrighterMag3.Location = new System.Drawing.Point(146, 23);
			this._picDblStarBrighterMag3.Name = "_picDblStarBrighterMag3";
			this._picDblStarBrighterMag3.Size = new System.Drawing.Size(36, 28);
			this._picDblStarBrighterMag3.TabIndex = 164;
			this._picDblStarBrighterMag3.TabStop = false;
			// 
			// nudSizeDblStarDimmerMag3
			// 
			this._nudSizeDblStarDimmerMag3.Increment = new decimal(new int[]
			{
				2,
				0,
				0,
				0
			});
			this._nudSizeDblStarDimmerMag3.Location = new System.Drawing.Point(500, 103);
			this._nudSizeDblStarDimmerMag3.Maximum = new decimal(new int[]
			{
				10,
				0,
				0,
				0
			});
			this._nudSizeDblStarDimmerMag3.Minimum = new decimal(new int[]
			{
				2,
				0,
				0,
				0
			});
			this._nudSizeDblStarDimmerMag3.Name = "_nudSizeDblStarDimmerMag3";
			this._nudSizeDblStarDimmerMag3.Size = new System.Drawing.Size(43, 22);
			this._nudSizeDblStarDimmerMag3.TabIndex = 3;
			this._nudSizeDblStarDimmerMag3.Value = new decimal(new int[]
			{
				6,
				0,
				0,
				0
			});
			this._nudSizeDblStarDimmerMag3.Visible = false;
			this._nudSizeDblStarDimmerMag3.ValueChanged += new System.EventHandler(this.nudGalaxySize_ValueChanged);
			// 
			// picDblStarDimmerMag3
			// 
			this._picDblStarDimmerMag3.BackColor = System.Drawing.SystemColors.Window;
			this._picDblStarDimmerMag3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this._picDblStarDimmerMag3.Location = new System.Drawing.Point(146, 57);
			this._picDblStarDimmerMag3.Name = "_picDblStarDimmerMag3";
			this._picDblStarDimmerMag3.Size = new System.Drawing.Size(36, 28);
			this._picDblStarDimmerMag3.TabIndex = 163;
			this._picDblStarDimmerMag3.TabStop = false;
			// 
			// gbG2VStars
			// 
			this.gbG2VStars.Controls.Add(this._Label27);
			this.gbG2VStars.Controls.Add(this._nudG2StarSize);
			this.gbG2VStars.Controls.Add(this.txtChartG2StarMagLimit);
			this.gbG2VStars.Controls.Add(this._picG2Star);
			this.gbG2VStars.Controls.Add(this._btnG2VFilter);
			this.gbG2VStars.Location = new System.Drawing.Point(568, 214);
			this.gbG2VStars.Name = "gbG2VStars";
			this.gbG2VStars.Size = new System.Drawing.Size(258, 154);
			this.gbG2VStars.TabIndex = 168;
			this.gbG2VStars.TabStop = false;
			this.gbG2VStars.Text = "G2 Stars";
			// 
			// _Label27
			// 
			this._Label27.ForeColor = System.Drawing.SystemColors.ControlText;
			this._Label27.Location = new System.Drawing.Point(6, 128);
			this._Label27.Name = "_Label27";
			this._Label27.Size = new System.Drawing.Size(240, 18);
			this._Label27.TabIndex = 165;
			this._Label27.Text = "May be be used for RGB callibration.";
			// 
			// nudG2StarSize
			// 
			this._nudG2StarSize.Location = new System.Drawing.Point(58, 29);
			this._nudG2StarSize.Maximum = new decimal(new int[]
			{
				10,
				0,
				0,
				0
			});
			this._nudG2StarSize.Minimum = new decimal(new int[]
			{
				2,
				0,
				0,
				0
			});
			this._nudG2StarSize.Name = "_nudG2StarSize";
			this._nudG2StarSize.Size = new System.Drawing.Size(43, 22);
			this._nudG2StarSize.TabIndex = 4;
			this._nudG2StarSize.Value = new decimal(new int[]
			{
				2,
				0,
				0,
				0
			});
			this._nudG2StarSize.ValueChanged += new System.EventHandler(this.nudGalaxySize_ValueChanged);
			// 
			// txtChartG2StarMagLimit
			// 
			this.txtChartG2StarMagLimit.Location = new System.Drawing.Point(178, 63);
			this.txtChartG2StarMagLimit.Name = "txtChartG2StarMagLimit";
			this.txtChartG2StarMagLimit.ReadOnly = true;
			this.txtChartG2StarMagLimit.Size = new System.Drawing.Size(41, 22);
			this.txtChartG2StarMagLimit.TabIndex = 6;
			// 
			// picG2Star
			// 
			this._picG2Star.BackColor = System.Drawing.SystemColors.Window;
			this._picG2Star.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this._picG2Star.Location = new System.Drawing.Point(16, 26);
			this._picG2Star.Name = "_picG2Star";
			this._picG2Star.Size = new System.Drawing.Size(36, 28);
			this._picG2Star.TabIndex = 166;
			this._picG2Star.TabStop = false;
			// 
			// btnG2VFilter
			// 
			this._btnG2VFilter.Location = new System.Drawing.Point(16, 60);
			this._btnG2VFilter.Name = "_btnG2VFilter";
			this._btnG2VFilter.Size = new System.Drawing.Size(156, 28);
			this._btnG2VFilter.TabIndex = 5;
			this._btnG2VFilter.Text = "Set display mag limit";
			this._btnG2VFilter.UseVisualStyleBackColor = true;
			this._btnG2VFilter.Click += new System.EventHandler(this.btnG2VFilter_Click);
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.Add(this.cbDelayGCVSloading);
			this.groupBox1.Controls.Add(this.label156);
			this.groupBox1.Controls.Add(this.picVarStarDimmerMag8);
			this.groupBox1.Controls.Add(this.nudSizeVarStarDimmerMag8);
			this.groupBox1.Controls.Add(this.label34);
			this.groupBox1.Controls.Add(this.nudGCVSmaglimit);
			this.groupBox1.Controls.Add(this.labelGCVS);
			this.groupBox1.Controls.Add(this._Label9);
			this.groupBox1.Controls.Add(this._Label8);
			this.groupBox1.Controls.Add(this._picVarStarDimmerMag5);
			this.groupBox1.Controls.Add(this._picVarStarBrighterMag5);
			this.groupBox1.Controls.Add(this._nudSizeVarStarBrighterMag5);
			this.groupBox1.Controls.Add(this._nudSizeVarStarDimmerMag5);
			this.groupBox1.Location = new System.Drawing.Point(10, 214);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(552, 154);
			this.groupBox1.TabIndex = 167;
			this.groupBox1.TabStop = false;
			this.groupBox1.Text = "Variable Stars (best of and GCVS lists)";
			// 
			// cbDelayGCVSloading
			// 
			this.cbDelayGCVSloading.AutoSize = true;
			this.cbDelayGCVSloading.Location = new System.Drawing.Point(329, 59);
			this.cbDelayGCVSloading.Name = "cbDelayGCVSloading";
			this.cbDelayGCVSloading.Size = new System.Drawing.Size(162, 20);
			this.cbDelayGCVSloading.TabIndex = 159;
			this.cbDelayGCVSloading.Text = "Delay GCVS data load";
			this.cbDelayGCVSloading.UseVisualStyleBackColor = true;
			// 
			// label156
			// 
			this.label156.ForeColor = System.Drawing.SystemColors.ControlText;
			this.label156.Location = new System.Drawing.Point(22, 91);
			this.label156.Name = "label156";
			this.label156.Size = new System.Drawing.Size(182, 18);
			this.label156.TabIndex = 157;
			this.label156.Text = "Max mag dimmer than mag 8";
			// 
			// picVarStarDimmerMag8
			// 
			this.picVarStarDimmerMag8.BackColor = System.Drawing.SystemColors.Window;
			this.picVarStarDimmerMag8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.picVarStarDimmerMag8.Location = new System.Drawing.Point(210, 85);
			this.picVarStarDimmerMag8.Name = "picVarStarDimmerMag8";
			this.picVarStarDimmerMag8.Size = new System.Drawing.Size(36, 28);
			this.picVarStarDimmerMag8.TabIndex = 158;
			this.picVarStarDimmerMag8.TabStop = false;
			// 
			// nudSizeVarStarDimmerMag8
			// 
			this.nudSizeVarStarDimmerMag8.Location = new System.Drawing.Point(252, 88);
			this.nudSizeVarStarDimmerMag8.Maximum = new decimal(new int[]
			{
				10,
				0,
				0,
				0
			});
			this.nudSizeVarStarDimmerMag8.Minimum = new decimal(new int[]
			{
				2,
				0,
				0,
				0
			});
			this.nudSizeVarStarDimmerMag8.Name = "nudSizeVarStarDimmerMag8";
			this.nudSizeVarStarDimmerMag8.Size = new System.Drawing.Size(43, 22);
			this.nudSizeVarStarDimmerMag8.TabIndex = 156;
			this.nudSizeVarStarDimmerMag8.Value = new decimal(new int[]
			{
				4,
				0,
				0,
				0
			});
			this.nudSizeVarStarDimmerMag8.ValueChanged += new System.EventHandler(this.nudGalaxySize_ValueChanged);
			// 
			// label34
			// 
			this.label34.AutoSize = true;
			this.label34.Location = new System.Drawing.Point(326, 27);
			this.label34.Name = "label34";
			this.label34.Size = new System.Drawing.Size(152, 16);
			this.label34.TabIndex = 155;
			this.label34.Text = "Display GCVS mag limit:";
			// 
			// nudGCVSmaglimit
			// 
			this.nudGCVSmaglimit.Location = new System.Drawing.Point(484, 24);
			this.nudGCVSmaglimit.Maximum = new decimal(new int[]
			{
				20,
				0,
				0,
				0
			});
			this.nudGCVSmaglimit.Minimum = new decimal(new int[]
			{
				5,
				0,
				0,
				0
			});
			this.nudGCVSmaglimit.Name = "nudGCVSmaglimit";
			this.nudGCVSmaglimit.Size = new System.Drawing.Size(43, 22);
			this.nudGCVSmaglimit.TabIndex = 154;
			this.nudGCVSmaglimit.Value = new decimal(new int[]
			{
				10,
				0,
				0,
				0
			});
			// 
			// labelGCVS
			// 
			this.labelGCVS.AutoSize = true;
			this.labelGCVS.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
			this.labelGCVS.Location = new System.Drawing.Point(3, 120);
			this.labelGCVS.Name = "labelGCVS";
			this.labelGCVS.Size = new System.Drawing.Size(536, 26);
			this.labelGCVS.TabIndex = 152;
			this.labelGCVS.Text = resources.GetString("labelGCVS.Text");
			// 
			// Label9
			// 
			this._Label9.ForeColor = System.Drawing.SystemColors.ControlText;
			this._Label9.Location = new System.Drawing.Point(22, 58);
			this._Label9.Name = "_Label9";
			this._Label9.Size = new System.Drawing.Size(182, 18);
			this._Label9.TabIndex = 149;
			this._Label9.Text = "Max mag dimmer than mag 5";
			// 
			// Label8
			// 
			this._Label8.ForeColor = System.Drawing.SystemColors.ControlText;
			this._Label8.Location = new System.Drawing.Point(22, 26);
			this._Label8.Name = "_Label8";
			this._Label8.Size = new System.Drawing.Size(182, 18);
			this._Label8.TabIndex = 148;
			this._Label8.Text = "Max mag brighter than mag 5";
			// 
			// picVarStarDimmerMag5
			// 
			this._picVarStarDimmerMag5.BackColor = System.Drawing.SystemColors.Window;
			this._picVarStarDimmerMag5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this._picVarStarDimmerMag5.Location = new System.Drawing.Point(210, 53);
			this._picVarStarDimmerMag5.Name = "_picVarStarDimmerMag5";
			this._picVarStarDimmerMag5.Size = new System.Drawing.Size(36, 28);
			this._picVarStarDimmerMag5.TabIndex = 150;
			this._picVarStarDimmerMag5.TabStop = false;
			// 
			// picVarStarBrighterMag5
			// 
			this._picVarStarBrighterMag5.BackColor = System.Drawing.SystemColors.Window;
			this._picVarStarBrighterMag5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this._picVarStarBrighterMag5.Location = new System.Drawing.Point(210, 21);
			this._picVarStarBrighterMag5.Name = "_picVarStarBrighterMag5";
			this._picVarStarBrighterMag5.Size = new System.Drawing.Size(36, 28);
			this._picVarStarBrighterMag5.TabIndex = 151;
			this._picVarStarBrighterMag5.TabStop = false;
			// 
			// nudSizeVarStarBrighterMag5
			// 
			this._nudSizeVarStarBrighterMag5.Location = new System.Drawing.Point(254, 25);
			this._nudSizeVarStarBrighterMag5.Maximum = new decimal(new int[]
			{
				10,
				0,
				0,
				0
			});
			this._nudSizeVarStarBrighterMag5.Minimum = new decimal(new int[]
			{
				2,
				0,
				0,
				0
			});
			this._nudSizeVarStarBrighterMag5.Name = "_nudSizeVarStarBrighterMag5";
			this._nudSizeVarStarBrighterMag5.Size = new System.Drawing.Size(43, 22);
			this._nudSizeVarStarBrighterMag5.TabIndex = 0;
			this._nudSizeVarStarBrighterMag5.Value = new decimal(new int[]
			{
				6,
				0,
				0,
				0
			});
			this._nudSizeVarStarBrighterMag5.ValueChanged += new System.EventHandler(this.nudGalaxySize_ValueChanged);
			// 
			// nudSizeVarStarDimmerMag5
			// 
			this._nudSizeVarStarDimmerMag5.Location = new System.Drawing.Point(252, 56);
			this._nudSizeVarStarDimmerMag5.Maximum = new decimal(new int[]
			{
				10,
				0,
				0,
				0
			});
			this._nudSizeVarStarDimmerMag5.Minimum = new decimal(new int[]
			{
				2,
				0,
				0,
				0
			});
			this._nudSizeVarStarDimmerMag5.Name = "_nudSizeVarStarDimmerMag5";
			this._nudSizeVarStarDimmerMag5.Size = new System.Drawing.Size(43, 22);
			this._nudSizeVarStarDimmerMag5.TabIndex = 1;
			this._nudSizeVarStarDimmerMag5.Value = new decimal(new int[]
			{
				4,
				0,
				0,
				0
			});
			this._nudSizeVarStarDimmerMag5.ValueChanged += new System.EventHandler(this.nudGalaxySize_ValueChanged);
			// 
			// label1
			// 
			this._label1.AutoSize = true;
			this._label1.Location = new System.Drawing.Point(476, 45);
			this._label1.Name = "_label1";
			this._label1.Size = new System.Drawing.Size(339, 16);
			this._label1.TabIndex = 158;
			this._label1.Text = "O               B               A               F              G               K   " +
    "            M";
			// 
			// picSpectralColour
			// 
			this._picSpectralColour.BackColor = System.Drawing.SystemColors.Window;
			this._picSpectralColour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this._picSpectralColour.Location = new System.Drawing.Point(475, 14);
			this._picSpectralColour.Name = "_picSpectralColour";
			this._picSpectralColour.Size = new System.Drawing.Size(360, 28);
			this._picSpectralColour.TabIndex = 157;
			this._picSpectralColour.TabStop = false;
			// 
			// chkUseSpectralColour
			// 
			this._chkUseSpectralColour.AutoSize = true;
			this._chkUseSpectralColour.Location = new System.Drawing.Point(328, 12);
			this._chkUseSpectralColour.Name = "_chkUseSpectralColour";
			this._chkUseSpectralColour.Size = new System.Drawing.Size(143, 36);
			this._chkUseSpectralColour.TabIndex = 156;
			this._chkUseSpectralColour.Text = "Draw stars using\r\nspectral type colour";
			this._chkUseSpectralColour.UseVisualStyleBackColor = true;
			// 
			// picStars
			// 
			this._picStars.BackColor = System.Drawing.SystemColors.Window;
			this._picStars.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this._picStars.Location = new System.Drawing.Point(124, 14);
			this._picStars.Name = "_picStars";
			this._picStars.Size = new System.Drawing.Size(187, 28);
			this._picStars.TabIndex = 146;
			this._picStars.TabStop = false;
			// 
			// Label41
			// 
			this._Label41.ForeColor = System.Drawing.SystemColors.ControlText;
			this._Label41.Location = new System.Drawing.Point(7, 21);
			this._Label41.Name = "_Label41";
			this._Label41.Size = new System.Drawing.Size(122, 18);
			this._Label41.TabIndex = 147;
			this._Label41.Text = "Star Mags -1 to 6:";
			// 
			// TabDeepSky
			// 
			this._TabDeepSky.BackColor = System.Drawing.Color.Transparent;
			this._TabDeepSky.Controls.Add(this._frame13);
			this._TabDeepSky.Location = new System.Drawing.Point(4, 25);
			this._TabDeepSky.Name = "_TabDeepSky";
			this._TabDeepSky.Size = new System.Drawing.Size(866, 374);
			this._TabDeepSky.TabIndex = 1;
			this._TabDeepSky.Text = "Deep Sky";
			this._TabDeepSky.UseVisualStyleBackColor = true;
			// 
			// frame13
			// 
			this._frame13.BackColor = System.Drawing.SystemColors.Control;
			this._frame13.Controls.Add(this._Button1);
			this._frame13.Controls.Add(this._picBigTest);
			this._frame13.Controls.Add(this._picDSOQuasar);
			this._frame13.Controls.Add(this._picDSOMeteorShowerRadiant);
			this._frame13.Controls.Add(this._picDSONGCOther);
			this._frame13.Controls.Add(this._picDSOComet);
			this._frame13.Controls.Add(this._nudNGCSize);
			this._frame13.Controls.Add(this._nudCometSize);
			this._frame13.Controls.Add(this._nudMeteorRadiantSize);
			this._frame13.Controls.Add(this._Label48);
			this._frame13.Controls.Add(this._Label47);
			this._frame13.Controls.Add(this._Label46);
			this._frame13.Controls.Add(this._nudNebulaeSize);
			this._frame13.Controls.Add(this._nudPlanetaryNebSize);
			this._frame13.Controls.Add(this._NudQuasarSize);
			this._frame13.Controls.Add(this._nudOpenClusterSize);
			this._frame13.Controls.Add(this._nudGlobClusterSize);
			this._frame13.Controls.Add(this._nudGalaxySize);
			this._frame13.Controls.Add(this._Label42);
			this._frame13.Controls.Add(this._Label33);
			this._frame13.Controls.Add(this._Label34);
			this._frame13.Controls.Add(this._nudShowQuasarToMag);
			this._frame13.Controls.Add(this._PicDSONebulae);
			this._frame13.Controls.Add(this._PicDSOPlanetaryNeb);
			this._frame13.Controls.Add(this._PicDSOOpenCluster);
			this._frame13.Controls.Add(this._PicDSOGlobCluster);
			this._frame13.Controls.Add(this._PicDSOGalaxy);
			this._frame13.Controls.Add(this._Label39);
			this._frame13.Controls.Add(this._Label38);
			this._frame13.Controls.Add(this._Label37);
			this._frame13.Controls.Add(this._Label36);
			this._frame13.Controls.Add(this._Label35);
			this._frame13.ForeColor = System.Drawing.SystemColors.ControlText;
			this._frame13.Location = new System.Drawing.Point(8, 16);
			this._frame13.Name = "_frame13";
			this._frame13.Size = new System.Drawing.Size(816, 329);
			this._frame13.TabIndex = 0;
			this._frame13.TabStop = false;
			this._frame13.Text = "Object and Size";
			// 
			// Button1
			// 
			this._Button1.Location = new System.Drawing.Point(576, 19);
			this._Button1.Name = "_Button1";
			this._Button1.Size = new System.Drawing.Size(121, 23);
			this._Button1.TabIndex = 166;
			this._Button1.Text = "Test Images";
			this._Button1.UseVisualStyleBackColor = true;
			this._Button1.Visible = false;
			this._Button1.Click += new System.EventHandler(this.Button1_Click);
			// 
			// picBigTest
			// 
			this._picBigTest.BackColor = System.Drawing.Color.Black;
			this._picBigTest.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this._picBigTest.Location = new System.Drawing.Point(576, 48);
			this._picBigTest.Name = "_picBigTest";
			this._picBigTest.Size = new System.Drawing.Size(132, 62);
			this._picBigTest.TabIndex = 165;
			this._picBigTest.TabStop = false;
			this._picBigTest.Visible = false;
			// 
			// picDSOQuasar
			// 
			this._picDSOQuasar.BackColor = System.Drawing.SystemColors.Window;
			this._picDSOQuasar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this._picDSOQuasar.Location = new System.Drawing.Point(11, 199);
			this._picDSOQuasar.Name = "_picDSOQuasar";
			this._picDSOQuasar.Size = new System.Drawing.Size(40, 32);
			this._picDSOQuasar.TabIndex = 164;
			this._picDSOQuasar.TabStop = false;
			// 
			// picDSOMeteorShowerRadiant
			// 
			this._picDSOMeteorShowerRadiant.BackColor = System.Drawing.SystemColors.Window;
			this._picDSOMeteorShowerRadiant.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this._picDSOMeteorShowerRadiant.Location = new System.Drawing.Point(277, 92);
			this._picDSOMeteorShowerRadiant.Name = "_picDSOMeteorShowerRadiant";
			this._picDSOMeteorShowerRadiant.Size = new System.Drawing.Size(40, 31);
			this._picDSOMeteorShowerRadiant.TabIndex = 163;
			this._picDSOMeteorShowerRadiant.TabStop = false;
			this._picDSOMeteorShowerRadiant.Click += new System.EventHandler(this.picDSOMeteorShowerRadiant_Click);
			// 
			// picDSONGCOther
			// 
			this._picDSONGCOther.BackColor = System.Drawing.SystemColors.Window;
			this._picDSONGCOther.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this._picDSONGCOther.Location = new System.Drawing.Point(277, 57);
			this._picDSONGCOther.Name = "_picDSONGCOther";
			this._picDSONGCOther.Size = new System.Drawing.Size(40, 32);
			this._picDSONGCOther.TabIndex = 162;
			this._picDSONGCOther.TabStop = false;
			// 
			// picDSOComet
			// 
			this._picDSOComet.BackColor = System.Drawing.SystemColors.Window;
			this._picDSOComet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this._picDSOComet.Location = new System.Drawing.Point(277, 22);
			this._picDSOComet.Name = "_picDSOComet";
			this._picDSOComet.Size = new System.Drawing.Size(40, 32);
			this._picDSOComet.TabIndex = 161;
			this._picDSOComet.TabStop = false;
			// 
			// nudNGCSize
			// 
			this._nudNGCSize.Location = new System.Drawing.Point(470, 63);
			this._nudNGCSize.Maximum = new decimal(new int[]
			{
				40,
				0,
				0,
				0
			});
			this._nudNGCSize.Minimum = new decimal(new int[]
			{
				6,
				0,
				0,
				0
			});
			this._nudNGCSize.Name = "_nudNGCSize";
			this._nudNGCSize.Size = new System.Drawing.Size(43, 22);
			this._nudNGCSize.TabIndex = 9;
			this._nudNGCSize.Value = new decimal(new int[]
			{
				20,
				0,
				0,
				0
			});
			this._nudNGCSize.ValueChanged += new System.EventHandler(this.nudGalaxySize_ValueChanged);
			// 
			// nudCometSize
			// 
			this._nudCometSize.Location = new System.Drawing.Point(470, 30);
			this._nudCometSize.Maximum = new decimal(new int[]
			{
				40,
				0,
				0,
				0
			});
			this._nudCometSize.Minimum = new decimal(new int[]
			{
				6,
				0,
				0,
				0
			});
			this._nudCometSize.Name = "_nudCometSize";
			this._nudCometSize.Size = new System.Drawing.Size(43, 22);
			this._nudCometSize.TabIndex = 8;
			this._nudCometSize.Value = new decimal(new int[]
			{
				20,
				0,
				0,
				0
			});
			this._nudCometSize.ValueChanged += new System.EventHandler(this.nudGalaxySize_ValueChanged);
			// 
			// nudMeteorRadiantSize
			// 
			this._nudMeteorRadiantSize.Location = new System.Drawing.Point(470, 98);
			this._nudMeteorRadiantSize.Maximum = new decimal(new int[]
			{
				40,
				0,
				0,
				0
			});
			this._nudMeteorRadiantSize.Minimum = new decimal(new int[]
			{
				6,
				0,
				0,
				0
			});
			this._nudMeteorRadiantSize.Name = "_nudMeteorRadiantSize";
			this._nudMeteorRadiantSize.Size = new System.Drawing.Size(43, 22);
			this._nudMeteorRadiantSize.TabIndex = 10;
			this._nudMeteorRadiantSize.Value = new decimal(new int[]
			{
				20,
				0,
				0,
				0
			});
			this._nudMeteorRadiantSize.ValueChanged += new System.EventHandler(this.nudGalaxySize_ValueChanged);
			// 
			// Label48
			// 
			this._Label48.BackColor = System.Drawing.SystemColors.Control;
			this._Label48.ForeColor = System.Drawing.SystemColors.ControlText;
			this._Label48.Location = new System.Drawing.Point(323, 98);
			this._Label48.Name = "_Label48";
			this._Label48.Size = new System.Drawing.Size(146, 18);
			this._Label48.TabIndex = 157;
			this._Label48.Text = "Meteor shower radiant";
			// 
			// Label47
			// 
			this._Label47.BackColor = System.Drawing.SystemColors.Control;
			this._Label47.ForeColor = System.Drawing.SystemColors.ControlText;
			this._Label47.Location = new System.Drawing.Point(323, 64);
			this._Label47.Name = "_Label47";
			this._Label47.Size = new System.Drawing.Size(125, 18);
			this._Label47.TabIndex = 156;
			this._Label47.Text = "NGC and IC other";
			// 
			// Label46
			// 
			this._Label46.BackColor = System.Drawing.SystemColors.Control;
			this._Label46.ForeColor = System.Drawing.SystemColors.ControlText;
			this._Label46.Location = new System.Drawing.Point(323, 30);
			this._Label46.Name = "_Label46";
			this._Label46.Size = new System.Drawing.Size(88, 18);
			this._Label46.TabIndex = 155;
			this._Label46.Text = "Comet";
			// 
			// nudNebulaeSize
			// 
			this._nudNebulaeSize.Location = new System.Drawing.Point(185, 166);
			this._nudNebulaeSize.Maximum = new decimal(new int[]
			{
				40,
				0,
				0,
				0
			});
			this._nudNebulaeSize.Minimum = new decimal(new int[]
			{
				6,
				0,
				0,
				0
			});
			this._nudNebulaeSize.Name = "_nudNebulaeSize";
			this._nudNebulaeSize.Size = new System.Drawing.Size(43, 22);
			this._nudNebulaeSize.TabIndex = 4;
			this._nudNebulaeSize.Value = new decimal(new int[]
			{
				20,
				0,
				0,
				0
			});
			this._nudNebulaeSize.ValueChanged += new System.EventHandler(this.nudGalaxySize_ValueChanged);
			// 
			// nudPlanetaryNebSize
			// 
			this._nudPlanetaryNebSize.Location = new System.Drawing.Point(185, 131);
			this._nudPlanetaryNebSize.Maximum = new decimal(new int[]
			{
				40,
				0,
				0,
				0
			});
			this._nudPlanetaryNebSize.Minimum = new decimal(new int[]
			{
				6,
				0,
				0,
				0
			});
			this._nudPlanetaryNebSize.Name = "_nudPlanetaryNebSize";
			this._nudPlanetaryNebSize.Size = new System.Drawing.Size(43, 22);
			this._nudPlanetaryNebSize.TabIndex = 3;
			this._nudPlanetaryNebSize.Value = new decimal(new int[]
			{
				20,
				0,
				0,
				0
			});
			this._nudPlanetaryNebSize.ValueChanged += new System.EventHandler(this.nudGalaxySize_ValueChanged);
			// 
			// NudQuasarSize
			// 
			this._NudQuasarSize.Location = new System.Drawing.Point(185, 204);
			this._NudQuasarSize.Maximum = new decimal(new int[]
			{
				40,
				0,
				0,
				0
			});
			this._NudQuasarSize.Minimum = new decimal(new int[]
			{
				6,
				0,
				0,
				0
			});
			this._NudQuasarSize.Name = "_NudQuasarSize";
			this._NudQuasarSize.Size = new System.Drawing.Size(43, 22);
			this._NudQuasarSize.TabIndex = 5;
			this._NudQuasarSize.Value = new decimal(new int[]
			{
				20,
				0,
				0,
				0
			});
			this._NudQuasarSize.ValueChanged += new System.EventHandler(this.nudGalaxySize_ValueChanged);
			// 
			// nudOpenClusterSize
			// 
			this._nudOpenClusterSize.Location = new System.Drawing.Point(185, 97);
			this._nudOpenClusterSize.Maximum = new decimal(new int[]
			{
				40,
				0,
				0,
				0
			});
			this._nudOpenClusterSize.Minimum = new decimal(new int[]
			{
				6,
				0,
				0,
				0
			});
			this._nudOpenClusterSize.Name = "_nudOpenClusterSize";
			this._nudOpenClusterSize.Size = new System.Drawing.Size(43, 22);
			this._nudOpenClusterSize.TabIndex = 2;
			this._nudOpenClusterSize.Value = new decimal(new int[]
			{
				20,
				0,
				0,
				0
			});
			this._nudOpenClusterSize.ValueChanged += new System.EventHandler(this.nudGalaxySize_ValueChanged);
			// 
			// nudGlobClusterSize
			// 
			this._nudGlobClusterSize.Location = new System.Drawing.Point(185, 62);
			this._nudGlobClusterSize.Maximum = new decimal(new int[]
			{
				40,
				0,
				0,
				0
			});
			this._nudGlobClusterSize.Minimum = new decimal(new int[]
			{
				6,
				0,
				0,
				0
			});
			this._nudGlobClusterSize.Name = "_nudGlobClusterSize";
			this._nudGlobClusterSize.Size = new System.Drawing.Size(43, 22);
			this._nudGlobClusterSize.TabIndex = 1;
			this._nudGlobClusterSize.Value = new decimal(new int[]
			{
				20,
				0,
				0,
				0
			});
			this._nudGlobClusterSize.ValueChanged += new System.EventHandler(this.nudGalaxySize_ValueChanged);
			// 
			// nudGalaxySize
			// 
			this._nudGalaxySize.Location = new System.Drawing.Point(185, 28);
			this._nudGalaxySize.Maximum = new decimal(new int[]
			{
				40,
				0,
				0,
				0
			});
			this._nudGalaxySize.Minimum = new decimal(new int[]
			{
				6,
				0,
				0,
				0
			});
			this._nudGalaxySize.Name = "_nudGalaxySize";
			this._nudGalaxySize.Size = new System.Drawing.Size(43, 22);
			this._nudGalaxySize.TabIndex = 0;
			this._nudGalaxySize.Value = new decimal(new int[]
			{
				22,
				0,
				0,
				0
			});
			this._nudGalaxySize.ValueChanged += new System.EventHandler(this.nudGalaxySize_ValueChanged);
			// 
			// Label42
			// 
			this._Label42.AutoSize = true;
			this._Label42.Location = new System.Drawing.Point(229, 250);
			this._Label42.Name = "_Label42";
			this._Label42.Size = new System.Drawing.Size(73, 16);
			this._Label42.TabIndex = 135;
			this._Label42.Text = " (12.5 to 16)";
			// 
			// Label33
			// 
			this._Label33.AutoSize = true;
			this._Label33.Location = new System.Drawing.Point(10, 250);
			this._Label33.Name = "_Label33";
			this._Label33.Size = new System.Drawing.Size(172, 16);
			this._Label33.TabIndex = 6;
			this._Label33.Text = "Show quasars to magnitude";
			// 
			// Label34
			// 
			this._Label34.BackColor = System.Drawing.SystemColors.Control;
			this._Label34.ForeColor = System.Drawing.SystemColors.ControlText;
			this._Label34.Location = new System.Drawing.Point(58, 204);
			this._Label34.Name = "_Label34";
			this._Label34.Size = new System.Drawing.Size(88, 18);
			this._Label34.TabIndex = 147;
			this._Label34.Text = "Quasar";
			// 
			// nudShowQuasarToMag
			// 
			this._nudShowQuasarToMag.Location = new System.Drawing.Point(185, 248);
			this._nudShowQuasarToMag.Maximum = new decimal(new int[]
			{
				16,
				0,
				0,
				0
			});
			this._nudShowQuasarToMag.Minimum = new decimal(new int[]
			{
				13,
				0,
				0,
				0
			});
			this._nudShowQuasarToMag.Name = "_nudShowQuasarToMag";
			this._nudShowQuasarToMag.Size = new System.Drawing.Size(40, 22);
			this._nudShowQuasarToMag.TabIndex = 7;
			this._ToolTip1.SetToolTip(this._nudShowQuasarToMag, "Show quasars to mag");
			this._nudShowQuasarToMag.Value = new decimal(new int[]
			{
				16,
				0,
				0,
				0
			});
			// 
			// PicDSONebulae
			// 
			this._PicDSONebulae.BackColor = System.Drawing.SystemColors.Window;
			this._PicDSONebulae.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this._PicDSONebulae.Location = new System.Drawing.Point(11, 162);
			this._PicDSONebulae.Name = "_PicDSONebulae";
			this._PicDSONebulae.Size = new System.Drawing.Size(40, 32);
			this._PicDSONebulae.TabIndex = 128;
			this._PicDSONebulae.TabStop = false;
			// 
			// PicDSOPlanetaryNeb
			// 
			this._PicDSOPlanetaryNeb.BackColor = System.Drawing.SystemColors.Window;
			this._PicDSOPlanetaryNeb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this._PicDSOPlanetaryNeb.Location = new System.Drawing.Point(11, 127);
			this._PicDSOPlanetaryNeb.Name = "_PicDSOPlanetaryNeb";
			this._PicDSOPlanetaryNeb.Size = new System.Drawing.Size(40, 32);
			this._PicDSOPlanetaryNeb.TabIndex = 127;
			this._PicDSOPlanetaryNeb.TabStop = false;
			// 
			// PicDSOOpenCluster
			// 
			this._PicDSOOpenCluster.BackColor = System.Drawing.SystemColors.Window;
			this._PicDSOOpenCluster.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this._PicDSOOpenCluster.Location = new System.Drawing.Point(11, 91);
			this._PicDSOOpenCluster.Name = "_PicDSOOpenCluster";
			this._PicDSOOpenCluster.Size = new System.Drawing.Size(40, 32);
			this._PicDSOOpenCluster.TabIndex = 126;
			this._PicDSOOpenCluster.TabStop = false;
			// 
			// PicDSOGlobCluster
			// 
			this._PicDSOGlobCluster.BackColor = System.Drawing.SystemColors.Window;
			this._PicDSOGlobCluster.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this._PicDSOGlobCluster.Location = new System.Drawing.Point(11, 56);
			this._PicDSOGlobCluster.Name = "_PicDSOGlobCluster";
			this._PicDSOGlobCluster.Size = new System.Drawing.Size(40, 32);
			this._PicDSOGlobCluster.TabIndex = 125;
			this._PicDSOGlobCluster.TabStop = false;
			// 
			// PicDSOGalaxy
			// 
			this._PicDSOGalaxy.BackColor = System.Drawing.SystemColors.Window;
			this._PicDSOGalaxy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this._PicDSOGalaxy.Location = new System.Drawing.Point(11, 21);
			this._PicDSOGalaxy.Name = "_PicDSOGalaxy";
			this._PicDSOGalaxy.Size = new System.Drawing.Size(40, 32);
			this._PicDSOGalaxy.TabIndex = 124;
			this._PicDSOGalaxy.TabStop = false;
			// 
			// Label39
			// 
			this._Label39.BackColor = System.Drawing.SystemColors.Control;
			this._Label39.ForeColor = System.Drawing.SystemColors.ControlText;
			this._Label39.Location = new System.Drawing.Point(58, 169);
			this._Label39.Name = "_Label39";
			this._Label39.Size = new System.Drawing.Size(100, 18);
			this._Label39.TabIndex = 135;
			this._Label39.Text = "Nebula";
			// 
			// Label38
			// 
			this._Label38.BackColor = System.Drawing.SystemColors.Control;
			this._Label38.ForeColor = System.Drawing.SystemColors.ControlText;
			this._Label38.Location = new System.Drawing.Point(58, 134);
			this._Label38.Name = "_Label38";
			this._Label38.Size = new System.Drawing.Size(116, 18);
			this._Label38.TabIndex = 134;
			this._Label38.Text = "Planetary Neb.";
			// 
			// Label37
			// 
			this._Label37.BackColor = System.Drawing.SystemColors.Control;
			this._Label37.ForeColor = System.Drawing.SystemColors.ControlText;
			this._Label37.Location = new System.Drawing.Point(58, 98);
			this._Label37.Name = "_Label37";
			this._Label37.Size = new System.Drawing.Size(116, 18);
			this._Label37.TabIndex = 133;
			this._Label37.Text = "Open Cluster";
			// 
			// Label36
			// 
			this._Label36.BackColor = System.Drawing.SystemColors.Control;
			this._Label36.ForeColor = System.Drawing.SystemColors.ControlText;
			this._Label36.Location = new System.Drawing.Point(58, 62);
			this._Label36.Name = "_Label36";
			this._Label36.Size = new System.Drawing.Size(116, 18);
			this._Label36.TabIndex = 132;
			this._Label36.Text = "Globular Cluster";
			// 
			// Label35
			// 
			this._Label35.BackColor = System.Drawing.SystemColors.Control;
			this._Label35.ForeColor = System.Drawing.SystemColors.ControlText;
			this._Label35.Location = new System.Drawing.Point(58, 28);
			this._Label35.Name = "_Label35";
			this._Label35.Size = new System.Drawing.Size(79, 18);
			this._Label35.TabIndex = 131;
			this._Label35.Text = "Galaxy";
			// 
			// TabSolarSystem
			// 
			this._TabSolarSystem.Controls.Add(this._Label45);
			this._TabSolarSystem.Controls.Add(this._NudPlanetSize);
			this._TabSolarSystem.Controls.Add(this._PicDSOPlanet);
			this._TabSolarSystem.Controls.Add(this._chkShowSunPlanetsBelowHorizon);
			this._TabSolarSystem.Location = new System.Drawing.Point(4, 25);
			this._TabSolarSystem.Name = "_TabSolarSystem";
			this._TabSolarSystem.Size = new System.Drawing.Size(866, 374);
			this._TabSolarSystem.TabIndex = 4;
			this._TabSolarSystem.Text = "Solar System";
			this._TabSolarSystem.UseVisualStyleBackColor = true;
			// 
			// Label45
			// 
			this._Label45.AutoSize = true;
			this._Label45.Location = new System.Drawing.Point(21, 71);
			this._Label45.Name = "_Label45";
			this._Label45.Size = new System.Drawing.Size(75, 16);
			this._Label45.TabIndex = 172;
			this._Label45.Text = "Planet size:";
			// 
			// NudPlanetSize
			// 
			this._NudPlanetSize.Location = new System.Drawing.Point(146, 69);
			this._NudPlanetSize.Maximum = new decimal(new int[]
			{
				40,
				0,
				0,
				0
			});
			this._NudPlanetSize.Minimum = new decimal(new int[]
			{
				6,
				0,
				0,
				0
			});
			this._NudPlanetSize.Name = "_NudPlanetSize";
			this._NudPlanetSize.Size = new System.Drawing.Size(43, 22);
			this._NudPlanetSize.TabIndex = 171;
			this._NudPlanetSize.Value = new decimal(new int[]
			{
				20,
				0,
				0,
				0
			});
			this._NudPlanetSize.ValueChanged += new System.EventHandler(this.nudGalaxySize_ValueChanged);
			// 
			// PicDSOPlanet
			// 
			this._PicDSOPlanet.BackColor = System.Drawing.SystemColors.Window;
			this._PicDSOPlanet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this._PicDSOPlanet.Location = new System.Drawing.Point(100, 64);
			this._PicDSOPlanet.Name = "_PicDSOPlanet";
			this._PicDSOPlanet.Size = new System.Drawing.Size(40, 32);
			this._PicDSOPlanet.TabIndex = 169;
			this._PicDSOPlanet.TabStop = false;
			// 
			// chkShowSunPlanetsBelowHorizon
			// 
			this._chkShowSunPlanetsBelowHorizon.AutoSize = true;
			this._chkShowSunPlanetsBelowHorizon.Location = new System.Drawing.Point(24, 25);
			this._chkShowSunPlanetsBelowHorizon.Name = "_chkShowSunPlanetsBelowHorizon";
			this._chkShowSunPlanetsBelowHorizon.Size = new System.Drawing.Size(280, 20);
			this._chkShowSunPlanetsBelowHorizon.TabIndex = 0;
			this._chkShowSunPlanetsBelowHorizon.Text = "Show planets and Sun when below horizon.";
			this._chkShowSunPlanetsBelowHorizon.UseVisualStyleBackColor = true;
		}
        #endregion
    }
}
