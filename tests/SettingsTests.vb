Imports System.Xml

Public Class SettingsTests

    ''' <summary>
    ''' One XDock customer and an empty Skid list, so each test can check that saving keeps existing
    ''' customers.
    ''' </summary>
    Private Const Customers As String = "<XDockCustomers><Customer>North</Customer></XDockCustomers><SkidCustomers />"

    ''' <summary>Opens Settings from the main form's menu, as the program does, and hands it to use.</summary>
    Private Shared Sub WithSettingsWindow(use As Action(Of frmSettings))
        Using main As New frmDockFlow()
            Raise(main.mnuSettings, "Click")
            ' Single throws unless exactly one settings window is open once the click returns;
            ' closing it in Finally stops a failed assertion from leaving a second one for the
            ' next test.
            Dim settings = Application.OpenForms.OfType(Of frmSettings)().Single()
            Try
                use(settings)
            Finally
                settings.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Rereads Settings.xml from disk on each call, so assertions see what was saved; an unmatched
    ''' xpath yields Nothing, and the caller's InnerText then throws.
    ''' </summary>
    Private Shared Function SettingsNode(xpath As String) As XmlNode
        Dim doc As New XmlDocument()
        doc.Load(SettingsPath)
        Return doc.SelectSingleNode(xpath)
    End Function

    <Fact>
    Public Sub SavingSettingsWritesThePathAndKeepsTheCustomerLists()
        WriteSettings("<CPU /><EXPRESS />", "<PickStatusFile /><PickStatusFile2 /><PickStatusFile3 />" & Customers)
        Dim express = MakeLoadFile("EXPRESS", {"J=12|AN=5001"})
        WithSettingsWindow(Sub(settings)
                               ' Expects one grid row per LoadFiles or pick status element in file
                               ' order, with no rows for the customer lists.
                               Assert.Equal({"CPU", "EXPRESS", "PickStatusFile", "PickStatusFile2", "PickStatusFile3"},
                                            settings.dgvSettings.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
                               ' Row 1 is EXPRESS, and column 1 holds its path.
                               settings.dgvSettings.Rows(1).Cells(1).Value = express
                               Assert.Equal({"Settings saved successfully!"}, Dialogs(Sub() Raise(settings.btnSave, "Click")))
                           End Sub)

        Assert.Equal(express, SettingsNode("/Settings/LoadFiles/EXPRESS").InnerText)
        Assert.Equal("<Customer>North</Customer>", SettingsNode("/Settings/XDockCustomers").InnerXml)
    End Sub

    <Fact>
    Public Sub CustomerDefaultsAddsRefusesDuplicatesAndSettingsSaveKeepsThem()
        WriteSettings("<EXPRESS />", "<PickStatusFile />" & Customers)
        Dim messages As New List(Of String)
        WithSettingsWindow(Sub(settings)
                               ' frmCustomerDefaults opens modally, so it is handed to the answer;
                               ' the nested Dialogs calls inside then do the answering, because
                               ' only the innermost level acts.
                               Dialogs(Sub() Raise(settings.btnCustomerDefaults, "Click"),
                                       Sub(f)
                                           Dim defaults = DirectCast(f, frmCustomerDefaults)
                                           messages.AddRange(Dialogs(Sub() Raise(defaults.btnAddXDock, "Click"), Enter("Harborline")))
                                           ' North is already listed, so this gives the only
                                           ' message from the three additions.
                                           messages.AddRange(Dialogs(Sub() Raise(defaults.btnAddXDock, "Click"), Enter("North")))
                                           messages.AddRange(Dialogs(Sub() Raise(defaults.btnAddSkid, "Click"), Enter("Fresmart")))
                                           messages.AddRange(Dialogs(Sub() Raise(defaults.btnSave, "Click")))
                                       End Sub)
                               ' Saving Settings afterwards must keep the lists
                               ' frmCustomerDefaults just wrote, with Harborline appended after
                               ' North.
                               messages.AddRange(Dialogs(Sub() Raise(settings.btnSave, "Click")))
                           End Sub)

        Assert.Equal({"Customer already in list.", "Customer defaults saved successfully!", "Settings saved successfully!"}, messages)
        Assert.Equal("<Customer>North</Customer><Customer>Harborline</Customer>", SettingsNode("/Settings/XDockCustomers").InnerXml)
        Assert.Equal("<Customer>Fresmart</Customer>", SettingsNode("/Settings/SkidCustomers").InnerXml)
    End Sub

    <Fact>
    Public Sub CustomerDefaultsCancelLeavesTheFileAndRemoveNeedsASelection()
        WriteSettings("<EXPRESS />", Customers)
        Dim before As String = File.ReadAllText(SettingsPath)
        Dim messages As List(Of String) = Nothing
        Using defaults As New frmCustomerDefaults()
            Dialogs(Sub() defaults.ShowDialog(),
                    Sub(f)
                        ' This addition's messages are ignored; the final file check shows that
                        ' Cancel discards it.
                        Dialogs(Sub() Raise(defaults.btnAddXDock, "Click"), Enter("Harborline"))
                        ' The Skid list is empty, so nothing can be selected.
                        messages = Dialogs(Sub() Raise(defaults.btnRemoveSkid, "Click"))
                        ' Cancel closes the dialog, so ShowDialog returns.
                        Raise(defaults.btnCancel, "Click")
                    End Sub)
        End Using

        Assert.Equal({"Please select a customer to remove."}, messages)
        Assert.Equal(before, File.ReadAllText(SettingsPath))
    End Sub

End Class
