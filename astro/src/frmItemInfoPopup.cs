/*
 * Shows a read-only, always-on-top tool window describing one chart object. It shows the object's
 * stored text fields and picture, along with rise, transit and set times and the current altitude
 * and azimuth, all worked out for a chosen date and time. The caller creates the form and calls
 * displayItems. That method reads the observer's longitude, latitude, daylight saving and time
 * zone through GetDateTimeLocation and hands them to RiseSet and RADecToAltAzType. It then formats
 * their results into the boxes. Borders are taken off the value boxes once the form loads.
 */
namespace astro
{
    using EvroRio;
    using Microsoft.VisualBasic.CompilerServices;
    using System;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Drawing;
    using System.Reflection;
    using System.Windows.Forms;

    [DesignerGenerated]
    public class frmItemInfoPopup : Form
    {
        private IContainer components;

        /// <summary>
        /// The controls are internal, so other code in the assembly can reach them directly.
        /// </summary>
        internal TextBox txtItemInfo;

        internal PictureBox picItemInfo;

        internal TextBox txtItemRA;

        internal TextBox txtItemDec;

        internal Label Label1;

        internal Label Label2;

        internal Label Label3;

        internal Label Label4;

        internal TextBox txtItemSize;

        internal TextBox txtItemMag;

        internal Label Label5;

        internal Label Label6;

        internal TextBox txtItemConst;

        internal TextBox txtItemType;

        internal Label Label7;

        internal Label Label9;

        internal TextBox txtItemRiseLCT;

        internal Label Label8;

        internal TextBox txtItemTransitLCT;

        internal Label Label10;

        internal TextBox txtItemSetLCT;

        internal Label Label11;

        internal TextBox txtItemAltAzOnChart;

        internal Label Label12;

        internal TextBox txtVisibilitySettings;

        /// <summary>
        /// InitializeComponent also attaches the Load handler, so borders are removed when the form
        /// first shows.
        /// </summary>
        public frmItemInfoPopup()
        {
            // This call is required by the designer.
            InitializeComponent();
        }

        /// <summary>
        /// The designer gives these boxes borders so they show in layout; removing them at load
        /// makes the read-only values look like plain text.
        /// </summary>
        private void frmItemInfoPopup_Load(object sender, EventArgs e)
        {
            txtItemDec.BorderStyle = BorderStyle.None;
            txtItemRA.BorderStyle = BorderStyle.None;
            txtItemInfo.BorderStyle = BorderStyle.None;
            txtItemMag.BorderStyle = BorderStyle.None;
            txtItemSize.BorderStyle = BorderStyle.None;
            txtItemType.BorderStyle = BorderStyle.None;
            txtItemConst.BorderStyle = BorderStyle.None;
            txtItemRiseLCT.BorderStyle = BorderStyle.None;
            txtItemTransitLCT.BorderStyle = BorderStyle.None;
            txtItemSetLCT.BorderStyle = BorderStyle.None;
            txtVisibilitySettings.BorderStyle = BorderStyle.None;
            txtItemAltAzOnChart.BorderStyle = BorderStyle.None;
        }

        /// <summary>
        /// Fills every field for one chart object. The date comes from pDate and the time of day
        /// from ptime; the date part of ptime is never read.
        /// </summary>
        public void displayItems(string pTitle, lastObject pLastObjectSelected, Image pImage, DateTime pDate, DateTime ptime)
        {
            try
            {
                var co = new Coordinates();
                var cs = new Calculatiions();
                var RSC = new RiseSet();
                var RADecToAltAz = new RADecToAltAzType();

                // The caller's title replaces the "Item Information" caption set in
                // InitializeComponent.
                Text = pTitle;
                // Transit, set and Alt/Az are not cleared here; each is overwritten below whenever
                // the method finishes.
                txtItemDec.Clear();
                txtItemRA.Clear();
                txtItemInfo.Clear();
                txtItemMag.Clear();
                txtItemSize.Clear();
                txtItemType.Clear();
                txtItemConst.Clear();
                txtItemRiseLCT.Clear();
                // Date and time are formatted in the current culture's long-date and short-time
                // patterns.
                txtVisibilitySettings.Text = pDate.ToLongDateString() + " " + ptime.ToShortTimeString();

                // These values are shown exactly as stored on the object; nothing here parses or
                // reformats them.
                txtItemDec.Text = pLastObjectSelected.decStr;
                txtItemRA.Text = pLastObjectSelected.raStr;
                txtItemInfo.Text = pLastObjectSelected.description;
                txtItemMag.Text = pLastObjectSelected.mag;
                txtItemSize.Text = pLastObjectSelected.size;
                txtItemType.Text = pLastObjectSelected.chartObjectType;
                txtItemConst.Text = pLastObjectSelected.constFullName;

                // Centred, not scaled, so a picture larger than 283×188 is cropped. Nothing here
                // disposes it.
                picItemInfo.BackgroundImage = pImage;

                // This one snapshot supplies the location and time-zone values to both the
                // rise/set call and the Alt/Az call.
                GetDateTimeLocation.CurrDateTimeLatLong CurrDT = GetDateTimeLocation.GetCurrentDateTimeLatLong(pDate, ptime);

                // Only pDate is passed here, so the rise, transit and set boxes stay the same for
                // any time of day, while the Alt/Az box below depends on ptime.
                RSC.CalcObjectRiseSetTimes(CurrDT.longitudeDegrees, CurrDT.latitudeDegrees, CurrDT.daylightSaving, CurrDT.timeZone, pDate, pLastObjectSelected.raDouble, pLastObjectSelected.decDouble, 0.56666d);

                // Circumpolar is tested before NeverRises, and either flag puts the same text in
                // all three boxes with no times.
                if (RSC.Circumpolar)
                {
                    txtItemRiseLCT.Text = "Circumpolar";
                    txtItemSetLCT.Text = "Circumpolar";
                    txtItemTransitLCT.Text = "Circumpolar";
                }
                else if (RSC.NeverRises)
                {
                    txtItemRiseLCT.Text = "Never rises";
                    txtItemSetLCT.Text = "Never rises";
                    txtItemTransitLCT.Text = "Never rises";
                }
                else
                {
                    // These are reused across the three conversions, each call overwriting them by
                    // ref; seconds are not shown.
                    int rHr = 0, rMin = 0;
                    double rSec = 0d;
                    cs.DecimalToHMS(RSC.RiseLCT, ref rHr, ref rMin, ref rSec);
                    // The azimuth is padded to three digits, so 88 shows as "088°".
                    txtItemRiseLCT.Text = rHr.ToString("00") + ":" + rMin.ToString("00") + " at " + RSC.RiseAzimuth.ToString("000") + "°";

                    // Transit shows only a time, with no azimuth.
                    cs.DecimalToHMS(RSC.TransitLCT, ref rHr, ref rMin, ref rSec);
                    txtItemTransitLCT.Text = rHr.ToString("00") + ":" + rMin.ToString("00");

                    cs.DecimalToHMS(RSC.SetLCT, ref rHr, ref rMin, ref rSec);
                    txtItemSetLCT.Text = rHr.ToString("00") + ":" + rMin.ToString("00") + " at " + RSC.SetAzimuth.ToString("000") + "°";
                }

                // Altitude and azimuth have their own out variables so both conversions can be
                // read together when the text is built.
                int altH = 0, altM = 0;
                double altS = 0d;
                int azH = 0, azM = 0;
                double azS = 0d;
                // This call takes latitude in radians, while the rise/set call above takes
                // degrees.
                RADecToAltAzType.RADecResult gs = RADecToAltAz.RADecToAltAz(pLastObjectSelected.raDouble, pLastObjectSelected.decDouble, CurrDT.longitudeDegrees, CurrDT.latitudeRads, pDate.Day, pDate.Month, pDate.Year, ptime.TimeOfDay.TotalHours, CurrDT.daylightSaving, CurrDT.timeZone);

                // Degrees are split sexagesimally and seconds are dropped, so an altitude of 45.5
                // shows as "45° 30'".
                cs.DecimalToHMS(gs.Alt, ref altH, ref altM, ref altS);
                cs.DecimalToHMS(gs.Az, ref azH, ref azM, ref azS);
                txtItemAltAzOnChart.Text = altH.ToString("00") + "° " + altM.ToString("00") + "' / " + azH.ToString("000") + "° " + azM.ToString("00") + "'";
            }
            catch (Exception ex)
            {
                // Any failure lands here, and boxes filled before it keep their new text beside
                // the old text of the rest.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// This handler is attached to Label9's Click in InitializeComponent; since its body is
        /// empty, clicking that label has no effect.
        /// </summary>
        private void Label9_Click(object sender, EventArgs e)
        {
        }

        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                // InitializeComponent never assigns components, so it can be null here.
                if (disposing && components is object)
                    components.Dispose();
            }
            finally
            {
                // Placed in finally so the base form is disposed even if disposing components
                // throws.
                base.Dispose(disposing);
            }
        }

        /// <summary>
        /// Lays out every control at fixed positions: catalogue fields along the top, visibility
        /// and rise/set rows below them, then notes, with the picture at the bottom. BeginInit and
        /// EndInit bracket the PictureBox setup. The form is TopMost so it stays above the chart,
        /// and the Load handler is attached last.
        /// </summary>
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            txtItemInfo = new TextBox();
            picItemInfo = new PictureBox();
            txtItemRA = new TextBox();
            txtItemDec = new TextBox();
            Label1 = new Label();
            Label2 = new Label();
            Label3 = new Label();
            Label4 = new Label();
            txtItemSize = new TextBox();
            txtItemMag = new TextBox();
            Label5 = new Label();
            Label6 = new Label();
            txtItemConst = new TextBox();
            txtItemType = new TextBox();
            Label7 = new Label();
            Label9 = new Label();
            Label9.Click += new EventHandler(Label9_Click);
            txtItemRiseLCT = new TextBox();
            Label8 = new Label();
            txtItemTransitLCT = new TextBox();
            Label10 = new Label();
            txtItemSetLCT = new TextBox();
            Label11 = new Label();
            txtItemAltAzOnChart = new TextBox();
            Label12 = new Label();
            txtVisibilitySettings = new TextBox();
            ((ISupportInitialize)picItemInfo).BeginInit();
            SuspendLayout();
            // 
            // txtItemInfo
            // 
            txtItemInfo.BorderStyle = BorderStyle.FixedSingle;
            txtItemInfo.Location = new Point(1, 224);
            txtItemInfo.Multiline = true;
            txtItemInfo.Name = "txtItemInfo";
            txtItemInfo.ReadOnly = true;
            txtItemInfo.Size = new Size(283, 106);
            txtItemInfo.TabIndex = 4;
            txtItemInfo.TabStop = false;
            // 
            // picItemInfo
            // 
            picItemInfo.BackgroundImageLayout = ImageLayout.Center;
            picItemInfo.BorderStyle = BorderStyle.FixedSingle;
            picItemInfo.Location = new Point(1, 336);
            picItemInfo.Name = "picItemInfo";
            picItemInfo.Size = new Size(283, 188);
            picItemInfo.TabIndex = 3;
            picItemInfo.TabStop = false;
            // 
            // txtItemRA
            // 
            txtItemRA.BorderStyle = BorderStyle.FixedSingle;
            txtItemRA.Location = new Point(40, 5);
            txtItemRA.Name = "txtItemRA";
            txtItemRA.ReadOnly = true;
            txtItemRA.Size = new Size(44, 21);
            txtItemRA.TabIndex = 1;
            txtItemRA.TabStop = false;
            // 
            // txtItemDec
            // 
            txtItemDec.BorderStyle = BorderStyle.FixedSingle;
            txtItemDec.Location = new Point(136, 5);
            txtItemDec.Name = "txtItemDec";
            txtItemDec.ReadOnly = true;
            txtItemDec.Size = new Size(56, 21);
            txtItemDec.TabIndex = 3;
            txtItemDec.TabStop = false;
            // 
            // Label1
            // 
            Label1.AutoSize = true;
            Label1.Location = new Point(1, 5);
            Label1.Name = "Label1";
            Label1.Size = new Size(26, 15);
            Label1.TabIndex = 0;
            Label1.Text = "RA:";
            // 
            // Label2
            // 
            Label2.AutoSize = true;
            Label2.Location = new Point(94, 5);
            Label2.Name = "Label2";
            Label2.Size = new Size(32, 15);
            Label2.TabIndex = 2;
            Label2.Text = "Dec:";
            // 
            // Label3
            // 
            Label3.AutoSize = true;
            Label3.Location = new Point(94, 25);
            Label3.Name = "Label3";
            Label3.Size = new Size(34, 15);
            Label3.TabIndex = 7;
            Label3.Text = "Size:";
            // 
            // Label4
            // 
            Label4.AutoSize = true;
            Label4.Location = new Point(1, 25);
            Label4.Name = "Label4";
            Label4.Size = new Size(35, 15);
            Label4.TabIndex = 5;
            Label4.Text = "Mag:";
            // 
            // txtItemSize
            // 
            txtItemSize.BorderStyle = BorderStyle.FixedSingle;
            txtItemSize.Location = new Point(136, 25);
            txtItemSize.Name = "txtItemSize";
            txtItemSize.ReadOnly = true;
            txtItemSize.Size = new Size(94, 21);
            txtItemSize.TabIndex = 8;
            txtItemSize.TabStop = false;
            // 
            // txtItemMag
            // 
            txtItemMag.BorderStyle = BorderStyle.FixedSingle;
            txtItemMag.Location = new Point(40, 25);
            txtItemMag.Name = "txtItemMag";
            txtItemMag.ReadOnly = true;
            txtItemMag.Size = new Size(44, 21);
            txtItemMag.TabIndex = 6;
            txtItemMag.TabStop = false;
            // 
            // Label5
            // 
            Label5.AutoSize = true;
            Label5.Location = new Point(94, 45);
            Label5.Name = "Label5";
            Label5.Size = new Size(41, 15);
            Label5.TabIndex = 11;
            Label5.Text = "Const:";
            // 
            // Label6
            // 
            Label6.AutoSize = true;
            Label6.Location = new Point(1, 45);
            Label6.Name = "Label6";
            Label6.Size = new Size(36, 15);
            Label6.TabIndex = 9;
            Label6.Text = "Type:";
            // 
            // txtItemConst
            // 
            txtItemConst.BorderStyle = BorderStyle.FixedSingle;
            txtItemConst.Location = new Point(136, 45);
            txtItemConst.Name = "txtItemConst";
            txtItemConst.ReadOnly = true;
            txtItemConst.Size = new Size(124, 21);
            txtItemConst.TabIndex = 12;
            txtItemConst.TabStop = false;
            // 
            // txtItemType
            // 
            txtItemType.BorderStyle = BorderStyle.FixedSingle;
            txtItemType.Location = new Point(40, 45);
            txtItemType.Name = "txtItemType";
            txtItemType.ReadOnly = true;
            txtItemType.Size = new Size(44, 21);
            txtItemType.TabIndex = 10;
            txtItemType.TabStop = false;
            // 
            // Label7
            // 
            Label7.AutoSize = true;
            Label7.Location = new Point(0, 206);
            Label7.Name = "Label7";
            Label7.Size = new Size(69, 15);
            Label7.TabIndex = 13;
            Label7.Text = "Notes";
            // 
            // Label9
            // 
            Label9.AutoSize = true;
            Label9.Location = new Point(1, 109);
            Label9.Name = "Label9";
            Label9.Size = new Size(120, 15);
            Label9.TabIndex = 14;
            Label9.Text = "Rise LCT at azimuth:";
            // 
            // txtItemRiseLCT
            // 
            txtItemRiseLCT.BorderStyle = BorderStyle.FixedSingle;
            txtItemRiseLCT.Location = new Point(136, 109);
            txtItemRiseLCT.Name = "txtItemRiseLCT";
            txtItemRiseLCT.ReadOnly = true;
            txtItemRiseLCT.Size = new Size(124, 21);
            txtItemRiseLCT.TabIndex = 15;
            txtItemRiseLCT.TabStop = false;
            // 
            // Label8
            // 
            Label8.AutoSize = true;
            Label8.Location = new Point(1, 128);
            Label8.Name = "Label8";
            Label8.Size = new Size(72, 15);
            Label8.TabIndex = 17;
            Label8.Text = "Transit LCT:";
            // 
            // txtItemTransitLCT
            // 
            txtItemTransitLCT.BorderStyle = BorderStyle.FixedSingle;
            txtItemTransitLCT.Location = new Point(136, 129);
            txtItemTransitLCT.Name = "txtItemTransitLCT";
            txtItemTransitLCT.ReadOnly = true;
            txtItemTransitLCT.Size = new Size(66, 21);
            txtItemTransitLCT.TabIndex = 18;
            txtItemTransitLCT.TabStop = false;
            // 
            // Label10
            // 
            Label10.AutoSize = true;
            Label10.Location = new Point(1, 149);
            Label10.Name = "Label10";
            Label10.Size = new Size(113, 15);
            Label10.TabIndex = 20;
            Label10.Text = "Set LCT at azimuth:";
            // 
            // txtItemSetLCT
            // 
            txtItemSetLCT.BorderStyle = BorderStyle.FixedSingle;
            txtItemSetLCT.Location = new Point(136, 149);
            txtItemSetLCT.Name = "txtItemSetLCT";
            txtItemSetLCT.ReadOnly = true;
            txtItemSetLCT.Size = new Size(124, 21);
            txtItemSetLCT.TabIndex = 21;
            txtItemSetLCT.TabStop = false;
            // 
            // Label11
            // 
            Label11.AutoSize = true;
            Label11.Location = new Point(1, 169);
            Label11.Name = "Label11";
            Label11.Size = new Size(135, 15);
            Label11.TabIndex = 22;
            Label11.Text = "Current Alt / Az on chart:";
            // 
            // txtItemAltAzOnChart
            // 
            txtItemAltAzOnChart.BorderStyle = BorderStyle.FixedSingle;
            txtItemAltAzOnChart.Location = new Point(136, 169);
            txtItemAltAzOnChart.Name = "txtItemAltAzOnChart";
            txtItemAltAzOnChart.ReadOnly = true;
            txtItemAltAzOnChart.Size = new Size(124, 21);
            txtItemAltAzOnChart.TabIndex = 23;
            txtItemAltAzOnChart.TabStop = false;
            // 
            // Label12
            // 
            Label12.AutoSize = true;
            Label12.Location = new Point(1, 85);
            Label12.Name = "Label12";
            Label12.Size = new Size(67, 15);
            Label12.TabIndex = 24;
            Label12.Text = "Visibility for";
            // 
            // txtVisibilitySettings
            // 
            txtVisibilitySettings.BorderStyle = BorderStyle.FixedSingle;
            txtVisibilitySettings.Location = new Point(69, 85);
            txtVisibilitySettings.Name = "txtVisibilitySettings";
            txtVisibilitySettings.ReadOnly = true;
            txtVisibilitySettings.Size = new Size(191, 21);
            txtVisibilitySettings.TabIndex = 25;
            txtVisibilitySettings.TabStop = false;
            // 
            // frmItemInfoPopup
            // 
            AutoScaleDimensions = new SizeF(7f, 15f);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(286, 526);
            Controls.Add(txtVisibilitySettings);
            Controls.Add(Label12);
            Controls.Add(txtItemAltAzOnChart);
            Controls.Add(Label11);
            Controls.Add(Label10);
            Controls.Add(txtItemSetLCT);
            Controls.Add(Label8);
            Controls.Add(txtItemTransitLCT);
            Controls.Add(Label9);
            Controls.Add(txtItemRiseLCT);
            Controls.Add(Label7);
            Controls.Add(Label5);
            Controls.Add(Label6);
            Controls.Add(txtItemConst);
            Controls.Add(txtItemType);
            Controls.Add(Label3);
            Controls.Add(Label4);
            Controls.Add(txtItemSize);
            Controls.Add(txtItemMag);
            Controls.Add(Label2);
            Controls.Add(Label1);
            Controls.Add(txtItemDec);
            Controls.Add(txtItemRA);
            Controls.Add(picItemInfo);
            Controls.Add(txtItemInfo);
            Font = new Font("Microsoft Sans Serif", 9f, FontStyle.Regular, GraphicsUnit.Point, Conversions.ToByte(0));
            FormBorderStyle = FormBorderStyle.FixedToolWindow;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "frmItemInfoPopup";
            Text = "Item Information";
            TopMost = true;
            ((ISupportInitialize)picItemInfo).EndInit();
            Load += new EventHandler(frmItemInfoPopup_Load);
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
