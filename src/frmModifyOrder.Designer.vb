<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModifyOrder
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModifyOrder))
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkXDock = New System.Windows.Forms.CheckBox()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rbLoscam = New System.Windows.Forms.RadioButton()
        Me.rbSkid = New System.Windows.Forms.RadioButton()
        Me.lblOrderNum = New System.Windows.Forms.Label()
        Me.txtXDock = New System.Windows.Forms.TextBox()
        Me.txtPallet = New System.Windows.Forms.TextBox()
        Me.txtLift = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(376, 238)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(99, 39)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(12, 238)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(99, 39)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(22, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(122, 21)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Order Number:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(22, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 21)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Customer:"
        '
        'chkXDock
        '
        Me.chkXDock.AutoSize = True
        Me.chkXDock.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkXDock.Location = New System.Drawing.Point(247, 61)
        Me.chkXDock.Name = "chkXDock"
        Me.chkXDock.Size = New System.Drawing.Size(85, 25)
        Me.chkXDock.TabIndex = 2
        Me.chkXDock.Text = " XDock:"
        Me.chkXDock.UseVisualStyleBackColor = True
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblCustomer.Location = New System.Drawing.Point(108, 9)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(13, 20)
        Me.lblCustomer.TabIndex = 1
        Me.lblCustomer.Text = " "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(229, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 21)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Pallet Type:"
        '
        'rbLoscam
        '
        Me.rbLoscam.AutoSize = True
        Me.rbLoscam.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.rbLoscam.Location = New System.Drawing.Point(323, 116)
        Me.rbLoscam.Name = "rbLoscam"
        Me.rbLoscam.Size = New System.Drawing.Size(81, 25)
        Me.rbLoscam.TabIndex = 4
        Me.rbLoscam.TabStop = True
        Me.rbLoscam.Text = "Loscam"
        Me.rbLoscam.UseVisualStyleBackColor = True
        '
        'rbSkid
        '
        Me.rbSkid.AutoSize = True
        Me.rbSkid.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.rbSkid.Location = New System.Drawing.Point(417, 116)
        Me.rbSkid.Name = "rbSkid"
        Me.rbSkid.Size = New System.Drawing.Size(58, 25)
        Me.rbSkid.TabIndex = 4
        Me.rbSkid.TabStop = True
        Me.rbSkid.Text = "Skid"
        Me.rbSkid.UseVisualStyleBackColor = True
        '
        'lblOrderNum
        '
        Me.lblOrderNum.AutoSize = True
        Me.lblOrderNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblOrderNum.Location = New System.Drawing.Point(144, 30)
        Me.lblOrderNum.Name = "lblOrderNum"
        Me.lblOrderNum.Size = New System.Drawing.Size(17, 20)
        Me.lblOrderNum.TabIndex = 1
        Me.lblOrderNum.Text = "  "
        '
        'txtXDock
        '
        Me.txtXDock.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXDock.Location = New System.Drawing.Point(330, 57)
        Me.txtXDock.Name = "txtXDock"
        Me.txtXDock.Size = New System.Drawing.Size(145, 29)
        Me.txtXDock.TabIndex = 5
        '
        'txtPallet
        '
        Me.txtPallet.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPallet.Location = New System.Drawing.Point(375, 159)
        Me.txtPallet.MaxLength = 4
        Me.txtPallet.Name = "txtPallet"
        Me.txtPallet.Size = New System.Drawing.Size(100, 29)
        Me.txtPallet.TabIndex = 5
        '
        'txtLift
        '
        Me.txtLift.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLift.Location = New System.Drawing.Point(375, 194)
        Me.txtLift.MaxLength = 4
        Me.txtLift.Name = "txtLift"
        Me.txtLift.Size = New System.Drawing.Size(100, 29)
        Me.txtLift.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(272, 162)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(102, 21)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Pallet Count:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(288, 197)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 21)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Lift Count:"
        '
        'frmModifyOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(489, 292)
        Me.Controls.Add(Me.txtLift)
        Me.Controls.Add(Me.txtPallet)
        Me.Controls.Add(Me.txtXDock)
        Me.Controls.Add(Me.rbSkid)
        Me.Controls.Add(Me.rbLoscam)
        Me.Controls.Add(Me.chkXDock)
        Me.Controls.Add(Me.lblCustomer)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblOrderNum)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmModifyOrder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Modify Order"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnSave As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents chkXDock As CheckBox
    Friend WithEvents lblCustomer As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents rbLoscam As RadioButton
    Friend WithEvents rbSkid As RadioButton
    Friend WithEvents lblOrderNum As Label
    Friend WithEvents txtXDock As TextBox
    Friend WithEvents txtPallet As TextBox
    Friend WithEvents txtLift As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
End Class
