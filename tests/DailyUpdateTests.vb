''' <summary>
''' Drives the Paste Daily Update form against a one-row EXPRESS load file and checks what Apply
''' writes. Each test opens the form from the main form's menu with EXPRESS chosen, works it inside
''' a callback and collects the messages Apply shows. With two pasted lines and Load and Cust
''' mapped, two rows are added below the existing one with only the mapped columns filled. With
''' nothing pasted, Apply only prompts and the file is left unwritten.
''' </summary>
Public Class DailyUpdateTests

    ''' <summary>Opens Paste Daily Update from the main form's menu, as the program does, and hands it to use.</summary>
    Private Shared Sub WithDailyUpdates(use As Action(Of frmDailyUpdates))
        Using main As New frmDockFlow()
            Raise(main.PasteDailyUpdateToolStripMenuItem, "Click")
            ' Single fails the test unless the menu click left exactly one Paste Daily Update form
            ' open.
            Dim updates = Application.OpenForms.OfType(Of frmDailyUpdates)().Single()
            Try
                updates.cboCarrier.SelectedItem = "EXPRESS"
                use(updates)
            Finally
                updates.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ApplyAddsThePastedLinesWithTheirMappedColumns()
        Dim express = MakeLoadFile("EXPRESS", {"J=12|AN=5001|C=Depot"})
        WriteSettings($"<EXPRESS>{express}</EXPRESS>")
        Dim messages As List(Of String) = Nothing
        WithDailyUpdates(Sub(updates)
                             Assert.Equal({"Del Date", "Customer", "Load #", "Order No", "Pallets", "Lifts"}, updates.lstHeaders.Items.Cast(Of String)())
                             updates.txtPaste.Text = "Load" & vbTab & "Order" & vbTab & "Cust" & vbCrLf &
                                                     "20" & vbTab & "6001" & vbTab & "Harborline" & vbCrLf &
                                                     "20" & vbTab & "6002" & vbTab & "Fresmart"
                             Dim rows = updates.pnlMappings.Controls.OfType(Of MappingRow)().ToList()
                             Assert.Equal({"Load", "Order", "Cust"}, rows.Select(Function(r) r.ExcelHeader))
                             ' Order is left unmapped, so AN stays blank in both added rows.
                             For Each drop In {(rows(0), "Load #"), (rows(2), "Customer")}
                                 Raise(drop.Item1.txtTarget, "DragDrop", New DragEventArgs(New DataObject(DataFormats.Text, drop.Item2), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
                             Next
                             messages = Dialogs(Sub() Raise(updates.btnApply, "Click"))
                         End Sub)

        Assert.Equal({"2 rows added."}, messages)
        ' Row 2 holds the existing load 12 line, so the pasted lines land in rows 3 and 4.
        Assert.Equal({"20", "Harborline", "", "20", "Fresmart", ""}, {"J3", "C3", "AN3", "J4", "C4", "AN4"}.Select(Function(a) Cell(express, a)))
    End Sub

    <Fact>
    Public Sub ApplyWithNothingPastedWritesNothing()
        Dim express = MakeLoadFile("EXPRESS", {"J=12|AN=5001|C=Depot"})
        WriteSettings($"<EXPRESS>{express}</EXPRESS>")
        Dim before As Date = File.GetLastWriteTimeUtc(express)
        Dim messages As List(Of String) = Nothing
        WithDailyUpdates(Sub(updates) messages = Dialogs(Sub() Raise(updates.btnApply, "Click")))

        Assert.Equal({"Paste the update with its header line and map at least one column."}, messages)
        ' An unchanged write time shows the workbook was not saved.
        Assert.Equal(before, File.GetLastWriteTimeUtc(express))
    End Sub

End Class
