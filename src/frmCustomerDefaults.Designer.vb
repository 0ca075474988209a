<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerDefaults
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
        lstXDock = New ListBox()
        lstSkid = New ListBox()
        btnAddXDock = New Button()
        btnRemoveXDock = New Button()
        btnAddSkid = New Button()
        btnRemoveSkid = New Button()
        Label1 = New Label()
        Label2 = New Label()
        btnSave = New Button()
        btnCancel = New Button()
        SuspendLayout()
        ' 
        ' lstXDock
        ' 
        lstXDock.Font = New Font("Segoe UI", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lstXDock.FormattingEnabled = True
        lstXDock.ItemHeight = 21
        lstXDock.Location = New Point(12, 45)
        lstXDock.Name = "lstXDock"
        lstXDock.Size = New Size(275, 319)
        lstXDock.TabIndex = 0
        ' 
        ' lstSkid
        ' 
        lstSkid.Font = New Font("Segoe UI", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lstSkid.FormattingEnabled = True
        lstSkid.ItemHeight = 21
        lstSkid.Location = New Point(444, 45)
        lstSkid.Name = "lstSkid"
        lstSkid.Size = New Size(275, 319)
        lstSkid.TabIndex = 0
        ' 
        ' btnAddXDock
        ' 
        btnAddXDock.Location = New Point(188, 17)
        btnAddXDock.Name = "btnAddXDock"
        btnAddXDock.Size = New Size(99, 23)
        btnAddXDock.TabIndex = 2
        btnAddXDock.Text = "Add XDock"
        btnAddXDock.UseVisualStyleBackColor = True
        ' 
        ' btnRemoveXDock
        ' 
        btnRemoveXDock.Font = New Font("Segoe UI", 9.75F)
        btnRemoveXDock.Location = New Point(103, 364)
        btnRemoveXDock.Name = "btnRemoveXDock"
        btnRemoveXDock.Size = New Size(107, 23)
        btnRemoveXDock.TabIndex = 2
        btnRemoveXDock.Text = "Remove XDock"
        btnRemoveXDock.UseVisualStyleBackColor = True
        ' 
        ' btnAddSkid
        ' 
        btnAddSkid.Location = New Point(619, 17)
        btnAddSkid.Name = "btnAddSkid"
        btnAddSkid.Size = New Size(99, 23)
        btnAddSkid.TabIndex = 2
        btnAddSkid.Text = "Add Skid"
        btnAddSkid.UseVisualStyleBackColor = True
        ' 
        ' btnRemoveSkid
        ' 
        btnRemoveSkid.Font = New Font("Segoe UI", 9.75F)
        btnRemoveSkid.Location = New Point(529, 364)
        btnRemoveSkid.Name = "btnRemoveSkid"
        btnRemoveSkid.Size = New Size(109, 23)
        btnRemoveSkid.TabIndex = 2
        btnRemoveSkid.Text = "Remove Skid"
        btnRemoveSkid.UseVisualStyleBackColor = True
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Segoe UI Semibold", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label1.Location = New Point(444, 12)
        Label1.Name = "Label1"
        Label1.Size = New Size(121, 21)
        Label1.TabIndex = 3
        Label1.Text = "Skid Customer:"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Segoe UI Semibold", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label2.Location = New Point(12, 16)
        Label2.Name = "Label2"
        Label2.Size = New Size(137, 21)
        Label2.TabIndex = 3
        Label2.Text = "XDock Customer:"
        ' 
        ' btnSave
        ' 
        btnSave.Font = New Font("Segoe UI Semibold", 12F, FontStyle.Bold)
        btnSave.Location = New Point(620, 407)
        btnSave.Name = "btnSave"
        btnSave.Size = New Size(99, 31)
        btnSave.TabIndex = 4
        btnSave.Text = "Save"
        btnSave.UseVisualStyleBackColor = True
        ' 
        ' btnCancel
        ' 
        btnCancel.Font = New Font("Segoe UI Semibold", 12F, FontStyle.Bold)
        btnCancel.Location = New Point(12, 407)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(99, 31)
        btnCancel.TabIndex = 4
        btnCancel.Text = "Cancel"
        btnCancel.UseVisualStyleBackColor = True
        ' 
        ' frmCustomerDefaults
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(730, 450)
        Controls.Add(btnCancel)
        Controls.Add(btnSave)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Controls.Add(btnRemoveXDock)
        Controls.Add(btnRemoveSkid)
        Controls.Add(btnAddSkid)
        Controls.Add(btnAddXDock)
        Controls.Add(lstSkid)
        Controls.Add(lstXDock)
        Name = "frmCustomerDefaults"
        Text = "Customer Defaults"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents lstXDock As ListBox
    Friend WithEvents lstSkid As ListBox
    Friend WithEvents btnAddXDock As Button
    Friend WithEvents btnRemoveXDock As Button
    Friend WithEvents btnAddSkid As Button
    Friend WithEvents btnRemoveSkid As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents btnSave As Button
    Friend WithEvents btnCancel As Button
End Class
