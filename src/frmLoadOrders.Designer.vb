<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLoadOrders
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
        lvOrders = New ListView()
        btnModify = New Button()
        SuspendLayout()
        ' 
        ' lvOrders
        ' 
        lvOrders.Columns.Add("Order", 110)
        lvOrders.Columns.Add("Customer", 220)
        lvOrders.Columns.Add("Pallets", 70)
        lvOrders.Columns.Add("Lifts", 70)
        lvOrders.Columns.Add("Type", 80)
        lvOrders.Columns.Add("XDock", 60)
        lvOrders.Font = New Font("Segoe UI", 11F)
        lvOrders.FullRowSelect = True
        lvOrders.HideSelection = False
        lvOrders.Location = New Point(12, 12)
        lvOrders.MultiSelect = False
        lvOrders.Name = "lvOrders"
        lvOrders.Size = New Size(640, 300)
        lvOrders.TabIndex = 0
        lvOrders.View = View.Details
        ' 
        ' btnModify
        ' 
        btnModify.Font = New Font("Segoe UI Semibold", 12F, FontStyle.Bold)
        btnModify.Location = New Point(553, 322)
        btnModify.Name = "btnModify"
        btnModify.Size = New Size(99, 31)
        btnModify.TabIndex = 1
        btnModify.Text = "Modify"
        btnModify.UseVisualStyleBackColor = True
        ' 
        ' frmLoadOrders
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(664, 365)
        Controls.Add(btnModify)
        Controls.Add(lvOrders)
        Name = "frmLoadOrders"
        StartPosition = FormStartPosition.CenterParent
        Text = "Load Orders"
        ResumeLayout(False)
    End Sub

    Friend WithEvents lvOrders As ListView
    Friend WithEvents btnModify As Button
End Class
