Public Class frmLoading

    ' Add a progress bar timer
    Private progressTimer As New Timer()
    Private progressBar As ProgressBar

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ' Set form properties
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        Size = New Size(400, 150)  ' Make the form smaller
        BackColor = Color.White
        ShowInTaskbar = False
        TopMost = True

        ' Create a panel to add border effect
        Dim panel As New Panel()
        panel.Dock = DockStyle.Fill
        panel.BorderStyle = BorderStyle.FixedSingle
        Me.Controls.Add(panel)

        ' Create title label
        Dim lblTitle As New Label()
        lblTitle.Text = "Loading Pick Status Data"
        lblTitle.Font = New Font("Segoe UI", 14, FontStyle.Bold)
        lblTitle.AutoSize = False
        lblTitle.TextAlign = ContentAlignment.MiddleCenter
        lblTitle.Dock = DockStyle.Top
        lblTitle.Height = 50
        lblTitle.Top = 20
        panel.Controls.Add(lblTitle)

        ' Create status label
        Dim lblStatus As New Label()
        ' UpdateStatus looks the label up by this name inside the panel, so renaming it breaks
        ' status updates.
        lblStatus.Name = "lblStatus"
        lblStatus.Text = "Querying database..."
        lblStatus.Font = New Font("Segoe UI", 10)
        lblStatus.AutoSize = False
        lblStatus.TextAlign = ContentAlignment.MiddleCenter
        lblStatus.Dock = DockStyle.Top
        lblStatus.Height = 30
        lblStatus.Top = 70
        panel.Controls.Add(lblStatus)

        ' Create progress bar
        progressBar = New ProgressBar()
        progressBar.Style = ProgressBarStyle.Marquee
        progressBar.MarqueeAnimationSpeed = 30
        progressBar.Width = 350
        progressBar.Height = 25
        ' Centres the bar in the form.
        progressBar.Left = (Width - progressBar.Width) / 2
        progressBar.Top = 100
        panel.Controls.Add(progressBar)
    End Sub

    ''' <summary>
    ''' Updates the status text displayed on the loading screen.
    ''' </summary>
    ''' <param name="status">The status message to display.</param>
    Public Sub UpdateStatus(status As String)
        ' The label is found by name in the first Panel, so the panel must stay the form's first
        ' Panel and the label must keep its Name.
        Me.Controls.OfType(Of Panel)().First().Controls("lblStatus").Text = status
        ' Lets the new text and the marquee repaint while the caller keeps this thread busy
        ' loading.
        Application.DoEvents()
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        MyBase.OnFormClosing(e)
    End Sub

End Class
