''' <summary>
''' Checks the main form's licence prompt, About box and single-run export. A wrong code shows a
''' message and disposes the form, and About's message starts with DockFlow and a line break. Single
''' Run writes one CSV line of order, carrier, pallets, lifts, pallet type and X next to the
''' executable, and it refuses a blank order without writing the file.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub WrongLicenceCodeClosesTheProgram()
        ' Not in a Using block, since the test expects the form to dispose itself.
        Dim main As New frmDockFlow()
        Dim messages = Dialogs(Sub() main.Show(), Enter("WRONG"))

        Assert.Equal({"Invalid licence code. DockFlow will close."}, messages)
        Assert.True(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub AboutShowsItsBox()
        Using main As New frmDockFlow()
            Dim messages = Dialogs(Sub() Raise(main.mnuAbout, "Click"))
            Assert.StartsWith("DockFlow" & vbCrLf, messages.Single())
        End Using
    End Sub

    <Fact>
    Public Sub SingleRunWritesInvoiceCsvAndRefusesMissingOrder()
        Dim csvPath As String = Path.Combine(Application.StartupPath, "invoice.csv")
        File.Delete(csvPath)
        Using main As New frmDockFlow()
            main.txtOrder.Text = "12345"
            main.txtPallet.Text = "4"
            main.txtLift.Text = "2"
            main.rbCPU.Checked = True
            main.rbLoscam.Checked = True
            main.chkXDock.Checked = True
            Dim messages = Dialogs(Sub() Raise(main.btnSingleRun, "Click"))
            Assert.Equal("12345,CPU,4,2,LOSCAM,X" & vbCrLf, File.ReadAllText(csvPath))
            Assert.Contains(messages, Function(m) m.Contains("Place Invoice.exe"))

            File.Delete(csvPath)
            main.txtOrder.Text = ""
            messages = Dialogs(Sub() Raise(main.btnSingleRun, "Click"))
            Assert.Equal({"Please enter Order #"}, messages)
            Assert.False(File.Exists(csvPath))
        End Using
    End Sub

End Class
