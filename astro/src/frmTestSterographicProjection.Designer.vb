Namespace astro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTestSterographicProjection
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Yoffset90Alt = New System.Windows.Forms.TextBox()
        Me.tb90DegreesYoffset = New System.Windows.Forms.TrackBar()
        Me.lblFOVdegrees = New System.Windows.Forms.Label()
        Me.txtFOVdegrees = New System.Windows.Forms.TextBox()
        Me.tbFOVDegrees = New System.Windows.Forms.TrackBar()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAltCentral = New System.Windows.Forms.TextBox()
        Me.tbAltCentral = New System.Windows.Forms.TrackBar()
        Me.txtR = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbR = New System.Windows.Forms.TrackBar()
        Me.chkShowLabels = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAz = New System.Windows.Forms.TextBox()
        Me.txtAlt = New System.Windows.Forms.TextBox()
        Me.txtY = New System.Windows.Forms.TextBox()
        Me.txtX = New System.Windows.Forms.TextBox()
        Me.btnDrawChart = New System.Windows.Forms.Button()
        Me.pbChart = New System.Windows.Forms.PictureBox()
        Me.txtMsg = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.tb90DegreesYoffset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbFOVDegrees, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbAltCentral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Yoffset90Alt)
        Me.GroupBox1.Controls.Add(Me.tb90DegreesYoffset)
        Me.GroupBox1.Controls.Add(Me.lblFOVdegrees)
        Me.GroupBox1.Controls.Add(Me.txtFOVdegrees)
        Me.GroupBox1.Controls.Add(Me.tbFOVDegrees)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtAltCentral)
        Me.GroupBox1.Controls.Add(Me.tbAltCentral)
        Me.GroupBox1.Controls.Add(Me.txtR)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.tbR)
        Me.GroupBox1.Controls.Add(Me.chkShowLabels)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtAz)
        Me.GroupBox1.Controls.Add(Me.txtAlt)
        Me.GroupBox1.Controls.Add(Me.txtY)
        Me.GroupBox1.Controls.Add(Me.txtX)
        Me.GroupBox1.Controls.Add(Me.btnDrawChart)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1076, 68)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Parameters"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(902, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "90 offset"
        '
        'Yoffset90Alt
        '
        Me.Yoffset90Alt.Location = New System.Drawing.Point(909, 35)
        Me.Yoffset90Alt.Name = "Yoffset90Alt"
        Me.Yoffset90Alt.ReadOnly = True
        Me.Yoffset90Alt.Size = New System.Drawing.Size(40, 20)
        Me.Yoffset90Alt.TabIndex = 18
        '
        'tb90DegreesYoffset
        '
        Me.tb90DegreesYoffset.AutoSize = False
        Me.tb90DegreesYoffset.Location = New System.Drawing.Point(970, 16)
        Me.tb90DegreesYoffset.Maximum = 1000
        Me.tb90DegreesYoffset.Minimum = 50
        Me.tb90DegreesYoffset.Name = "tb90DegreesYoffset"
        Me.tb90DegreesYoffset.Size = New System.Drawing.Size(100, 45)
        Me.tb90DegreesYoffset.TabIndex = 17
        Me.tb90DegreesYoffset.TickFrequency = 10
        Me.tb90DegreesYoffset.Value = 857
        '
        'lblFOVdegrees
        '
        Me.lblFOVdegrees.AutoSize = True
        Me.lblFOVdegrees.Location = New System.Drawing.Point(725, 17)
        Me.lblFOVdegrees.Name = "lblFOVdegrees"
        Me.lblFOVdegrees.Size = New System.Drawing.Size(69, 13)
        Me.lblFOVdegrees.TabIndex = 16
        Me.lblFOVdegrees.Text = "FOV degrees"
        '
        'txtFOVdegrees
        '
        Me.txtFOVdegrees.Location = New System.Drawing.Point(732, 35)
        Me.txtFOVdegrees.Name = "txtFOVdegrees"
        Me.txtFOVdegrees.ReadOnly = True
        Me.txtFOVdegrees.Size = New System.Drawing.Size(40, 20)
        Me.txtFOVdegrees.TabIndex = 15
        '
        'tbFOVDegrees
        '
        Me.tbFOVDegrees.AutoSize = False
        Me.tbFOVDegrees.Location = New System.Drawing.Point(778, 17)
        Me.tbFOVDegrees.Maximum = 180
        Me.tbFOVDegrees.Minimum = 10
        Me.tbFOVDegrees.Name = "tbFOVDegrees"
        Me.tbFOVDegrees.Size = New System.Drawing.Size(100, 45)
        Me.tbFOVDegrees.TabIndex = 14
        Me.tbFOVDegrees.TickFrequency = 10
        Me.tbFOVDegrees.Value = 90
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(489, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Alt Central"
        '
        'txtAltCentral
        '
        Me.txtAltCentral.Location = New System.Drawing.Point(496, 35)
        Me.txtAltCentral.Name = "txtAltCentral"
        Me.txtAltCentral.ReadOnly = True
        Me.txtAltCentral.Size = New System.Drawing.Size(40, 20)
        Me.txtAltCentral.TabIndex = 12
        '
        'tbAltCentral
        '
        Me.tbAltCentral.AutoSize = False
        Me.tbAltCentral.Location = New System.Drawing.Point(560, 14)
        Me.tbAltCentral.Maximum = 90
        Me.tbAltCentral.Name = "tbAltCentral"
        Me.tbAltCentral.Size = New System.Drawing.Size(157, 45)
        Me.tbAltCentral.TabIndex = 11
        '
        'txtR
        '
        Me.txtR.Location = New System.Drawing.Point(264, 37)
        Me.txtR.Name = "txtR"
        Me.txtR.ReadOnly = True
        Me.txtR.Size = New System.Drawing.Size(34, 20)
        Me.txtR.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(271, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "R:"
        '
        'tbR
        '
        Me.tbR.AutoSize = False
        Me.tbR.Location = New System.Drawing.Point(304, 18)
        Me.tbR.Maximum = 1000
        Me.tbR.Minimum = 1
        Me.tbR.Name = "tbR"
        Me.tbR.Size = New System.Drawing.Size(178, 45)
        Me.tbR.TabIndex = 8
        Me.tbR.TickFrequency = 10
        Me.tbR.Value = 418
        '
        'chkShowLabels
        '
        Me.chkShowLabels.AutoSize = True
        Me.chkShowLabels.Checked = True
        Me.chkShowLabels.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowLabels.Location = New System.Drawing.Point(10, 46)
        Me.chkShowLabels.Name = "chkShowLabels"
        Me.chkShowLabels.Size = New System.Drawing.Size(87, 17)
        Me.chkShowLabels.TabIndex = 7
        Me.chkShowLabels.Text = "Show Labels"
        Me.chkShowLabels.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(103, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Alt/Az:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(103, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "X/Y:"
        '
        'txtAz
        '
        Me.txtAz.Location = New System.Drawing.Point(194, 43)
        Me.txtAz.Name = "txtAz"
        Me.txtAz.ReadOnly = True
        Me.txtAz.Size = New System.Drawing.Size(43, 20)
        Me.txtAz.TabIndex = 4
        '
        'txtAlt
        '
        Me.txtAlt.Location = New System.Drawing.Point(145, 43)
        Me.txtAlt.Name = "txtAlt"
        Me.txtAlt.ReadOnly = True
        Me.txtAlt.Size = New System.Drawing.Size(43, 20)
        Me.txtAlt.TabIndex = 3
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(194, 16)
        Me.txtY.Name = "txtY"
        Me.txtY.ReadOnly = True
        Me.txtY.Size = New System.Drawing.Size(43, 20)
        Me.txtY.TabIndex = 2
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(145, 17)
        Me.txtX.Name = "txtX"
        Me.txtX.ReadOnly = True
        Me.txtX.Size = New System.Drawing.Size(43, 20)
        Me.txtX.TabIndex = 1
        '
        'btnDrawChart
        '
        Me.btnDrawChart.Location = New System.Drawing.Point(6, 19)
        Me.btnDrawChart.Name = "btnDrawChart"
        Me.btnDrawChart.Size = New System.Drawing.Size(91, 23)
        Me.btnDrawChart.TabIndex = 0
        Me.btnDrawChart.Text = "Draw"
        Me.btnDrawChart.UseVisualStyleBackColor = True
        '
        'pbChart
        '
        Me.pbChart.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbChart.BackColor = System.Drawing.Color.Black
        Me.pbChart.Location = New System.Drawing.Point(14, 81)
        Me.pbChart.Name = "pbChart"
        Me.pbChart.Size = New System.Drawing.Size(1071, 461)
        Me.pbChart.TabIndex = 1
        Me.pbChart.TabStop = False
        '
        'txtMsg
        '
        Me.txtMsg.Location = New System.Drawing.Point(14, 81)
        Me.txtMsg.Multiline = True
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.Size = New System.Drawing.Size(151, 149)
        Me.txtMsg.TabIndex = 2
        Me.txtMsg.Visible = False
        '
        'frmTestSterographicProjection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1097, 545)
        Me.Controls.Add(Me.txtMsg)
        Me.Controls.Add(Me.pbChart)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmTestSterographicProjection"
        Me.Text = "Sterographic Projection"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.tb90DegreesYoffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbFOVDegrees, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbAltCentral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pbChart As System.Windows.Forms.PictureBox
    Friend WithEvents txtMsg As System.Windows.Forms.TextBox
    Friend WithEvents btnDrawChart As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAz As System.Windows.Forms.TextBox
    Friend WithEvents txtAlt As System.Windows.Forms.TextBox
    Friend WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents txtX As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbR As System.Windows.Forms.TrackBar
    Friend WithEvents chkShowLabels As System.Windows.Forms.CheckBox
    Friend WithEvents txtR As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAltCentral As System.Windows.Forms.TextBox
    Friend WithEvents tbAltCentral As System.Windows.Forms.TrackBar
    Friend WithEvents tbFOVDegrees As System.Windows.Forms.TrackBar
    Friend WithEvents lblFOVdegrees As System.Windows.Forms.Label
    Friend WithEvents txtFOVdegrees As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Yoffset90Alt As System.Windows.Forms.TextBox
    Friend WithEvents tb90DegreesYoffset As System.Windows.Forms.TrackBar
End Class
End Namespace
