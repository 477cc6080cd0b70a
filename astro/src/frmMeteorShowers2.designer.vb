Namespace astro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMeteorShowers2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMeteorShowers2))
        Me.dgvMeteorShowers = New System.Windows.Forms.DataGridView()
        Me.txtHelp = New System.Windows.Forms.TextBox()
        Me.DataSetMeteorShowers = New System.Data.DataSet()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnExportList = New System.Windows.Forms.Button()
        Me.btnImportList = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        CType(Me.dgvMeteorShowers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSetMeteorShowers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvMeteorShowers
        '
        Me.dgvMeteorShowers.AllowUserToAddRows = False
        Me.dgvMeteorShowers.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvMeteorShowers.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvMeteorShowers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMeteorShowers.Location = New System.Drawing.Point(-1, 1)
        Me.dgvMeteorShowers.Name = "dgvMeteorShowers"
        Me.dgvMeteorShowers.ReadOnly = True
        Me.dgvMeteorShowers.Size = New System.Drawing.Size(958, 301)
        Me.dgvMeteorShowers.TabIndex = 1
        '
        'txtHelp
        '
        Me.txtHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHelp.Location = New System.Drawing.Point(-1, 303)
        Me.txtHelp.Name = "txtHelp"
        Me.txtHelp.ReadOnly = True
        Me.txtHelp.Size = New System.Drawing.Size(958, 22)
        Me.txtHelp.TabIndex = 40
        '
        'DataSetMeteorShowers
        '
        Me.DataSetMeteorShowers.DataSetName = "NewDataSet"
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(686, 331)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(87, 29)
        Me.btnRefresh.TabIndex = 52
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(225, 331)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(146, 29)
        Me.btnEdit.TabIndex = 47
        Me.btnEdit.Text = "Edit Current Record"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnExportList
        '
        Me.btnExportList.Location = New System.Drawing.Point(779, 331)
        Me.btnExportList.Name = "btnExportList"
        Me.btnExportList.Size = New System.Drawing.Size(87, 29)
        Me.btnExportList.TabIndex = 45
        Me.btnExportList.Text = "Export List"
        Me.btnExportList.UseVisualStyleBackColor = True
        '
        'btnImportList
        '
        Me.btnImportList.Location = New System.Drawing.Point(872, 331)
        Me.btnImportList.Name = "btnImportList"
        Me.btnImportList.Size = New System.Drawing.Size(87, 29)
        Me.btnImportList.TabIndex = 44
        Me.btnImportList.Text = "Import List"
        Me.btnImportList.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(73, 331)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(146, 29)
        Me.btnAdd.TabIndex = 43
        Me.btnAdd.Text = "Add New Record"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(546, 331)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(134, 29)
        Me.btnSave.TabIndex = 42
        Me.btnSave.Text = "Save All Changes"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(377, 331)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(163, 29)
        Me.btnDelete.TabIndex = 41
        Me.btnDelete.Text = "Delete Current Record"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'frmMeteorShowers2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(966, 366)
        Me.Controls.Add(Me.dgvMeteorShowers)
        Me.Controls.Add(Me.txtHelp)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnExportList)
        Me.Controls.Add(Me.btnImportList)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnDelete)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmMeteorShowers2"
        Me.Text = "Meteor Showers"
        CType(Me.dgvMeteorShowers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSetMeteorShowers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgvMeteorShowers As DataGridView
    Friend WithEvents txtHelp As TextBox
    Friend WithEvents DataSetMeteorShowers As DataSet
    Friend WithEvents btnRefresh As Button
    Friend WithEvents btnEdit As Button
    Friend WithEvents btnExportList As Button
    Friend WithEvents btnImportList As Button
    Friend WithEvents btnAdd As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents btnDelete As Button
End Class
End Namespace
