Namespace astro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTestConstChart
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gbParams = New System.Windows.Forms.GroupBox()
        Me.dgvConstellations = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSpanRA0HR = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnDraw = New System.Windows.Forms.Button()
        Me.txtRAMax = New System.Windows.Forms.TextBox()
        Me.txtRAMin = New System.Windows.Forms.TextBox()
        Me.txtDecMax = New System.Windows.Forms.TextBox()
        Me.txtDecMin = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtYPolar = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pbChart = New System.Windows.Forms.PictureBox()
        Me.DataSetConstellations = New System.Data.DataSet()
        Me.gbParams.SuspendLayout()
        CType(Me.dgvConstellations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSetConstellations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbParams
        '
        Me.gbParams.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbParams.Controls.Add(Me.dgvConstellations)
        Me.gbParams.Controls.Add(Me.Label5)
        Me.gbParams.Controls.Add(Me.txtSpanRA0HR)
        Me.gbParams.Controls.Add(Me.Label4)
        Me.gbParams.Controls.Add(Me.btnDraw)
        Me.gbParams.Controls.Add(Me.txtRAMax)
        Me.gbParams.Controls.Add(Me.txtRAMin)
        Me.gbParams.Controls.Add(Me.txtDecMax)
        Me.gbParams.Controls.Add(Me.txtDecMin)
        Me.gbParams.Controls.Add(Me.Label3)
        Me.gbParams.Controls.Add(Me.Label2)
        Me.gbParams.Controls.Add(Me.txtYPolar)
        Me.gbParams.Controls.Add(Me.Label1)
        Me.gbParams.Location = New System.Drawing.Point(3, -1)
        Me.gbParams.Margin = New System.Windows.Forms.Padding(4)
        Me.gbParams.Name = "gbParams"
        Me.gbParams.Padding = New System.Windows.Forms.Padding(4)
        Me.gbParams.Size = New System.Drawing.Size(864, 104)
        Me.gbParams.TabIndex = 0
        Me.gbParams.TabStop = False
        Me.gbParams.Text = "Parameters"
        '
        'dgvConstellations
        '
        Me.dgvConstellations.AllowUserToAddRows = False
        Me.dgvConstellations.AllowUserToDeleteRows = False
        Me.dgvConstellations.AllowUserToResizeRows = False
        Me.dgvConstellations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgvConstellations.ColumnHeadersHeight = 25
        Me.dgvConstellations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvConstellations.EnableHeadersVisualStyles = False
        Me.dgvConstellations.Location = New System.Drawing.Point(504, 13)
        Me.dgvConstellations.MultiSelect = False
        Me.dgvConstellations.Name = "dgvConstellations"
        Me.dgvConstellations.ReadOnly = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvConstellations.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvConstellations.Size = New System.Drawing.Size(309, 91)
        Me.dgvConstellations.TabIndex = 60
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(222, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(116, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "-20 to 30, -60 to -20"
        '
        'txtSpanRA0HR
        '
        Me.txtSpanRA0HR.Location = New System.Drawing.Point(446, 27)
        Me.txtSpanRA0HR.Name = "txtSpanRA0HR"
        Me.txtSpanRA0HR.Size = New System.Drawing.Size(31, 22)
        Me.txtSpanRA0HR.TabIndex = 10
        Me.txtSpanRA0HR.Text = "N"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(341, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Span RA 0HR?"
        '
        'btnDraw
        '
        Me.btnDraw.Location = New System.Drawing.Point(225, 51)
        Me.btnDraw.Name = "btnDraw"
        Me.btnDraw.Size = New System.Drawing.Size(91, 30)
        Me.btnDraw.TabIndex = 8
        Me.btnDraw.Text = "Draw"
        Me.btnDraw.UseVisualStyleBackColor = True
        '
        'txtRAMax
        '
        Me.txtRAMax.Location = New System.Drawing.Point(166, 55)
        Me.txtRAMax.Name = "txtRAMax"
        Me.txtRAMax.Size = New System.Drawing.Size(50, 22)
        Me.txtRAMax.TabIndex = 7
        Me.txtRAMax.Text = "6"
        '
        'txtRAMin
        '
        Me.txtRAMin.Location = New System.Drawing.Point(110, 55)
        Me.txtRAMin.Name = "txtRAMin"
        Me.txtRAMin.Size = New System.Drawing.Size(50, 22)
        Me.txtRAMin.TabIndex = 6
        Me.txtRAMin.Text = "2"
        '
        'txtDecMax
        '
        Me.txtDecMax.Location = New System.Drawing.Point(166, 27)
        Me.txtDecMax.Name = "txtDecMax"
        Me.txtDecMax.Size = New System.Drawing.Size(50, 22)
        Me.txtDecMax.TabIndex = 5
        Me.txtDecMax.Text = "60"
        '
        'txtDecMin
        '
        Me.txtDecMin.Location = New System.Drawing.Point(110, 27)
        Me.txtDecMin.Name = "txtDecMin"
        Me.txtDecMin.Size = New System.Drawing.Size(50, 22)
        Me.txtDecMin.TabIndex = 4
        Me.txtDecMin.Text = "20"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "RA Min / Max:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Dec Min / Max:"
        '
        'txtYPolar
        '
        Me.txtYPolar.Location = New System.Drawing.Point(402, 55)
        Me.txtYPolar.Name = "txtYPolar"
        Me.txtYPolar.ReadOnly = True
        Me.txtYPolar.Size = New System.Drawing.Size(74, 22)
        Me.txtYPolar.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(341, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Y Polar:"
        '
        'pbChart
        '
        Me.pbChart.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbChart.BackColor = System.Drawing.Color.Black
        Me.pbChart.Location = New System.Drawing.Point(3, 110)
        Me.pbChart.Name = "pbChart"
        Me.pbChart.Size = New System.Drawing.Size(860, 407)
        Me.pbChart.TabIndex = 1
        Me.pbChart.TabStop = False
        '
        'DataSetConstellations
        '
        Me.DataSetConstellations.DataSetName = "NewDataSet"
        '
        'frmTestConstChart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(868, 522)
        Me.Controls.Add(Me.pbChart)
        Me.Controls.Add(Me.gbParams)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTestConstChart"
        Me.Text = "Test Constellation Chart"
        Me.gbParams.ResumeLayout(False)
        Me.gbParams.PerformLayout()
        CType(Me.dgvConstellations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbChart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSetConstellations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gbParams As System.Windows.Forms.GroupBox
    Friend WithEvents pbChart As System.Windows.Forms.PictureBox
    Friend WithEvents btnDraw As System.Windows.Forms.Button
    Friend WithEvents txtRAMax As System.Windows.Forms.TextBox
    Friend WithEvents txtRAMin As System.Windows.Forms.TextBox
    Friend WithEvents txtDecMax As System.Windows.Forms.TextBox
    Friend WithEvents txtDecMin As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtYPolar As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSpanRA0HR As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dgvConstellations As System.Windows.Forms.DataGridView
    Friend WithEvents DataSetConstellations As System.Data.DataSet
End Class
End Namespace
