<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MappingRow
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        txtTarget = New TextBox()
        Label_ExcelHeader = New Label()
        TableLayoutPanel = New TableLayoutPanel()
        TableLayoutPanel.SuspendLayout()
        SuspendLayout()
        ' 
        ' txtTarget
        ' 
        txtTarget.AllowDrop = True
        txtTarget.BackColor = Color.Yellow
        txtTarget.Location = New Point(225, 3)
        txtTarget.Name = "txtTarget"
        txtTarget.ReadOnly = True
        txtTarget.Size = New Size(151, 23)
        txtTarget.TabIndex = 0
        ' 
        ' Label_ExcelHeader
        ' 
        Label_ExcelHeader.AutoSize = True
        Label_ExcelHeader.Location = New Point(3, 0)
        Label_ExcelHeader.Name = "Label_ExcelHeader"
        Label_ExcelHeader.Size = New Size(45, 15)
        Label_ExcelHeader.TabIndex = 1
        Label_ExcelHeader.Text = "Header"
        ' 
        ' TableLayoutPanel
        ' 
        TableLayoutPanel.ColumnCount = 2
        TableLayoutPanel.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel.Controls.Add(Label_ExcelHeader, 0, 0)
        TableLayoutPanel.Controls.Add(txtTarget, 1, 0)
        TableLayoutPanel.Location = New Point(3, 3)
        TableLayoutPanel.Name = "TableLayoutPanel"
        TableLayoutPanel.RowCount = 1
        TableLayoutPanel.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel.Size = New Size(444, 340)
        TableLayoutPanel.TabIndex = 2
        ' 
        ' MappingRow
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        Controls.Add(TableLayoutPanel)
        Name = "MappingRow"
        Size = New Size(447, 343)
        TableLayoutPanel.ResumeLayout(False)
        TableLayoutPanel.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents txtTarget As TextBox
    Friend WithEvents Label_ExcelHeader As Label
    Friend WithEvents TableLayoutPanel As TableLayoutPanel

End Class
