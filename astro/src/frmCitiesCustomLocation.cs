/*
 * Edits three named custom locations, each stored as a longitude and a latitude in whole degrees,
 * minutes and seconds. The constructor builds the controls and hooks the Load and Click handlers.
 * On load, the fields are filled from globalSettings. On save, ValidateFields rejects edge degrees
 * carrying extra minutes or seconds, and the settings file is loaded, changed in its
 * custom-location members, written back and followed by a call to globalSettings.InitGlobals. Any
 * exception is reported through AwbMsg.MsgFatal instead of being rethrown, so the dialog stays
 * open.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;

using astro.BAL;
using EvroRio;
using ObneFen;
using ValroMex;

namespace astro
{
    /// <summary>
    /// Laid out as three rows at y 32, 60 and 88, one per location, each holding a name box, then
    /// the longitude and latitude spinners. Tab order runs row by row: name 5, longitude 6-8 and
    /// latitude 9-11 for row 1, then 13-19 and 21-27 for rows 2 and 3, and the button last at 28.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public class frmCitiesCustomLocation : Form
    {
        // Form overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            // The finally block makes base.Dispose run even when disposing the component container
            // throws.
            try
            {
                // The container is touched only on an explicit Dispose call with disposing true,
                // and only when it is not null.
                if (disposing && components is object)
                    components.Dispose();
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// Nothing may read the controls before InitializeComponent has created them and wired the
        /// Load and Click handlers.
        /// </summary>
        public frmCitiesCustomLocation()
        {
            // Load is attached inside InitializeComponent, so the handler that fills the fields
            // fires only after every control exists.
            InitializeComponent();
        }

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            txtName1 = new TextBox();
            nudLongDeg1 = new NumericUpDown();
            nudLongMins1 = new NumericUpDown();
            nudLongSecs1 = new NumericUpDown();
            nudLongSecs2 = new NumericUpDown();
            nudLongMins2 = new NumericUpDown();
            nudLongDeg2 = new NumericUpDown();
            nudLongSecs3 = new NumericUpDown();
            nudLongMins3 = new NumericUpDown();
            nudLongDeg3 = new NumericUpDown();
            nudLatSecs3 = new NumericUpDown();
            nudLatMins3 = new NumericUpDown();
            nudLatDegs3 = new NumericUpDown();
            nudLatSecs2 = new NumericUpDown();
            nudLatMins2 = new NumericUpDown();
            nudLatDegs2 = new NumericUpDown();
            nudLatSecs1 = new NumericUpDown();
            nudLatMins1 = new NumericUpDown();
            nudLatDegs1 = new NumericUpDown();
            txtName2 = new TextBox();
            txtName3 = new TextBox();
            Label2 = new Label();
            Label3 = new Label();
            Label4 = new Label();
            btnSaveAndClose = new Button();
            btnSaveAndClose.Click += new EventHandler(btnSaveAndClose_Click);
            ((System.ComponentModel.ISupportInitialize)nudLongDeg1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudLongMins1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudLongSecs1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudLongSecs2).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudLongMins2).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudLongDeg2).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudLongSecs3).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudLongMins3).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudLongDeg3).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudLatSecs3).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudLatMins3).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudLatDegs3).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudLatSecs2).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudLatMins2).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudLatDegs2).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudLatSecs1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudLatMins1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)nudLatDegs1).BeginInit();
            SuspendLayout();
            // 
            // txtName1
            // 
            txtName1.Location = new Point(12, 31);
            txtName1.MaxLength = 100;
            txtName1.Name = "txtName1";
            txtName1.Size = new Size(173, 22);
            txtName1.TabIndex = 5;
            // 
            // nudLongDeg1
            // 
            nudLongDeg1.Location = new Point(204, 32);
            nudLongDeg1.Maximum = new decimal(new int[] { 180, 0, 0, 0 });
            nudLongDeg1.Minimum = new decimal(new int[] { 180, 0, 0, (int)-2147483648L });
            nudLongDeg1.Name = "nudLongDeg1";
            nudLongDeg1.Size = new Size(52, 22);
            nudLongDeg1.TabIndex = 6;
            // 
            // nudLongMins1
            // 
            nudLongMins1.Location = new Point(262, 32);
            nudLongMins1.Maximum = new decimal(new int[] { 59, 0, 0, 0 });
            nudLongMins1.Name = "nudLongMins1";
            nudLongMins1.Size = new Size(42, 22);
            nudLongMins1.TabIndex = 7;
            // 
            // nudLongSecs1
            // 
            nudLongSecs1.Location = new Point(312, 32);
            nudLongSecs1.Maximum = new decimal(new int[] { 59, 0, 0, 0 });
            nudLongSecs1.Name = "nudLongSecs1";
            nudLongSecs1.Size = new Size(42, 22);
            nudLongSecs1.TabIndex = 8;
            // 
            // nudLongSecs2
            // 
            nudLongSecs2.Location = new Point(312, 60);
            nudLongSecs2.Maximum = new decimal(new int[] { 59, 0, 0, 0 });
            nudLongSecs2.Name = "nudLongSecs2";
            nudLongSecs2.Size = new Size(42, 22);
            nudLongSecs2.TabIndex = 16;
            // 
            // nudLongMins2
            // 
            nudLongMins2.Location = new Point(262, 60);
            nudLongMins2.Maximum = new decimal(new int[] { 59, 0, 0, 0 });
            nudLongMins2.Name = "nudLongMins2";
            nudLongMins2.Size = new Size(42, 22);
            nudLongMins2.TabIndex = 15;
            // 
            // nudLongDeg2
            // 
            nudLongDeg2.Location = new Point(204, 60);
            nudLongDeg2.Maximum = new decimal(new int[] { 180, 0, 0, 0 });
            nudLongDeg2.Minimum = new decimal(new int[] { 180, 0, 0, (int)-2147483648L });
            nudLongDeg2.Name = "nudLongDeg2";
            nudLongDeg2.Size = new Size(52, 22);
            nudLongDeg2.TabIndex = 14;
            // 
            // nudLongSecs3
            // 
            nudLongSecs3.Location = new Point(312, 88);
            nudLongSecs3.Maximum = new decimal(new int[] { 59, 0, 0, 0 });
            nudLongSecs3.Name = "nudLongSecs3";
            nudLongSecs3.Size = new Size(42, 22);
            nudLongSecs3.TabIndex = 24;
            // 
            // nudLongMins3
            // 
            nudLongMins3.Location = new Point(262, 88);
            nudLongMins3.Maximum = new decimal(new int[] { 59, 0, 0, 0 });
            nudLongMins3.Name = "nudLongMins3";
            nudLongMins3.Size = new Size(42, 22);
            nudLongMins3.TabIndex = 23;
            // 
            // nudLongDeg3
            // 
            nudLongDeg3.Location = new Point(204, 88);
            nudLongDeg3.Maximum = new decimal(new int[] { 180, 0, 0, 0 });
            nudLongDeg3.Minimum = new decimal(new int[] { 180, 0, 0, (int)-2147483648L });
            nudLongDeg3.Name = "nudLongDeg3";
            nudLongDeg3.Size = new Size(52, 22);
            nudLongDeg3.TabIndex = 22;
            // 
            // nudLatSecs3
            // 
            nudLatSecs3.Location = new Point(505, 88);
            nudLatSecs3.Maximum = new decimal(new int[] { 59, 0, 0, 0 });
            nudLatSecs3.Name = "nudLatSecs3";
            nudLatSecs3.Size = new Size(42, 22);
            nudLatSecs3.TabIndex = 27;
            // 
            // nudLatMins3
            // 
            nudLatMins3.Location = new Point(455, 88);
            nudLatMins3.Maximum = new decimal(new int[] { 59, 0, 0, 0 });
            nudLatMins3.Name = "nudLatMins3";
            nudLatMins3.Size = new Size(42, 22);
            nudLatMins3.TabIndex = 26;
            // 
            // nudLatDegs3
            // 
            nudLatDegs3.Location = new Point(397, 88);
            nudLatDegs3.Maximum = new decimal(new int[] { 90, 0, 0, 0 });
            nudLatDegs3.Minimum = new decimal(new int[] { 90, 0, 0, (int)-2147483648L });
            nudLatDegs3.Name = "nudLatDegs3";
            nudLatDegs3.Size = new Size(52, 22);
            nudLatDegs3.TabIndex = 25;
            // 
            // nudLatSecs2
            // 
            nudLatSecs2.Location = new Point(505, 60);
            nudLatSecs2.Maximum = new decimal(new int[] { 59, 0, 0, 0 });
            nudLatSecs2.Name = "nudLatSecs2";
            nudLatSecs2.Size = new Size(42, 22);
            nudLatSecs2.TabIndex = 19;
            // 
            // nudLatMins2
            // 
            nudLatMins2.Location = new Point(455, 60);
            nudLatMins2.Maximum = new decimal(new int[] { 59, 0, 0, 0 });
            nudLatMins2.Name = "nudLatMins2";
            nudLatMins2.Size = new Size(42, 22);
            nudLatMins2.TabIndex = 18;
            // 
            // nudLatDegs2
            // 
            nudLatDegs2.Location = new Point(397, 60);
            nudLatDegs2.Maximum = new decimal(new int[] { 90, 0, 0, 0 });
            nudLatDegs2.Minimum = new decimal(new int[] { 90, 0, 0, (int)-2147483648L });
            nudLatDegs2.Name = "nudLatDegs2";
            nudLatDegs2.Size = new Size(52, 22);
            nudLatDegs2.TabIndex = 17;
            // 
            // nudLatSecs1
            // 
            nudLatSecs1.Location = new Point(505, 32);
            nudLatSecs1.Maximum = new decimal(new int[] { 59, 0, 0, 0 });
            nudLatSecs1.Name = "nudLatSecs1";
            nudLatSecs1.Size = new Size(42, 22);
            nudLatSecs1.TabIndex = 11;
            // 
            // nudLatMins1
            // 
            nudLatMins1.Location = new Point(455, 32);
            nudLatMins1.Maximum = new decimal(new int[] { 59, 0, 0, 0 });
            nudLatMins1.Name = "nudLatMins1";
            nudLatMins1.Size = new Size(42, 22);
            nudLatMins1.TabIndex = 10;
            // 
            // nudLatDegs1
            // 
            nudLatDegs1.Location = new Point(397, 32);
            nudLatDegs1.Maximum = new decimal(new int[] { 90, 0, 0, 0 });
            nudLatDegs1.Minimum = new decimal(new int[] { 90, 0, 0, (int)-2147483648L });
            nudLatDegs1.Name = "nudLatDegs1";
            nudLatDegs1.Size = new Size(52, 22);
            nudLatDegs1.TabIndex = 9;
            // 
            // txtName2
            // 
            txtName2.Location = new Point(12, 59);
            txtName2.MaxLength = 100;
            txtName2.Name = "txtName2";
            txtName2.Size = new Size(173, 22);
            txtName2.TabIndex = 13;
            // 
            // txtName3
            // 
            txtName3.Location = new Point(12, 87);
            txtName3.MaxLength = 100;
            txtName3.Name = "txtName3";
            txtName3.Size = new Size(173, 22);
            txtName3.TabIndex = 21;
            // 
            // Label2
            // 
            Label2.AutoSize = true;
            Label2.Location = new Point(9, 7);
            Label2.Name = "Label2";
            Label2.Size = new Size(44, 16);
            Label2.TabIndex = 1;
            Label2.Text = "Name";
            // 
            // Label3
            // 
            Label3.AutoSize = true;
            Label3.Location = new Point(201, 7);
            Label3.Name = "Label3";
            Label3.Size = new Size(181, 16);
            Label3.TabIndex = 2;
            Label3.Text = "Longitude (negative for West)";
            // 
            // Label4
            // 
            Label4.AutoSize = true;
            Label4.Location = new Point(394, 7);
            Label4.Name = "Label4";
            Label4.Size = new Size(172, 16);
            Label4.TabIndex = 3;
            Label4.Text = "Latitude (negative for South)";
            // 
            // btnSaveAndClose
            // 
            btnSaveAndClose.Location = new Point(397, 116);
            btnSaveAndClose.Name = "btnSaveAndClose";
            btnSaveAndClose.Size = new Size(150, 30);
            btnSaveAndClose.TabIndex = 28;
            btnSaveAndClose.Text = "Save and close";
            btnSaveAndClose.UseVisualStyleBackColor = true;
            // 
            // frmCitiesCustomLocation
            // 
            AutoScaleDimensions = new SizeF(8f, 16f);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(569, 150);
            Controls.Add(btnSaveAndClose);
            Controls.Add(Label4);
            Controls.Add(Label3);
            Controls.Add(Label2);
            Controls.Add(txtName3);
            Controls.Add(txtName2);
            Controls.Add(nudLatSecs3);
            Controls.Add(nudLatMins3);
            Controls.Add(nudLatDegs3);
            Controls.Add(nudLatSecs2);
            Controls.Add(nudLatMins2);
            Controls.Add(nudLatDegs2);
            Controls.Add(nudLatSecs1);
            Controls.Add(nudLatMins1);
            Controls.Add(nudLatDegs1);
            Controls.Add(nudLongSecs3);
            Controls.Add(nudLongMins3);
            Controls.Add(nudLongDeg3);
            Controls.Add(nudLongSecs2);
            Controls.Add(nudLongMins2);
            Controls.Add(nudLongDeg2);
            Controls.Add(nudLongSecs1);
            Controls.Add(nudLongMins1);
            Controls.Add(nudLongDeg1);
            Controls.Add(txtName1);
            Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point, 0);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            Margin = new Padding(4);
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "frmCitiesCustomLocation";
            Text = "Custom Locations";
            ((System.ComponentModel.ISupportInitialize)nudLongDeg1).EndInit();
            ((System.ComponentModel.ISupportInitialize)nudLongMins1).EndInit();
            ((System.ComponentModel.ISupportInitialize)nudLongSecs1).EndInit();
            ((System.ComponentModel.ISupportInitialize)nudLongSecs2).EndInit();
            ((System.ComponentModel.ISupportInitialize)nudLongMins2).EndInit();
            ((System.ComponentModel.ISupportInitialize)nudLongDeg2).EndInit();
            ((System.ComponentModel.ISupportInitialize)nudLongSecs3).EndInit();
            ((System.ComponentModel.ISupportInitialize)nudLongMins3).EndInit();
            ((System.ComponentModel.ISupportInitialize)nudLongDeg3).EndInit();
            ((System.ComponentModel.ISupportInitialize)nudLatSecs3).EndInit();
            ((System.ComponentModel.ISupportInitialize)nudLatMins3).EndInit();
            ((System.ComponentModel.ISupportInitialize)nudLatDegs3).EndInit();
            ((System.ComponentModel.ISupportInitialize)nudLatSecs2).EndInit();
            ((System.ComponentModel.ISupportInitialize)nudLatMins2).EndInit();
            ((System.ComponentModel.ISupportInitialize)nudLatDegs2).EndInit();
            ((System.ComponentModel.ISupportInitialize)nudLatSecs1).EndInit();
            ((System.ComponentModel.ISupportInitialize)nudLatMins1).EndInit();
            ((System.ComponentModel.ISupportInitialize)nudLatDegs1).EndInit();
            Load += new EventHandler(frmCitiesCustomLocation_Load);
            ResumeLayout(false);
            PerformLayout();
        }

        /// <summary>
        /// Fields with the same trailing digit form one row and map to the settings members of the
        /// same location number. Degree spinners allow -180..180 for longitude and -90..90 for
        /// latitude, while minute and second spinners keep NumericUpDown's default minimum of 0 and
        /// a maximum of 59.
        /// </summary>
        internal TextBox txtName1;
        internal NumericUpDown nudLongDeg1;
        internal NumericUpDown nudLongMins1;
        internal NumericUpDown nudLongSecs1;
        internal NumericUpDown nudLongSecs2;
        internal NumericUpDown nudLongMins2;
        internal NumericUpDown nudLongDeg2;
        internal NumericUpDown nudLongSecs3;
        internal NumericUpDown nudLongMins3;
        internal NumericUpDown nudLongDeg3;
        internal NumericUpDown nudLatSecs3;
        internal NumericUpDown nudLatMins3;
        internal NumericUpDown nudLatDegs3;
        internal NumericUpDown nudLatSecs2;
        internal NumericUpDown nudLatMins2;
        internal NumericUpDown nudLatDegs2;
        internal NumericUpDown nudLatSecs1;
        internal NumericUpDown nudLatMins1;
        internal NumericUpDown nudLatDegs1;
        internal TextBox txtName2;
        internal TextBox txtName3;
        internal Label Label2;
        internal Label Label3;
        internal Label Label4;
        internal Button btnSaveAndClose;
        /// <summary>
        /// Fills the fields from the global settings. NumericUpDown.Value throws if a stored value
        /// lies outside the control's Minimum..Maximum, which jumps to the catch and leaves the
        /// later fields at their defaults.
        /// </summary>
        private void frmCitiesCustomLocation_Load(object sender, EventArgs e)
        {
            try
            {
                var MySettings = new MyAppSettings();
                // The names go in before any spinner, so a range exception from a numeric value
                // still leaves all three names filled.
                txtName1.Text = globalSettings.customLocation1Name;
                txtName2.Text = globalSettings.customLocation2Name;
                txtName3.Text = globalSettings.customLocation3Name;
                // Values load location by location, longitude before latitude. If
                // customLocation1LatDeg held 95, the nudLatDegs1 assignment would throw after
                // location 1's longitude was set, and every later spinner would keep 0.
                nudLongDeg1.Value = globalSettings.customLocation1LongDeg;
                nudLongMins1.Value = globalSettings.customLocation1LongMins;
                nudLongSecs1.Value = globalSettings.customLocation1LongSecs;
                nudLatDegs1.Value = globalSettings.customLocation1LatDeg;
                nudLatMins1.Value = globalSettings.customLocation1LatMins;
                nudLatSecs1.Value = globalSettings.customLocation1LatSecs;
                nudLongDeg2.Value = globalSettings.customLocation2LongDeg;
                nudLongMins2.Value = globalSettings.customLocation2LongMins;
                nudLongSecs2.Value = globalSettings.customLocation2LongSecs;
                nudLatDegs2.Value = globalSettings.customLocation2LatDeg;
                nudLatMins2.Value = globalSettings.customLocation2LatMins;
                nudLatSecs2.Value = globalSettings.customLocation2LatSecs;
                nudLongDeg3.Value = globalSettings.customLocation3LongDeg;
                nudLongMins3.Value = globalSettings.customLocation3LongMins;
                nudLongSecs3.Value = globalSettings.customLocation3LongSecs;
                nudLatDegs3.Value = globalSettings.customLocation3LatDeg;
                nudLatMins3.Value = globalSettings.customLocation3LatMins;
                nudLatSecs3.Value = globalSettings.customLocation3LatSecs;
            }
            catch (Exception ex)
            {
                // The message carries the handler's own name as its second argument. The form
                // still opens, with whatever fields were filled before the failure.
                AwbMsg.MsgFatal($"{ex.Message}", System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Checks that no coordinate passes its limit. Every check runs, so the user may see one
        /// message for each bad field. The control ranges already hold degrees to ±180 or ±90 and
        /// minutes and seconds to 0..59, so only an edge degree with nonzero minutes or seconds can
        /// overshoot.
        /// </summary>
        private bool ValidateFields()
        {
            // OK only ever changes from true to false, so one failing field is enough to block the
            // save while every other check still runs.
            var OK = true;
            try
            {
                // The non-short-circuit | binds tighter than &&, so this reads (degrees is ±180)
                // && (minutes > 0 or seconds > 0). For example, 180°0'0" passes, 180°0'1" fails
                // and 179°59'59" passes.
                if (nudLongDeg1.Value == 180 | nudLongDeg1.Value == -180 && nudLongMins1.Value > 0 | nudLongSecs1.Value > 0)
                {
                    // Each failing field gets its own OK-style message before the next check. The
                    // location number in the text is the only thing that tells the user which row
                    // to correct.
                    AwbMsg.MsgOK("Longitude for location 1 must be between 180.0 and -180.0", "");
                    OK = false;
                }
                if (nudLongDeg2.Value == 180 | nudLongDeg2.Value == -180 && nudLongMins2.Value > 0 | nudLongSecs2.Value > 0)
                {
                    AwbMsg.MsgOK("Longitude for location 2 must be between 180.0 and -180.0", "");
                    OK = false;
                }
                if (nudLongDeg3.Value == 180 | nudLongDeg3.Value == -180 && nudLongMins3.Value > 0 | nudLongSecs3.Value > 0)
                {
                    AwbMsg.MsgOK("Longitude for location 3 must be between 180.0 and -180.0", "");
                    OK = false;
                }
                // Same grouping for latitude: -90°0'0" passes and -90°30'0" fails.
                if (nudLatDegs1.Value == 90 | nudLatDegs1.Value == -90 && nudLatMins1.Value > 0 | nudLatSecs1.Value > 0)
                {
                    AwbMsg.MsgOK("Latitude for location 1 must be between 90.0 and -90.0", "");
                    OK = false;
                }
                if (nudLatDegs2.Value == 90 | nudLatDegs2.Value == -90 && nudLatMins2.Value > 0 | nudLatSecs2.Value > 0)
                {
                    AwbMsg.MsgOK("Latitude for location 2 must be between 90.0 and -90.0", "");
                    OK = false;
                }
                if (nudLatDegs3.Value == 90 | nudLatDegs3.Value == -90 && nudLatMins3.Value > 0 | nudLatSecs3.Value > 0)
                {
                    AwbMsg.MsgOK("Latitude for location 3 must be between 90.0 and -90.0", "");
                    OK = false;
                }
                // The result is returned only after all six checks have run.
                return OK;
            }
            catch (Exception ex)
            {
                // A failure here shows a fatal-style message but does not rethrow, so the save
                // handler sees false instead of an exception.
                AwbMsg.MsgFatal($"{ex.Message}", System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
            // Reached only after an exception, so a check that cannot finish never lets the save
            // go ahead.
            return false;
        }


        // When the save and close button is pressed...
        private void btnSaveAndClose_Click(object sender, EventArgs e)
        {
            try
            {
                // When any check fails, nothing is written and the dialog stays open for
                // correction.
                if (ValidateFields())
                {
                    // Save the globalSettings...
                    var MySettings = MyAppSettings.Load(globalConsts.MySettingsFile);
                    // Settings are read fresh from the file and only the custom-location members
                    // are overwritten, so the other values go back as loaded.
                    MySettings.customLocation1Name = txtName1.Text;
                    // Each text box has a MaxLength of 100, so no stored name is longer than that.
                    MySettings.customLocation2Name = txtName2.Text;
                    MySettings.customLocation3Name = txtName3.Text;
                    // The int cast needs a whole number, and Math.Round supplies it. The sign
                    // lives only in the degrees, while minutes and seconds stay 0..59.
                    MySettings.customLocation1LongDeg = (int)Math.Round(nudLongDeg1.Value);
                    // Math.Round of a decimal yields a whole decimal, so the explicit int cast
                    // afterwards drops no fraction. Every value fits in an int, because the
                    // spinner ranges stop at ±180.
                    MySettings.customLocation1LongMins = (int)Math.Round(nudLongMins1.Value);
                    MySettings.customLocation1LongSecs = (int)Math.Round(nudLongSecs1.Value);
                    MySettings.customLocation1LatDeg = (int)Math.Round(nudLatDegs1.Value);
                    MySettings.customLocation1LatMins = (int)Math.Round(nudLatMins1.Value);
                    MySettings.customLocation1LatSecs = (int)Math.Round(nudLatSecs1.Value);
                    MySettings.customLocation2LongDeg = (int)Math.Round(nudLongDeg2.Value);
                    MySettings.customLocation2LongMins = (int)Math.Round(nudLongMins2.Value);
                    MySettings.customLocation2LongSecs = (int)Math.Round(nudLongSecs2.Value);
                    MySettings.customLocation2LatDeg = (int)Math.Round(nudLatDegs2.Value);
                    MySettings.customLocation2LatMins = (int)Math.Round(nudLatMins2.Value);
                    MySettings.customLocation2LatSecs = (int)Math.Round(nudLatSecs2.Value);
                    MySettings.customLocation3LongDeg = (int)Math.Round(nudLongDeg3.Value);
                    MySettings.customLocation3LongMins = (int)Math.Round(nudLongMins3.Value);
                    MySettings.customLocation3LongSecs = (int)Math.Round(nudLongSecs3.Value);
                    MySettings.customLocation3LatDeg = (int)Math.Round(nudLatDegs3.Value);
                    MySettings.customLocation3LatMins = (int)Math.Round(nudLatMins3.Value);
                    MySettings.customLocation3LatSecs = (int)Math.Round(nudLatSecs3.Value);
                    // Save must come before InitGlobals so that the reload sees the values just
                    // written. Close runs only if both succeed.
                    MySettings.Save(globalConsts.MySettingsFile);
                    // The Load handler reads globalSettings rather than the file, so what the
                    // dialog shows on its next opening comes from this reload.
                    globalSettings.InitGlobals();
                    // The dialog closes only after both the write and the reload return without
                    // throwing.
                    Close();
                }
            }
            catch (Exception ex)
            {
                // After any failure in saving or reloading, the dialog stays open.
                AwbMsg.MsgFatal($"{ex.Message}", System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
