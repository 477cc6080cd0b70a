#pragma warning disable CA1416, WFO5002

using System;
using System.Drawing;
using System.Windows.Forms;

namespace astro;

public partial class frmPreferences : Form
{

    /// <summary>
    /// Builds the Colours &amp; Fonts and NGC/IC filter tabs; debugger skips stepping in.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    private void InitializeComponentPart3()
    {
        {
            this._TabColoursFonts.BackColor = Color.Transparent;
            this._TabColoursFonts.Controls.Add(this._TabControlColoursFonts);
            this._TabColoursFonts.Controls.Add(this._Label6);
            this._TabColoursFonts.Controls.Add(this._picColourDemo);
        }
        this._TabColoursFonts.Location = new Point(4, 25);
        this._TabColoursFonts.Name = "_TabColoursFonts";
        this._TabColoursFonts.Size = new Size(866, 374);
        this._TabColoursFonts.TabIndex = 2;
        this._TabColoursFonts.Text = "Colours && Fonts";
        this._TabColoursFonts.UseVisualStyleBackColor = true;
        {
            this._TabControlColoursFonts.Controls.Add(this._TabColoursFontsLinesAndNames);
            this._TabControlColoursFonts.Controls.Add(this._TabColoursFontsChartGrids);
            this._TabControlColoursFonts.Controls.Add(this._TabColursFontsMilkyWay);
            this._TabControlColoursFonts.Controls.Add(this.TabColousFontsAltAzCharts);
        }
        this._TabControlColoursFonts.Location = new Point(7, 16);
        this._TabControlColoursFonts.Name = "_TabControlColoursFonts";
        this._TabControlColoursFonts.SelectedIndex = 0;
        this._TabControlColoursFonts.Size = new Size(541, 354);
        this._TabControlColoursFonts.TabIndex = 172;
        {
            this._TabColoursFontsLinesAndNames.Controls.Add(this._Label19);
            this._TabColoursFontsLinesAndNames.Controls.Add(this._Label52);
            this._TabColoursFontsLinesAndNames.Controls.Add(this._cmdCelestialEquatorLineColour);
            this._TabColoursFontsLinesAndNames.Controls.Add(this._Label4);
            this._TabColoursFontsLinesAndNames.Controls.Add(this._cmdColourConstBorder);
            this._TabColoursFontsLinesAndNames.Controls.Add(this._CmdBackgroundColourConstNames);
            this._TabColoursFontsLinesAndNames.Controls.Add(this._cmdFontConstNames);
            this._TabColoursFontsLinesAndNames.Controls.Add(this._txtFontConstNames);
            this._TabColoursFontsLinesAndNames.Controls.Add(this._txtFontObjectNames);
            this._TabColoursFontsLinesAndNames.Controls.Add(this._Label5);
            this._TabColoursFontsLinesAndNames.Controls.Add(this._CmdBackgroundColourObjectNames);
            this._TabColoursFontsLinesAndNames.Controls.Add(this._cmdEclipticLineColour);
            this._TabColoursFontsLinesAndNames.Controls.Add(this._Label43);
            this._TabColoursFontsLinesAndNames.Controls.Add(this._Label18);
            this._TabColoursFontsLinesAndNames.Controls.Add(this._CmdBackgroundColourConstShapes);
            this._TabColoursFontsLinesAndNames.Controls.Add(this._CmdFontObjectNames);
        }
        this._TabColoursFontsLinesAndNames.Location = new Point(4, 25);
        this._TabColoursFontsLinesAndNames.Name = "_TabColoursFontsLinesAndNames";
        this._TabColoursFontsLinesAndNames.Padding = new Padding(3);
        this._TabColoursFontsLinesAndNames.Size = new Size(533, 325);
        this._TabColoursFontsLinesAndNames.TabIndex = 0;
        this._TabColoursFontsLinesAndNames.Text = "Star Charts";
        this._TabColoursFontsLinesAndNames.UseVisualStyleBackColor = true;
        this._Label19.BackColor = SystemColors.Control;
        this._Label19.ForeColor = SystemColors.ControlText;
        this._Label19.Location = new Point(9, 16);
        this._Label19.Name = "_Label19";
        this._Label19.Size = new Size(138, 21);
        this._Label19.TabIndex = 60;
        this._Label19.Text = "Constellation names:";
        this._Label52.BackColor = SystemColors.Control;
        this._Label52.ForeColor = SystemColors.ControlText;
        this._Label52.Location = new Point(9, 168);
        this._Label52.Name = "_Label52";
        this._Label52.Size = new Size(116, 21);
        this._Label52.TabIndex = 171;
        this._Label52.Text = "Celestial Equator:";
        this._cmdCelestialEquatorLineColour.BackColor = Color.FromArgb(192, 192, 192);
        this._cmdCelestialEquatorLineColour.ForeColor = SystemColors.ControlText;
        this._cmdCelestialEquatorLineColour.Location =
            new Point(158, 162);
        this._cmdCelestialEquatorLineColour.Name = "_cmdCelestialEquatorLineColour";
        this._cmdCelestialEquatorLineColour.Size =
            new Size(48, 30);
        this._cmdCelestialEquatorLineColour.TabIndex = 4;
        this._cmdCelestialEquatorLineColour.TabStop = false;
        this._cmdCelestialEquatorLineColour.UseVisualStyleBackColor = false;
        this._cmdCelestialEquatorLineColour.Click +=
            new EventHandler(this.cmdCelestialEquatorLineColour_Click);
        this._Label4.BackColor = SystemColors.Control;
        this._Label4.ForeColor = SystemColors.ControlText;
        this._Label4.Location = new Point(9, 130);
        this._Label4.Name = "_Label4";
        this._Label4.Size = new Size(139, 21);
        this._Label4.TabIndex = 158;
        this._Label4.Text = "Constellation border:";
        this._cmdColourConstBorder.BackColor = Color.FromArgb(192, 192, 192);
        this._cmdColourConstBorder.ForeColor = SystemColors.ControlText;
        this._cmdColourConstBorder.Location =
            new Point(158, 124);
        this._cmdColourConstBorder.Name = "_cmdColourConstBorder";
        this._cmdColourConstBorder.Size =
            new Size(48, 30);
        this._cmdColourConstBorder.TabIndex = 3;
        this._cmdColourConstBorder.TabStop = false;
        this._cmdColourConstBorder.UseVisualStyleBackColor = false;
        this._cmdColourConstBorder.Click +=
            new EventHandler(this.CmdColourConstBorder_Click);
        this._CmdBackgroundColourConstNames.BackColor = Color.FromArgb(192, 192, 192);
        this._CmdBackgroundColourConstNames.ForeColor = SystemColors.ControlText;
        this._CmdBackgroundColourConstNames.Location =
            new Point(158, 10);
        this._CmdBackgroundColourConstNames.Name =
            "_CmdBackgroundColourConstNames";
        this._CmdBackgroundColourConstNames.Size =
            new Size(48, 30);
        this._CmdBackgroundColourConstNames.TabIndex = 0;
        this._CmdBackgroundColourConstNames.TabStop = false;
        this._CmdBackgroundColourConstNames.UseVisualStyleBackColor = false;
        this._CmdBackgroundColourConstNames.Click +=
            new EventHandler(this.CmdBackgroundColour_4_Click);
        this._cmdFontConstNames.BackColor = SystemColors.Control;
        this._cmdFontConstNames.ForeColor = SystemColors.ControlText;
        this._cmdFontConstNames.Location = new Point(220, 13);
        this._cmdFontConstNames.Name = "_cmdFontConstNames";
        this._cmdFontConstNames.Size = new Size(62, 24);
        this._cmdFontConstNames.TabIndex = 143;
        this._cmdFontConstNames.TabStop = false;
        this._cmdFontConstNames.Text = "Font";
        this._cmdFontConstNames.UseVisualStyleBackColor = false;
        this._cmdFontConstNames.Click += new EventHandler(this.CmdChangeFont_0_Click_1);
        this._txtFontConstNames.BackColor =
            SystemColors.Control;
        this._txtFontConstNames.ForeColor = SystemColors.WindowText;
        this._txtFontConstNames.Location = new Point(288, 14);
        this._txtFontConstNames.Name = "_txtFontConstNames";
        this._txtFontConstNames.ReadOnly = true;
        this._txtFontConstNames.Size = new Size(138, 22);
        this._txtFontConstNames.TabIndex = 6;
        this._txtFontObjectNames.BackColor = SystemColors.Control;
        this._txtFontObjectNames.ForeColor = SystemColors.WindowText;
        this._txtFontObjectNames.Location = new Point(288, 53);
        this._txtFontObjectNames.Name = "_txtFontObjectNames";
        this._txtFontObjectNames.ReadOnly = true;
        this._txtFontObjectNames.Size = new Size(138, 22);
        this._txtFontObjectNames.TabIndex = 7;
        this._Label5.BackColor = SystemColors.Control;
        this._Label5.ForeColor = SystemColors.ControlText;
        this._Label5.Location = new Point(9, 206);
        this._Label5.Name = "_Label5";
        this._Label5.Size = new Size(116, 21);
        this._Label5.TabIndex = 160;
        this._Label5.Text = "Ecliptic:";
        this._CmdBackgroundColourObjectNames.BackColor = Color.FromArgb(192, 192, 192);
        this._CmdBackgroundColourObjectNames.ForeColor = SystemColors.ControlText;
        this._CmdBackgroundColourObjectNames.Location =
            new Point(158, 48);
        this._CmdBackgroundColourObjectNames.Name =
            "_CmdBackgroundColourObjectNames";
        this._CmdBackgroundColourObjectNames.Size =
            new Size(48, 30);
        this._CmdBackgroundColourObjectNames.TabIndex = 1;
        this._CmdBackgroundColourObjectNames.TabStop = false;
        this._CmdBackgroundColourObjectNames.UseVisualStyleBackColor = false;
        this._CmdBackgroundColourObjectNames.Click +=
            new EventHandler(this.CmdBackgroundColour_7_Click);
        this._cmdEclipticLineColour.BackColor = Color.FromArgb(192, 192, 192);
        this._cmdEclipticLineColour.ForeColor = SystemColors.ControlText;
        this._cmdEclipticLineColour.Location =
            new Point(158, 200);
        this._cmdEclipticLineColour.Name = "_cmdEclipticLineColour";
        this._cmdEclipticLineColour.Size =
            new Size(48, 30);
        this._cmdEclipticLineColour.TabIndex = 5;
        this._cmdEclipticLineColour.TabStop = false;
        this._cmdEclipticLineColour.UseVisualStyleBackColor = false;
        this._cmdEclipticLineColour.Click +=
            new EventHandler(this.CmdEclipticLineColour_Click);
        this._Label43.BackColor = SystemColors.Control;
        this._Label43.ForeColor = SystemColors.ControlText;
        this._Label43.Location = new Point(9, 54);
        this._Label43.Name = "_Label43";
        this._Label43.Size = new Size(116, 21);
        this._Label43.TabIndex = 140;
        this._Label43.Text = "Object names:";
        this._Label18.BackColor = SystemColors.Control;
        this._Label18.ForeColor = SystemColors.ControlText;
        this._Label18.Location = new Point(9, 92);
        this._Label18.Name = "_Label18";
        this._Label18.Size = new Size(139, 21);
        this._Label18.TabIndex = 61;
        this._Label18.Text = "Constellation shapes:";
        this._CmdBackgroundColourConstShapes.BackColor = Color.FromArgb(192, 192, 192);
        this._CmdBackgroundColourConstShapes.ForeColor = SystemColors.ControlText;
        this._CmdBackgroundColourConstShapes.Location =
            new Point(158, 86);
        this._CmdBackgroundColourConstShapes.Name =
            "_CmdBackgroundColourConstShapes";
        this._CmdBackgroundColourConstShapes.Size =
            new Size(48, 30);
        this._CmdBackgroundColourConstShapes.TabIndex = 2;
        this._CmdBackgroundColourConstShapes.TabStop = false;
        this._CmdBackgroundColourConstShapes.UseVisualStyleBackColor = false;
        this._CmdBackgroundColourConstShapes.Click +=
            new EventHandler(this.CmdBackgroundColour_3_Click);
        this._CmdFontObjectNames.BackColor = SystemColors.Control;
        this._CmdFontObjectNames.ForeColor = SystemColors.ControlText;
        this._CmdFontObjectNames.Location = new Point(220, 52);
        this._CmdFontObjectNames.Name = "_CmdFontObjectNames";
        this._CmdFontObjectNames.Size = new Size(62, 24);
        this._CmdFontObjectNames.TabIndex = 148;
        this._CmdFontObjectNames.TabStop = false;
        this._CmdFontObjectNames.Text = "Font";
        this._CmdFontObjectNames.UseVisualStyleBackColor = false;
        this._CmdFontObjectNames.Click += new EventHandler(this.CmdChangeFont_1_Click_1);
        {
            this._TabColoursFontsChartGrids.Controls.Add(this._CmdFontGridLineAltAzLabels);
            this._TabColoursFontsChartGrids.Controls.Add(this._txtFontGridLineAltAzLabels);
            this._TabColoursFontsChartGrids.Controls.Add(this._cmdGridLinesAltAzColour);
            this._TabColoursFontsChartGrids.Controls.Add(this._CmdFontGridLineAxisLabels);
            this._TabColoursFontsChartGrids.Controls.Add(this._Label57);
            this._TabColoursFontsChartGrids.Controls.Add(this._Label3);
            this._TabColoursFontsChartGrids.Controls.Add(this._cmdGridLinesAxisColour);
            this._TabColoursFontsChartGrids.Controls.Add(this._CmdFontGridLineRADecLabels);
            this._TabColoursFontsChartGrids.Controls.Add(this._txtFontGridLineAxisLabels);
            this._TabColoursFontsChartGrids.Controls.Add(this._txtFontGridLineRADecLabels);
            this._TabColoursFontsChartGrids.Controls.Add(this._cmdGridLinesRADecColour);
            this._TabColoursFontsChartGrids.Controls.Add(this._Label40);
        }
        this._TabColoursFontsChartGrids.Location = new Point(4, 24);
        this._TabColoursFontsChartGrids.Name = "_TabColoursFontsChartGrids";
        this._TabColoursFontsChartGrids.Padding = new Padding(3);
        this._TabColoursFontsChartGrids.Size = new Size(533, 326);
        this._TabColoursFontsChartGrids.TabIndex = 1;
        this._TabColoursFontsChartGrids.Text = "Grids";
        this._TabColoursFontsChartGrids.UseVisualStyleBackColor = true;
        this._CmdFontGridLineAltAzLabels.BackColor = SystemColors.Control;
        this._CmdFontGridLineAltAzLabels.ForeColor =
            SystemColors.ControlText;
        this._CmdFontGridLineAltAzLabels.Location = new Point(138, 100);
        this._CmdFontGridLineAltAzLabels.Name = "_CmdFontGridLineAltAzLabels";
        this._CmdFontGridLineAltAzLabels.Size = new Size(52, 24);
        this._CmdFontGridLineAltAzLabels.TabIndex = 162;
        this._CmdFontGridLineAltAzLabels.TabStop = false;
        this._CmdFontGridLineAltAzLabels.Text = "Font";
        this._CmdFontGridLineAltAzLabels.UseVisualStyleBackColor = false;
        this._CmdFontGridLineAltAzLabels.Click +=
            new EventHandler(this.CmdFontGridLineAltAzLabels_Click);
        this._txtFontGridLineAltAzLabels.BackColor =
            SystemColors.Control;
        this._txtFontGridLineAltAzLabels.ForeColor = SystemColors.WindowText;
        this._txtFontGridLineAltAzLabels.Location = new Point(199, 100);
        this._txtFontGridLineAltAzLabels.Name = "_txtFontGridLineAltAzLabels";
        this._txtFontGridLineAltAzLabels.ReadOnly = true;
        this._txtFontGridLineAltAzLabels.Size = new Size(55, 22);
        this._txtFontGridLineAltAzLabels.TabIndex = 161;
        this._cmdGridLinesAltAzColour.BackColor = Color.FromArgb(192, 192, 192);
        this._cmdGridLinesAltAzColour.ForeColor = SystemColors.ControlText;
        this._cmdGridLinesAltAzColour.Location =
            new Point(83, 96);
        this._cmdGridLinesAltAzColour.Name = "_cmdGridLinesAltAzColour";
        this._cmdGridLinesAltAzColour.Size =
            new Size(48, 30);
        this._cmdGridLinesAltAzColour.TabIndex = 163;
        this._cmdGridLinesAltAzColour.TabStop = false;
        this._cmdGridLinesAltAzColour.UseVisualStyleBackColor = false;
        this._cmdGridLinesAltAzColour.Click += new EventHandler(this.cmdGridLinesAltAzColour_Click);
        this._CmdFontGridLineAxisLabels.BackColor = SystemColors.Control;
        this._CmdFontGridLineAxisLabels.ForeColor = SystemColors.ControlText;
        this._CmdFontGridLineAxisLabels.Location = new Point(139, 20);
        this._CmdFontGridLineAxisLabels.Name =
            "_CmdFontGridLineAxisLabels";
        this._CmdFontGridLineAxisLabels.Size = new Size(52, 24);
        this._CmdFontGridLineAxisLabels.TabIndex = 153;
        this._CmdFontGridLineAxisLabels.TabStop = false;
        this._CmdFontGridLineAxisLabels.Text = "Font";
        this._CmdFontGridLineAxisLabels.UseVisualStyleBackColor = false;
        this._CmdFontGridLineAxisLabels.Click +=
            new EventHandler(this.CmdChangeFont_3_Click_1);
        this._Label57.BackColor = SystemColors.Control;
        this._Label57.ForeColor = SystemColors.ControlText;
        this._Label57.Location = new Point(8, 102);
        this._Label57.Name = "_Label57";
        this._Label57.Size = new Size(56, 21);
        this._Label57.TabIndex = 164;
        this._Label57.Text = "Alt / Az:";
        this._Label3.BackColor = SystemColors.Control;
        this._Label3.ForeColor = SystemColors.ControlText;
        this._Label3.Location = new Point(8, 23);
        this._Label3.Name = "_Label3";
        this._Label3.Size = new Size(46, 21);
        this._Label3.TabIndex = 156;
        this._Label3.Text = "Axis:";
        this._cmdGridLinesAxisColour.BackColor =
            Color.FromArgb(192, 192, 192);
        this._cmdGridLinesAxisColour.ForeColor = SystemColors.ControlText;
        this._cmdGridLinesAxisColour.Location =
            new Point(83, 17);
        this._cmdGridLinesAxisColour.Name = "_cmdGridLinesAxisColour";
        this._cmdGridLinesAxisColour.Size = new Size(48, 30);
        this._cmdGridLinesAxisColour.TabIndex = 155;
        this._cmdGridLinesAxisColour.TabStop = false;
        this._cmdGridLinesAxisColour.UseVisualStyleBackColor = false;
        this._cmdGridLinesAxisColour.Click +=
            new EventHandler(this.CmdGridLinesColour_Click);
        this._CmdFontGridLineRADecLabels.BackColor = SystemColors.Control;
        this._CmdFontGridLineRADecLabels.ForeColor =
            SystemColors.ControlText;
        this._CmdFontGridLineRADecLabels.Location = new Point(138, 59);
        this._CmdFontGridLineRADecLabels.Name =
            "_CmdFontGridLineRADecLabels";
        this._CmdFontGridLineRADecLabels.Size = new Size(52, 24);
        this._CmdFontGridLineRADecLabels.TabIndex = 158;
        this._CmdFontGridLineRADecLabels.TabStop = false;
        this._CmdFontGridLineRADecLabels.Text = "Font";
        this._CmdFontGridLineRADecLabels.UseVisualStyleBackColor =
            false;
        this._CmdFontGridLineRADecLabels.Click +=
            new EventHandler(this.CmdFontGridLineRADecLabels_Click);
        this._txtFontGridLineAxisLabels.BackColor =
            SystemColors.Control;
        this._txtFontGridLineAxisLabels.ForeColor = SystemColors.WindowText;
        this._txtFontGridLineAxisLabels.Location = new Point(199, 21);
        this._txtFontGridLineAxisLabels.Name =
            "_txtFontGridLineAxisLabels";
        this._txtFontGridLineAxisLabels.ReadOnly = true;
        this._txtFontGridLineAxisLabels.Size = new Size(60, 22);
        this._txtFontGridLineAxisLabels.TabIndex = 152;
        this._txtFontGridLineRADecLabels.BackColor =
            SystemColors.Control;
        this._txtFontGridLineRADecLabels.ForeColor = SystemColors.WindowText;
        this._txtFontGridLineRADecLabels.Location = new Point(199, 60);
        this._txtFontGridLineRADecLabels.Name =
            "_txtFontGridLineRADecLabels";
        this._txtFontGridLineRADecLabels.ReadOnly = true;
        this._txtFontGridLineRADecLabels.Size = new Size(60, 22);
        this._txtFontGridLineRADecLabels.TabIndex = 157;
        this._cmdGridLinesRADecColour.BackColor =
            Color.FromArgb(192, 192, 192);
        this._cmdGridLinesRADecColour.ForeColor = SystemColors.ControlText;
        this._cmdGridLinesRADecColour.Location = new Point(83, 56);
        this._cmdGridLinesRADecColour.Name =
            "_cmdGridLinesRADecColour";
        this._cmdGridLinesRADecColour.Size = new Size(48, 30);
        this._cmdGridLinesRADecColour.TabIndex = 159;
        this._cmdGridLinesRADecColour.TabStop = false;
        this._cmdGridLinesRADecColour.UseVisualStyleBackColor =
            false;
        this._cmdGridLinesRADecColour.Click +=
            new EventHandler(this.cmdGridLinesRADecColour_Click);
        this._Label40.BackColor = SystemColors.Control;
        this._Label40.ForeColor = SystemColors.ControlText;
        this._Label40.Location = new Point(8, 62);
        this._Label40.Name = "_Label40";
        this._Label40.Size = new Size(80, 21);
        this._Label40.TabIndex = 160;
        this._Label40.Text = "RA / Dec:";
        this._TabColursFontsMilkyWay.Controls.Add(this._rbMilkyWayDrawAsArea);
        this._TabColursFontsMilkyWay.Controls.Add(this._cmdMilkyWayInnerColour);
        this._TabColursFontsMilkyWay.Controls.Add(this._rbMilkyWayDrawAsLine);
        this._TabColursFontsMilkyWay.Controls.Add(this._Label54);
        this._TabColursFontsMilkyWay.Controls.Add(this._cmdMilkyWayOuterColour);
        this._TabColursFontsMilkyWay.Controls.Add(this._cbDrawMilkyWayInnerRegion);
        this._TabColursFontsMilkyWay.Controls.Add(this._cbDrawMilkyWayOuterRegion);
        this._TabColursFontsMilkyWay.Location = new Point(4, 24);
        this._TabColursFontsMilkyWay.Name = "_TabColursFontsMilkyWay";
        this._TabColursFontsMilkyWay.Size = new Size(533, 326);
        this._TabColursFontsMilkyWay.TabIndex = 2;
        this._TabColursFontsMilkyWay.Text = "Milky Way";
        this._TabColursFontsMilkyWay.UseVisualStyleBackColor = true;
        this._rbMilkyWayDrawAsArea.AutoSize = true;
        this._rbMilkyWayDrawAsArea.Location = new Point(202, 88);
        this._rbMilkyWayDrawAsArea.Name = "_rbMilkyWayDrawAsArea";
        this._rbMilkyWayDrawAsArea.Size = new Size(89, 20);
        this._rbMilkyWayDrawAsArea.TabIndex = 167;
        this._rbMilkyWayDrawAsArea.Text = "Filled area";
        this._rbMilkyWayDrawAsArea.UseVisualStyleBackColor = true;
        this._rbMilkyWayDrawAsArea.CheckedChanged +=
            new EventHandler(this.rbMilkyWayDrawAsArea_CheckedChanged);
        this._cmdMilkyWayInnerColour.BackColor = Color.FromArgb(192, 192, 192);
        this._cmdMilkyWayInnerColour.ForeColor = SystemColors.ControlText;
        this._cmdMilkyWayInnerColour.Location =
            new Point(153, 10);
        this._cmdMilkyWayInnerColour.Name = "_cmdMilkyWayInnerColour";
        this._cmdMilkyWayInnerColour.Size =
            new Size(48, 30);
        this._cmdMilkyWayInnerColour.TabIndex = 161;
        this._cmdMilkyWayInnerColour.TabStop = false;
        this._cmdMilkyWayInnerColour.UseVisualStyleBackColor = false;
        this._cmdMilkyWayInnerColour.Click +=
            new EventHandler(this.cmdMilkyWayInnerColour_Click);
        this._rbMilkyWayDrawAsLine.AutoSize = true;
        this._rbMilkyWayDrawAsLine.Checked = true;
        this._rbMilkyWayDrawAsLine.Location = new Point(151, 88);
        this._rbMilkyWayDrawAsLine.Name = "_rbMilkyWayDrawAsLine";
        this._rbMilkyWayDrawAsLine.Size = new Size(50, 20);
        this._rbMilkyWayDrawAsLine.TabIndex = 166;
        this._rbMilkyWayDrawAsLine.TabStop = true;
        this._rbMilkyWayDrawAsLine.Text = "Line";
        this._rbMilkyWayDrawAsLine.UseVisualStyleBackColor = true;
        this._rbMilkyWayDrawAsLine.CheckedChanged +=
            new EventHandler(this.rbMilkyWayDrawAsLine_CheckedChanged);
        this._Label54.BackColor = SystemColors.Control;
        this._Label54.ForeColor = SystemColors.ControlText;
        this._Label54.Location = new Point(16, 90);
        this._Label54.Name = "_Label54";
        this._Label54.Size = new Size(137, 21);
        this._Label54.TabIndex = 165;
        this._Label54.Text = "Draw Milky Way as";
        this._Label54.Click += new EventHandler(this.Label54_Click);
        this._cmdMilkyWayOuterColour.BackColor = Color.FromArgb(192, 192, 192);
        this._cmdMilkyWayOuterColour.ForeColor = SystemColors.ControlText;
        this._cmdMilkyWayOuterColour.Location =
            new Point(153, 46);
        this._cmdMilkyWayOuterColour.Name = "_cmdMilkyWayOuterColour";
        this._cmdMilkyWayOuterColour.Size =
            new Size(48, 30);
        this._cmdMilkyWayOuterColour.TabIndex = 163;
        this._cmdMilkyWayOuterColour.TabStop = false;
        this._cmdMilkyWayOuterColour.UseVisualStyleBackColor = false;
        this._cmdMilkyWayOuterColour.Click +=
            new EventHandler(this.cmdMilkyWayOuterColour_Click);
        this._cbDrawMilkyWayInnerRegion.AutoSize = true;
        this._cbDrawMilkyWayInnerRegion.Location =
            new Point(19, 15);
        this._cbDrawMilkyWayInnerRegion.Name =
            "_cbDrawMilkyWayInnerRegion";
        this._cbDrawMilkyWayInnerRegion.Size = new Size(130, 20);
        this._cbDrawMilkyWayInnerRegion.TabIndex = 168;
        this._cbDrawMilkyWayInnerRegion.Text = "Draw inner region";
        this._cbDrawMilkyWayInnerRegion.UseVisualStyleBackColor = true;
        this._cbDrawMilkyWayInnerRegion.CheckedChanged +=
            new EventHandler(this.cbDrawMilkyWayInnerRegion_CheckedChanged);
        this._cbDrawMilkyWayOuterRegion.AutoSize = true;
        this._cbDrawMilkyWayOuterRegion.Location =
            new Point(19, 52);
        this._cbDrawMilkyWayOuterRegion.Name =
            "_cbDrawMilkyWayOuterRegion";
        this._cbDrawMilkyWayOuterRegion.Size = new Size(131, 20);
        this._cbDrawMilkyWayOuterRegion.TabIndex = 169;
        this._cbDrawMilkyWayOuterRegion.Text = "Draw outer region";
        this._cbDrawMilkyWayOuterRegion.UseVisualStyleBackColor = true;
        this._cbDrawMilkyWayOuterRegion.CheckedChanged +=
            new EventHandler(this.cbDrawMilkyWayOuterRegion_CheckedChanged);
        {
            this.TabColousFontsAltAzCharts.Controls.Add(this.btnAltAzColourLabels);
            this.TabColousFontsAltAzCharts.Controls.Add(this.btnAltAzColourNight);
            this.TabColousFontsAltAzCharts.Controls.Add(this.btnAltAzColourGradientEnd);
            this.TabColousFontsAltAzCharts.Controls.Add(this.btnAltAzColourGradientStart);
            this.TabColousFontsAltAzCharts.Controls.Add(this.btnAltAzColour3DBorder);
            this.TabColousFontsAltAzCharts.Controls.Add(this.btnAltAzColourDataLines);
            this.TabColousFontsAltAzCharts.Controls.Add(this.btnAltAzColourBackground);
            this.TabColousFontsAltAzCharts.Controls.Add(this.picAltAzDemo);
            this.TabColousFontsAltAzCharts.Controls.Add(this.label8);
            this.TabColousFontsAltAzCharts.Controls.Add(this.label7);
            this.TabColousFontsAltAzCharts.Controls.Add(this.label6);
            this.TabColousFontsAltAzCharts.Controls.Add(this.label5);
            this.TabColousFontsAltAzCharts.Controls.Add(this.label4);
            this.TabColousFontsAltAzCharts.Controls.Add(this.label3);
            this.TabColousFontsAltAzCharts.Controls.Add(this.label2);
            this.TabColousFontsAltAzCharts.Controls.Add(this.labelAz1);
            this.TabColousFontsAltAzCharts.Controls.Add(this.btnAltAzColourBorderLine);
        }
        this.TabColousFontsAltAzCharts.Location = new Point(4, 24);
        this.TabColousFontsAltAzCharts.Name =
            "TabColousFontsAltAzCharts";
        this.TabColousFontsAltAzCharts.Size = new Size(533, 326);
        this.TabColousFontsAltAzCharts.TabIndex = 3;
        this.TabColousFontsAltAzCharts.Text = "Alt / Az Charts";
        this.TabColousFontsAltAzCharts.UseVisualStyleBackColor = true;
        this.btnAltAzColourLabels.BackColor = Color.FromArgb(192, 192, 192);
        this.btnAltAzColourLabels.ForeColor = SystemColors.ControlText;
        this.btnAltAzColourLabels.Location =
            new Point(415, 102);
        this.btnAltAzColourLabels.Name = "btnAltAzColourLabels";
        this.btnAltAzColourLabels.Size =
            new Size(48, 30);
        this.btnAltAzColourLabels.TabIndex = 77;
        this.btnAltAzColourLabels.TabStop = false;
        this.btnAltAzColourLabels.UseVisualStyleBackColor = false;
        this.btnAltAzColourLabels.Click +=
            new EventHandler(this.btnAltAzColourLabels_Click);
        this.btnAltAzColourNight.BackColor =
            Color.FromArgb(192, 192, 192);
        this.btnAltAzColourNight.ForeColor = SystemColors.ControlText;
        this.btnAltAzColourNight.Location = new Point(415, 71);
        this.btnAltAzColourNight.Name = "btnAltAzColourNight";
        this.btnAltAzColourNight.Size = new Size(48, 30);
        this.btnAltAzColourNight.TabIndex = 76;
        this.btnAltAzColourNight.TabStop = false;
        this.btnAltAzColourNight.UseVisualStyleBackColor = false;
        this.btnAltAzColourNight.Click += new EventHandler(this.btnAltAzColourNight_Click);
        this.btnAltAzColourGradientEnd.BackColor =
            Color.FromArgb(192, 192, 192);
        this.btnAltAzColourGradientEnd.ForeColor = SystemColors.ControlText;
        this.btnAltAzColourGradientEnd.Location = new Point(182, 101);
        this.btnAltAzColourGradientEnd.Name = "btnAltAzColourGradientEnd";
        this.btnAltAzColourGradientEnd.Size = new Size(48, 30);
        this.btnAltAzColourGradientEnd.TabIndex = 75;
        this.btnAltAzColourGradientEnd.TabStop = false;
        this.btnAltAzColourGradientEnd.UseVisualStyleBackColor = false;
        this.btnAltAzColourGradientEnd.Click +=
            new EventHandler(this.btnAltAzColourGradientEnd_Click);
        this.btnAltAzColourGradientStart.BackColor = Color.FromArgb(192, 192, 192);
        this.btnAltAzColourGradientStart.ForeColor = SystemColors.ControlText;
        this.btnAltAzColourGradientStart.Location = new Point(182, 72);
        this.btnAltAzColourGradientStart.Name =
            "btnAltAzColourGradientStart";
        this.btnAltAzColourGradientStart.Size = new Size(48, 30);
        this.btnAltAzColourGradientStart.TabIndex = 74;
        this.btnAltAzColourGradientStart.TabStop = false;
        this.btnAltAzColourGradientStart.UseVisualStyleBackColor = false;
        this.btnAltAzColourGradientStart.Click +=
            new EventHandler(this.btnAltAzColourGradientStart_Click);
        this.btnAltAzColour3DBorder.BackColor = Color.FromArgb(192, 192, 192);
        this.btnAltAzColour3DBorder.ForeColor = SystemColors.ControlText;
        this.btnAltAzColour3DBorder.Location = new Point(415, 42);
        this.btnAltAzColour3DBorder.Name = "btnAltAzColour3DBorder";
        this.btnAltAzColour3DBorder.Size = new Size(48, 30);
        this.btnAltAzColour3DBorder.TabIndex = 73;
        this.btnAltAzColour3DBorder.TabStop = false;
        this.btnAltAzColour3DBorder.UseVisualStyleBackColor = false;
        this.btnAltAzColour3DBorder.Click +=
            new EventHandler(this.btnAltAzColour3DBorder_Click);
        this.btnAltAzColourDataLines.BackColor = Color.FromArgb(192, 192, 192);
        this.btnAltAzColourDataLines.ForeColor = SystemColors.ControlText;
        this.btnAltAzColourDataLines.Location = new Point(415, 12);
        this.btnAltAzColourDataLines.Name = "btnAltAzColourDataLines";
        this.btnAltAzColourDataLines.Size = new Size(48, 30);
        this.btnAltAzColourDataLines.TabIndex = 72;
        this.btnAltAzColourDataLines.TabStop = false;
        this.btnAltAzColourDataLines.UseVisualStyleBackColor = false;
        this.btnAltAzColourDataLines.Click +=
            new EventHandler(this.btnAltAzColourDataLines_Click);
        this.btnAltAzColourBackground.BackColor = Color.FromArgb(192, 192, 192);
        this.btnAltAzColourBackground.ForeColor = SystemColors.ControlText;
        this.btnAltAzColourBackground.Location = new Point(182, 42);
        this.btnAltAzColourBackground.Name =
            "btnAltAzColourBackground";
        this.btnAltAzColourBackground.Size = new Size(48, 30);
        this.btnAltAzColourBackground.TabIndex = 71;
        this.btnAltAzColourBackground.TabStop = false;
        this.btnAltAzColourBackground.UseVisualStyleBackColor = false;
        this.btnAltAzColourBackground.Click +=
            new EventHandler(this.btnAltAzColourBackground_Click);
        this.picAltAzDemo.BorderStyle = BorderStyle.FixedSingle;
        this.picAltAzDemo.Location = new Point(12, 138);
        this.picAltAzDemo.Name = "picAltAzDemo";
        this.picAltAzDemo.Size = new Size(500, 184);
        this.picAltAzDemo.TabIndex = 70;
        this.picAltAzDemo.TabStop = false;
        this.label8.BackColor = SystemColors.Control;
        this.label8.ForeColor = SystemColors.ControlText;
        this.label8.Location = new Point(273, 109);
        this.label8.Name = "label8";
        this.label8.Size = new Size(138, 21);
        this.label8.TabIndex = 69;
        this.label8.Text = "Altitude Labels:";
        this.label7.BackColor = SystemColors.Control;
        this.label7.ForeColor = SystemColors.ControlText;
        this.label7.Location = new Point(12, 46);
        this.label7.Name = "label7";
        this.label7.Size = new Size(138, 21);
        this.label7.TabIndex = 68;
        this.label7.Text = "Data Background:";
        this.label6.BackColor = SystemColors.Control;
        this.label6.ForeColor = SystemColors.ControlText;
        this.label6.Location = new Point(273, 17);
        this.label6.Name = "label6";
        this.label6.Size = new Size(138, 21);
        this.label6.TabIndex = 67;
        this.label6.Text = "Data Bars / Lines:";
        this.label5.BackColor = SystemColors.Control;
        this.label5.ForeColor = SystemColors.ControlText;
        this.label5.Location = new Point(273, 46);
        this.label5.Name = "label5";
        this.label5.Size = new Size(138, 21);
        this.label5.TabIndex = 66;
        this.label5.Text = "3D Border:";
        this.label4.BackColor = SystemColors.Control;
        this.label4.ForeColor = SystemColors.ControlText;
        this.label4.Location = new Point(12, 80);
        this.label4.Name = "label4";
        this.label4.Size = new Size(167, 21);
        this.label4.TabIndex = 65;
        this.label4.Text = "Background gradient start:";
        this.label3.BackColor = SystemColors.Control;
        this.label3.ForeColor = SystemColors.ControlText;
        this.label3.Location = new Point(12, 109);
        this.label3.Name = "label3";
        this.label3.Size = new Size(167, 21);
        this.label3.TabIndex = 64;
        this.label3.Text = "Background gradient end:";
        this.label2.BackColor = SystemColors.Control;
        this.label2.ForeColor = SystemColors.ControlText;
        this.label2.Location = new Point(273, 78);
        this.label2.Name = "label2";
        this.label2.Size = new Size(138, 21);
        this.label2.TabIndex = 63;
        this.label2.Text = "Night (sun set to rise):";
        this.labelAz1.BackColor = SystemColors.Control;
        this.labelAz1.ForeColor = SystemColors.ControlText;
        this.labelAz1.Location = new Point(9, 17);
        this.labelAz1.Name = "labelAz1";
        this.labelAz1.Size = new Size(138, 21);
        this.labelAz1.TabIndex = 62;
        this.labelAz1.Text = "Border Line and text:";
        this.labelAz1.Click += new EventHandler(this.label1_Click);
        this.btnAltAzColourBorderLine.BackColor = Color.FromArgb(192, 192, 192);
        this.btnAltAzColourBorderLine.ForeColor = SystemColors.ControlText;
        this.btnAltAzColourBorderLine.Location = new Point(182, 12);
        this.btnAltAzColourBorderLine.Name = "btnAltAzColourBorderLine";
        this.btnAltAzColourBorderLine.Size = new Size(48, 30);
        this.btnAltAzColourBorderLine.TabIndex = 61;
        this.btnAltAzColourBorderLine.TabStop = false;
        this.btnAltAzColourBorderLine.UseVisualStyleBackColor = false;
        this.btnAltAzColourBorderLine.Click +=
            new EventHandler(this.btnAltAzColourBorderLine_Click);
        this._Label6.AutoSize = true;
        this._Label6.Location = new Point(569, 17);
        this._Label6.Name = "_Label6";
        this._Label6.Size = new Size(257, 16);
        this._Label6.TabIndex = 142;
        this._Label6.Text = "Example using specified colours and fonts";
        this._picColourDemo.BorderStyle = BorderStyle.FixedSingle;
        this._picColourDemo.Location = new Point(572, 37);
        this._picColourDemo.Name = "_picColourDemo";
        this._picColourDemo.Size = new Size(254, 329);
        this._picColourDemo.TabIndex = 141;
        this._picColourDemo.TabStop = false;
        {
            this._TabNGCFilter.BackColor = Color.Transparent;
            this._TabNGCFilter.Controls.Add(this._gbShowNGCICBoth);
            this._TabNGCFilter.Controls.Add(this._Frame8);
            this._TabNGCFilter.Controls.Add(this._gbShowNGCMagThreshold);
            this._TabNGCFilter.Controls.Add(this._gbShowNGCSizeThreshold);
            this._TabNGCFilter.Controls.Add(this._Frame5);
            this._TabNGCFilter.Controls.Add(this._gbShowNGCTypes);
        }
        this._TabNGCFilter.Location = new Point(4, 25);
        this._TabNGCFilter.Name = "_TabNGCFilter";
        this._TabNGCFilter.Size = new Size(866, 374);
        this._TabNGCFilter.TabIndex = 3;
        this._TabNGCFilter.Text = "NGC/IC Filter";
        this._TabNGCFilter.UseVisualStyleBackColor = true;
        {
            this._gbShowNGCICBoth.BackColor = SystemColors.Control;
            this._gbShowNGCICBoth.Controls.Add(this._rgNGCFilterShownNGCandIC);
            this._gbShowNGCICBoth.Controls.Add(this._rgNGCFilterShownICOnly);
            this._gbShowNGCICBoth.Controls.Add(this._rgNGCFilterShownNGCOnly);
        }
        this._gbShowNGCICBoth.ForeColor = SystemColors.ControlText;
        this._gbShowNGCICBoth.Location = new Point(13, 8);
        this._gbShowNGCICBoth.Name = "_gbShowNGCICBoth";
        this._gbShowNGCICBoth.Size = new Size(464, 50);
        this._gbShowNGCICBoth.TabIndex = 28;
        this._gbShowNGCICBoth.TabStop = false;
        this._gbShowNGCICBoth.Text = "Show NGC or IC or Both on star charts";
        this._rgNGCFilterShownNGCandIC.AutoSize = true;
        this._rgNGCFilterShownNGCandIC.Location = new Point(152, 23);
        this._rgNGCFilterShownNGCandIC.Name = "_rgNGCFilterShownNGCandIC";
        this._rgNGCFilterShownNGCandIC.Size = new Size(52, 20);
        this._rgNGCFilterShownNGCandIC.TabIndex = 2;
        this._rgNGCFilterShownNGCandIC.TabStop = true;
        this._rgNGCFilterShownNGCandIC.Text = "Both";
        this._rgNGCFilterShownNGCandIC.UseVisualStyleBackColor = true;
        this._rgNGCFilterShownICOnly.AutoSize = true;
        this._rgNGCFilterShownICOnly.Location = new Point(90, 23);
        this._rgNGCFilterShownICOnly.Name = "_rgNGCFilterShownICOnly";
        this._rgNGCFilterShownICOnly.Size = new Size(37, 20);
        this._rgNGCFilterShownICOnly.TabIndex = 1;
        this._rgNGCFilterShownICOnly.TabStop = true;
        this._rgNGCFilterShownICOnly.Text = "IC";
        this._rgNGCFilterShownICOnly.UseVisualStyleBackColor = true;
        this._rgNGCFilterShownNGCOnly.AutoSize = true;
        this._rgNGCFilterShownNGCOnly.Location = new Point(14, 23);
        this._rgNGCFilterShownNGCOnly.Name = "_rgNGCFilterShownNGCOnly";
        this._rgNGCFilterShownNGCOnly.Size = new Size(54, 20);
        this._rgNGCFilterShownNGCOnly.TabIndex = 0;
        this._rgNGCFilterShownNGCOnly.TabStop = true;
        this._rgNGCFilterShownNGCOnly.Text = "NGC";
        this._rgNGCFilterShownNGCOnly.UseVisualStyleBackColor = true;
        {
            this._Frame8.BackColor = SystemColors.Control;
            this._Frame8.Controls.Add(this._txtEstimateICPcnt);
            this._Frame8.Controls.Add(this._txtEstimateICTotal);
            this._Frame8.Controls.Add(this._Label69);
            this._Frame8.Controls.Add(this._Label70);
            this._Frame8.Controls.Add(this._txtEstimateNGCPcnt);
            this._Frame8.Controls.Add(this._txtEstimateNGCTotal);
            this._Frame8.Controls.Add(this._Label67);
        }
    }
}
