''' <summary>
''' Checks the orders window of a load and the Modify Order dialog it opens. OpenFirstLoad writes
''' settings for EXPRESS with fresmart as a skid customer, double-clicks the first load line, and
''' hands the orders window to the test before closing it; Lines turns each list line into
''' comma-joined text. The tests cover which rows are listed, the no-selection warning, what Save
''' writes to the load file, and how a blank pallet type picks the customer defaults.
''' </summary>
Public Class OrderTests

    ''' <summary>Double-clicks EXPRESS's first load in the main list and hands its orders window to answer.</summary>
    Private Shared Sub OpenFirstLoad(expressFile As String, answer As Action(Of frmLoadOrders))
        WriteSettings($"<EXPRESS>{expressFile}</EXPRESS>", "<XDockCustomers /><SkidCustomers><Customer>fresmart</Customer></SkidCustomers>")
        Using main As New frmDockFlow()
            ' Fills the list so the double-click has a first load to open.
            main.RefreshAndReselectCurrentLoad()
            Dialogs(Sub() Raise(main.lstLoadPlan, "DoubleClick"),
                    Sub(f)
                        answer(DirectCast(f, frmLoadOrders))
                        f.Close()
                    End Sub)
        End Using
    End Sub

    Private Shared Function Lines(orders As frmLoadOrders) As String()
        Return orders.lvOrders.Items.Cast(Of ListViewItem)().
            Select(Function(i) String.Join(",", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray()
    End Function

    <Fact>
    Public Sub OrdersWindowListsExactlyTheOrdersOfTheLoad()
        ' Load 12 is the first line, so its two orders are listed and load 5's order 5003 is not.
        Dim express = MakeLoadFile("EXPRESS", {"J=12|AN=5001|C=Harborline|AO=4|AP=2|AQ=Loscam|AR=X", "J=5|AN=5003|C=Depot", "J=12|AN=5002|C=Fresmart|AO=1|AP=1|AQ=Skid"})
        Dim listed As String() = Nothing
        Dim noSelection As List(Of String) = Nothing
        OpenFirstLoad(express, Sub(orders)
                                   listed = Lines(orders)
                                   ' Nothing is selected yet, so Modify only warns.
                                   noSelection = Dialogs(Sub() Raise(orders.btnModify, "Click"))
                               End Sub)

        Assert.Equal({"5001,Harborline,4,2,Loscam,X", "5002,Fresmart,1,1,Skid,"}, listed)
        Assert.Equal({"Please select an order to modify."}, noSelection)
    End Sub

    <Fact>
    Public Sub SavingModifyOrderWritesTheRowAndRefreshesTheOrders()
        ' Order 5002 also stands under load 7, above load 12's row; only load 12's row may change.
        Dim express = MakeLoadFile("EXPRESS", {"J=12|AN=5001|C=Harborline|AO=4|AP=2|AQ=Loscam", "J=7|AN=5002|C=Fresmart|AO=1|AP=1|AQ=Skid|AR=X",
                                               "J=12|AN=5002|C=Fresmart|AO=1|AP=1|AQ=Skid|AR=X"})
        Dim saved As List(Of String) = Nothing
        Dim listed As String() = Nothing
        OpenFirstLoad(express, Sub(orders)
                                   orders.lvOrders.Items(1).Selected = True
                                   Dialogs(Sub() Raise(orders.btnModify, "Click"),
                                           Sub(f)
                                               Dim modify = DirectCast(f, frmModifyOrder)
                                               modify.txtPallet.Text = "6"
                                               modify.txtLift.Text = "3"
                                               modify.rbLoscam.Checked = True
                                               modify.chkXDock.Checked = False
                                               saved = Dialogs(Sub() Raise(modify.btnSave, "Click"))
                                           End Sub)
                                   listed = Lines(orders)
                               End Sub)

        Assert.Equal({"Order updated successfully!"}, saved)
        ' Unchecking XDock clears AR, and choosing Loscam writes it to AQ.
        Assert.Equal({"5002", "6", "3", "Loscam", ""}, {"AN4", "AO4", "AP4", "AQ4", "AR4"}.Select(Function(a) Cell(express, a)))
        Assert.Equal({"1", "Skid", "X"}, {"AO3", "AQ3", "AR3"}.Select(Function(a) Cell(express, a)))
        ' Read after Modify Order closes, so the new pallet and lift counts show the list was
        ' reloaded.
        Assert.Equal({"5001,Harborline,4,2,Loscam,", "5002,Fresmart,6,3,Loscam,"}, listed)
    End Sub

    <Fact>
    Public Sub BlankPalletTypeTakesTheCustomerDefaults()
        ' AQ is blank, so the choice comes from the customer lists. Fresmart Depot is expected to
        ' count as a skid customer under the lower-case fresmart entry, and the empty XDock list
        ' gives no cross-dock.
        Dim express = MakeLoadFile("EXPRESS", {"J=12|AN=5002|C=Fresmart Depot|AO=1|AP=1"})
        Dim chosen As Boolean() = Nothing
        OpenFirstLoad(express, Sub(orders)
                                   orders.lvOrders.Items(0).Selected = True
                                   Dialogs(Sub() Raise(orders.btnModify, "Click"),
                                           Sub(f)
                                               Dim modify = DirectCast(f, frmModifyOrder)
                                               chosen = {modify.rbSkid.Checked, modify.chkXDock.Checked}
                                               ' Closed without pressing Save.
                                               f.Close()
                                           End Sub)
                               End Sub)

        Assert.Equal({True, False}, chosen)
    End Sub

End Class
