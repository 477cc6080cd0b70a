Namespace astro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmConstViewFindConstObj
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TxtObjectConst As System.Windows.Forms.TextBox
    Friend WithEvents cmdLOV As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents TxtObjectNbr As System.Windows.Forms.TextBox
    Friend WithEvents cmbObjectType As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConstViewFindConstObj))
        Me.TxtObjectConst = New System.Windows.Forms.TextBox()
        Me.cmdLOV = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.TxtObjectNbr = New System.Windows.Forms.TextBox()
        Me.cmbObjectType = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'TxtObjectConst
        '
        Me.TxtObjectConst.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtObjectConst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtObjectConst.Location = New System.Drawing.Point(100, 63)
        Me.TxtObjectConst.Name = "TxtObjectConst"
        Me.TxtObjectConst.ReadOnly = True
        Me.TxtObjectConst.Size = New System.Drawing.Size(103, 22)
        Me.TxtObjectConst.TabIndex = 7
        '
        'cmdLOV
        '
        Me.cmdLOV.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLOV.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLOV.Image = CType(resources.GetObject("cmdLOV.Image"), System.Drawing.Image)
        Me.cmdLOV.Location = New System.Drawing.Point(209, 35)
        Me.cmdLOV.Name = "cmdLOV"
        Me.cmdLOV.Size = New System.Drawing.Size(22, 22)
        Me.cmdLOV.TabIndex = 6
        Me.cmdLOV.TabStop = False
        Me.cmdLOV.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(164, 95)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(67, 30)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.TabStop = False
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(91, 95)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(67, 30)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.TabStop = False
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'TxtObjectNbr
        '
        Me.TxtObjectNbr.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TxtObjectNbr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtObjectNbr.Location = New System.Drawing.Point(100, 35)
        Me.TxtObjectNbr.Name = "TxtObjectNbr"
        Me.TxtObjectNbr.ReadOnly = True
        Me.TxtObjectNbr.Size = New System.Drawing.Size(103, 22)
        Me.TxtObjectNbr.TabIndex = 1
        '
        'cmbObjectType
        '
        Me.cmbObjectType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbObjectType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObjectType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbObjectType.Items.AddRange(New Object() {"Data is Set up in Load trigger"})
        Me.cmbObjectType.Location = New System.Drawing.Point(100, 5)
        Me.cmbObjectType.Name = "cmbObjectType"
        Me.cmbObjectType.Size = New System.Drawing.Size(131, 24)
        Me.cmbObjectType.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(9, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 25)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Designation:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(9, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 22)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Type:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(9, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 25)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Constellation:"
        '
        'FrmConstViewFindConstObj
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(238, 131)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtObjectConst)
        Me.Controls.Add(Me.cmdLOV)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.TxtObjectNbr)
        Me.Controls.Add(Me.cmbObjectType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmConstViewFindConstObj"
        Me.Text = "Find Object"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
