<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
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
        dgvSettings = New DataGridView()
        colSetting = New DataGridViewTextBoxColumn()
        colPath = New DataGridViewTextBoxColumn()
        btnCustomerDefaults = New Button()
        btnSave = New Button()
        btnCancel = New Button()
        CType(dgvSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' dgvSettings
        ' 
        dgvSettings.AllowUserToAddRows = False
        dgvSettings.AllowUserToDeleteRows = False
        dgvSettings.Columns.AddRange(New DataGridViewColumn() {colSetting, colPath})
        dgvSettings.Location = New Point(12, 12)
        dgvSettings.Name = "dgvSettings"
        dgvSettings.RowHeadersVisible = False
        dgvSettings.Size = New Size(706, 250)
        dgvSettings.TabIndex = 0
        ' 
        ' colSetting
        ' 
        colSetting.HeaderText = "Setting"
        colSetting.Name = "colSetting"
        colSetting.ReadOnly = True
        colSetting.Width = 150
        ' 
        ' colPath
        ' 
        colPath.HeaderText = "Path"
        colPath.Name = "colPath"
        colPath.Width = 530
        ' 
        ' btnCustomerDefaults
        ' 
        btnCustomerDefaults.Font = New Font("Segoe UI Semibold", 12F, FontStyle.Bold)
        btnCustomerDefaults.Location = New Point(265, 275)
        btnCustomerDefaults.Name = "btnCustomerDefaults"
        btnCustomerDefaults.Size = New Size(200, 31)
        btnCustomerDefaults.TabIndex = 1
        btnCustomerDefaults.Text = "Customer Defaults"
        btnCustomerDefaults.UseVisualStyleBackColor = True
        ' 
        ' btnSave
        ' 
        btnSave.Font = New Font("Segoe UI Semibold", 12F, FontStyle.Bold)
        btnSave.Location = New Point(619, 275)
        btnSave.Name = "btnSave"
        btnSave.Size = New Size(99, 31)
        btnSave.TabIndex = 2
        btnSave.Text = "Save"
        btnSave.UseVisualStyleBackColor = True
        ' 
        ' btnCancel
        ' 
        btnCancel.Font = New Font("Segoe UI Semibold", 12F, FontStyle.Bold)
        btnCancel.Location = New Point(12, 275)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(99, 31)
        btnCancel.TabIndex = 3
        btnCancel.Text = "Cancel"
        btnCancel.UseVisualStyleBackColor = True
        ' 
        ' frmSettings
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(730, 318)
        Controls.Add(btnCancel)
        Controls.Add(btnSave)
        Controls.Add(btnCustomerDefaults)
        Controls.Add(dgvSettings)
        Name = "frmSettings"
        Text = "Settings"
        CType(dgvSettings, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Friend WithEvents dgvSettings As DataGridView
    Friend WithEvents colSetting As DataGridViewTextBoxColumn
    Friend WithEvents colPath As DataGridViewTextBoxColumn
    Friend WithEvents btnCustomerDefaults As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents btnCancel As Button
End Class
