<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDockFlow
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        MenuStrip1 = New MenuStrip()
        mnuSettings = New ToolStripMenuItem()
        PasteDailyUpdateToolStripMenuItem = New ToolStripMenuItem()
        mnuAbout = New ToolStripMenuItem()
        TabControl1 = New TabControl()
        tabLoadPlan = New TabPage()
        tabSingleRun = New TabPage()
        lstLoadPlan = New ListBox()
        btnInvoiced = New Button()
        btnConsign = New Button()
        btnLabeled = New Button()
        btnManifested = New Button()
        btnLoscam = New Button()
        btn13 = New Button()
        btn14 = New Button()
        btn15 = New Button()
        btn16 = New Button()
        btn17 = New Button()
        btn18 = New Button()
        lblDock13 = New Label()
        lblDock14 = New Label()
        lblDock15 = New Label()
        lblDock16 = New Label()
        lblDock17 = New Label()
        lblDock18 = New Label()
        chkPickStatus = New CheckBox()
        btnRefresh = New Button()
        btnRefresh2 = New Button()
        btnRefresh3 = New Button()
        btnModify = New Button()
        Label1 = New Label()
        Label2 = New Label()
        Label3 = New Label()
        txtOrder = New TextBox()
        txtPallet = New TextBox()
        txtLift = New TextBox()
        grpCarrier = New GroupBox()
        rbCPU = New RadioButton()
        rbBagTrans = New RadioButton()
        rbTLS = New RadioButton()
        grpPalletType = New GroupBox()
        rbLoscam = New RadioButton()
        rbSkid = New RadioButton()
        chkXDock = New CheckBox()
        btnSingleRun = New Button()
        MenuStrip1.SuspendLayout()
        TabControl1.SuspendLayout()
        tabLoadPlan.SuspendLayout()
        tabSingleRun.SuspendLayout()
        grpCarrier.SuspendLayout()
        grpPalletType.SuspendLayout()
        SuspendLayout()
        ' 
        ' MenuStrip1
        ' 
        MenuStrip1.Items.AddRange(New ToolStripItem() {mnuSettings, PasteDailyUpdateToolStripMenuItem, mnuAbout})
        MenuStrip1.Location = New Point(0, 0)
        MenuStrip1.Name = "MenuStrip1"
        MenuStrip1.Size = New Size(1180, 24)
        MenuStrip1.TabIndex = 0
        mnuSettings.Name = "mnuSettings"
        mnuSettings.Text = "Settings"
        PasteDailyUpdateToolStripMenuItem.Name = "PasteDailyUpdateToolStripMenuItem"
        PasteDailyUpdateToolStripMenuItem.Text = "Paste Daily Update"
        mnuAbout.Name = "mnuAbout"
        mnuAbout.Text = "About"
        ' 
        ' TabControl1
        ' 
        TabControl1.Controls.Add(tabLoadPlan)
        TabControl1.Controls.Add(tabSingleRun)
        TabControl1.Dock = DockStyle.Fill
        TabControl1.Location = New Point(0, 24)
        TabControl1.Name = "TabControl1"
        TabControl1.SelectedIndex = 0
        TabControl1.Size = New Size(1180, 596)
        TabControl1.TabIndex = 1
        ' 
        ' tabLoadPlan
        ' 
        tabLoadPlan.Location = New Point(4, 24)
        tabLoadPlan.Size = New Size(1172, 568)
        tabLoadPlan.Controls.AddRange(New Control() {lstLoadPlan, btnInvoiced, btnConsign, btnLabeled, btnManifested, btnLoscam,
            btn13, btn14, btn15, btn16, btn17, btn18, lblDock13, lblDock14, lblDock15, lblDock16, lblDock17, lblDock18,
            chkPickStatus, btnRefresh, btnRefresh2, btnRefresh3, btnModify})
        tabLoadPlan.Name = "tabLoadPlan"
        tabLoadPlan.Text = "Load Plan"
        ' 
        ' lstLoadPlan
        ' 
        lstLoadPlan.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        lstLoadPlan.DrawMode = DrawMode.OwnerDrawFixed
        lstLoadPlan.Font = New Font(FontFamily.GenericMonospace, 10.0F)
        lstLoadPlan.IntegralHeight = False
        lstLoadPlan.ItemHeight = 18
        lstLoadPlan.Location = New Point(6, 6)
        lstLoadPlan.Name = "lstLoadPlan"
        lstLoadPlan.Size = New Size(950, 556)
        lstLoadPlan.TabIndex = 0
        ' 
        ' status buttons
        ' 
        btnInvoiced.Text = "Invoiced"
        btnConsign.Text = "Consign"
        btnLabeled.Text = "Labeled"
        btnManifested.Text = "Manifested"
        btnLoscam.Text = "Loscam"
        Dim statusButtons() As Button = {btnInvoiced, btnConsign, btnLabeled, btnManifested, btnLoscam}
        For i As Integer = 0 To statusButtons.Length - 1
            statusButtons(i).Anchor = AnchorStyles.Top Or AnchorStyles.Right
            statusButtons(i).Location = New Point(966, 6 + i * 34)
            statusButtons(i).Size = New Size(110, 30)
        Next
        ' 
        ' dock buttons, each with the label that UpdateDockLabels fills
        ' 
        Dim dockButtons() As Button = {btn13, btn14, btn15, btn16, btn17, btn18}
        Dim dockLabels() As Label = {lblDock13, lblDock14, lblDock15, lblDock16, lblDock17, lblDock18}
        For i As Integer = 0 To dockButtons.Length - 1
            dockButtons(i).Name = "btn" & (13 + i)
            dockButtons(i).Text = CStr(13 + i)
            dockButtons(i).Anchor = AnchorStyles.Top Or AnchorStyles.Right
            dockButtons(i).Location = New Point(966, 180 + i * 34)
            dockButtons(i).Size = New Size(50, 30)
            dockLabels(i).Name = "lblDock" & (13 + i)
            dockLabels(i).Anchor = AnchorStyles.Top Or AnchorStyles.Right
            dockLabels(i).Location = New Point(1020, 186 + i * 34)
            dockLabels(i).Size = New Size(150, 20)
        Next
        ' 
        ' chkPickStatus, refresh buttons and btnModify
        ' 
        chkPickStatus.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        chkPickStatus.Location = New Point(966, 390)
        chkPickStatus.Name = "chkPickStatus"
        chkPickStatus.Size = New Size(200, 24)
        chkPickStatus.Text = "Show Pick Status"
        btnRefresh.Text = "Refresh"
        btnRefresh2.Text = "Refresh 2"
        btnRefresh3.Text = "Refresh 3"
        btnModify.Text = "Modify"
        Dim lowerButtons() As Button = {btnRefresh, btnRefresh2, btnRefresh3, btnModify}
        For i As Integer = 0 To lowerButtons.Length - 1
            lowerButtons(i).Anchor = AnchorStyles.Top Or AnchorStyles.Right
            lowerButtons(i).Location = New Point(966, 420 + i * 34)
            lowerButtons(i).Size = New Size(110, 30)
        Next
        ' 
        ' tabSingleRun
        ' 
        tabSingleRun.Location = New Point(4, 24)
        tabSingleRun.Size = New Size(1172, 568)
        tabSingleRun.Controls.AddRange(New Control() {Label1, txtOrder, Label2, txtPallet, Label3, txtLift, grpCarrier, grpPalletType, chkXDock, btnSingleRun})
        tabSingleRun.Name = "tabSingleRun"
        tabSingleRun.Text = "Single Run"
        Label1.Text = "Order #:"
        Label2.Text = "Pallets:"
        Label3.Text = "Lifts:"
        Dim fieldLabels() As Label = {Label1, Label2, Label3}
        Dim fields() As TextBox = {txtOrder, txtPallet, txtLift}
        For i As Integer = 0 To fields.Length - 1
            fieldLabels(i).Location = New Point(20, 23 + i * 36)
            fieldLabels(i).Size = New Size(80, 20)
            fields(i).Location = New Point(100, 20 + i * 36)
            fields(i).Size = New Size(150, 23)
        Next
        ' 
        ' grpCarrier
        ' 
        grpCarrier.Controls.AddRange(New Control() {rbCPU, rbBagTrans, rbTLS})
        grpCarrier.Location = New Point(20, 130)
        grpCarrier.Size = New Size(230, 110)
        grpCarrier.Text = "Carrier"
        rbCPU.Location = New Point(12, 22)
        rbCPU.Text = "CPU"
        rbBagTrans.Location = New Point(12, 50)
        rbBagTrans.Text = "BagTrans"
        rbTLS.Location = New Point(12, 78)
        rbTLS.Text = "TLS"
        ' 
        ' grpPalletType
        ' 
        grpPalletType.Controls.AddRange(New Control() {rbLoscam, rbSkid})
        grpPalletType.Location = New Point(270, 130)
        grpPalletType.Size = New Size(180, 110)
        grpPalletType.Text = "Pallet Type"
        rbLoscam.Checked = True
        rbLoscam.Location = New Point(12, 22)
        rbLoscam.Text = "Loscam"
        rbSkid.Location = New Point(12, 50)
        rbSkid.Text = "Skid"
        ' 
        ' chkXDock and btnSingleRun
        ' 
        chkXDock.Location = New Point(20, 250)
        chkXDock.Text = "XDock"
        btnSingleRun.Location = New Point(20, 285)
        btnSingleRun.Size = New Size(150, 34)
        btnSingleRun.Text = "Single Run"
        ' 
        ' frmDockFlow
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1180, 620)
        Controls.Add(TabControl1)
        Controls.Add(MenuStrip1)
        MainMenuStrip = MenuStrip1
        Name = "frmDockFlow"
        StartPosition = FormStartPosition.CenterScreen
        Text = "DockFlow"
        MenuStrip1.ResumeLayout(False)
        MenuStrip1.PerformLayout()
        TabControl1.ResumeLayout(False)
        tabLoadPlan.ResumeLayout(False)
        tabSingleRun.ResumeLayout(False)
        tabSingleRun.PerformLayout()
        grpCarrier.ResumeLayout(False)
        grpPalletType.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents mnuSettings As ToolStripMenuItem
    Friend WithEvents PasteDailyUpdateToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuAbout As ToolStripMenuItem
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tabLoadPlan As TabPage
    Friend WithEvents tabSingleRun As TabPage
    Friend WithEvents btnInvoiced As Button
    Friend WithEvents btnConsign As Button
    Friend WithEvents btnLabeled As Button
    Friend WithEvents btnManifested As Button
    Friend WithEvents btnLoscam As Button
    Friend WithEvents btn13 As Button
    Friend WithEvents btn14 As Button
    Friend WithEvents btn15 As Button
    Friend WithEvents btn16 As Button
    Friend WithEvents btn17 As Button
    Friend WithEvents btn18 As Button
    Friend WithEvents lblDock13 As Label
    Friend WithEvents lblDock14 As Label
    Friend WithEvents lblDock15 As Label
    Friend WithEvents lblDock16 As Label
    Friend WithEvents lblDock17 As Label
    Friend WithEvents lblDock18 As Label
    Friend WithEvents btnRefresh As Button
    Friend WithEvents btnRefresh2 As Button
    Friend WithEvents btnRefresh3 As Button
    Friend WithEvents btnModify As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents grpCarrier As GroupBox
    Friend WithEvents grpPalletType As GroupBox
    Friend WithEvents rbSkid As RadioButton
    Friend WithEvents btnSingleRun As Button
End Class
