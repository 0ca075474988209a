<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDailyUpdates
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
        Label1 = New Label()
        cboCarrier = New ComboBox()
        txtPaste = New TextBox()
        pnlMappings = New FlowLayoutPanel()
        lstHeaders = New ListBox()
        btnApply = New Button()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(12, 15)
        Label1.Name = "Label1"
        Label1.Text = "Carrier:"
        ' 
        ' cboCarrier
        ' 
        cboCarrier.DropDownStyle = ComboBoxStyle.DropDownList
        cboCarrier.Location = New Point(70, 12)
        cboCarrier.Name = "cboCarrier"
        cboCarrier.Size = New Size(150, 23)
        cboCarrier.TabIndex = 0
        ' 
        ' txtPaste
        ' 
        txtPaste.Location = New Point(12, 45)
        txtPaste.Multiline = True
        txtPaste.Name = "txtPaste"
        txtPaste.ScrollBars = ScrollBars.Both
        txtPaste.Size = New Size(776, 150)
        txtPaste.TabIndex = 1
        txtPaste.WordWrap = False
        ' 
        ' pnlMappings
        ' 
        pnlMappings.AutoScroll = True
        pnlMappings.BorderStyle = BorderStyle.FixedSingle
        pnlMappings.FlowDirection = FlowDirection.TopDown
        pnlMappings.Location = New Point(12, 205)
        pnlMappings.Name = "pnlMappings"
        pnlMappings.Size = New Size(480, 300)
        pnlMappings.TabIndex = 2
        pnlMappings.WrapContents = False
        ' 
        ' lstHeaders
        ' 
        lstHeaders.Location = New Point(508, 205)
        lstHeaders.Name = "lstHeaders"
        lstHeaders.Size = New Size(280, 300)
        lstHeaders.TabIndex = 3
        ' 
        ' btnApply
        ' 
        btnApply.Font = New Font("Segoe UI Semibold", 12F, FontStyle.Bold)
        btnApply.Location = New Point(689, 515)
        btnApply.Name = "btnApply"
        btnApply.Size = New Size(99, 31)
        btnApply.TabIndex = 4
        btnApply.Text = "Apply"
        btnApply.UseVisualStyleBackColor = True
        ' 
        ' frmDailyUpdates
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(800, 558)
        Controls.Add(btnApply)
        Controls.Add(lstHeaders)
        Controls.Add(pnlMappings)
        Controls.Add(txtPaste)
        Controls.Add(cboCarrier)
        Controls.Add(Label1)
        Name = "frmDailyUpdates"
        Text = "Paste Daily Update"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents cboCarrier As ComboBox
    Friend WithEvents txtPaste As TextBox
    Friend WithEvents pnlMappings As FlowLayoutPanel
    Friend WithEvents lstHeaders As ListBox
    Friend WithEvents btnApply As Button
End Class
