''' <summary>
''' Checks that each pick-status refresh button on frmDockFlow reads its own SQLite database and
''' tags load plan lines with the statuses found there. Each test writes its files before building
''' the form, then clicks buttons with Raise and collects message boxes with Dialogs.
''' </summary>
Public Class PickStatusTests

    <Fact>
    Public Sub RefreshButtonsShowThePickStatusOfTheirOwnDatabase()
        Dim express = MakeLoadFile("EXPRESS", {"J=12|AN=5001", "J=5|AN=5003", "J=8|AN=5004"})
        ' The test expects the "L-5" row to be matched to load 5, and load 8, which has no row, to
        ' keep the bare suffix.
        Dim first = MakePickStatusFile("pick1", {"12", "Picked"}, {"L-5", "Picking"})
        Dim second = MakePickStatusFile("pick2", {"12", "Staged"})
        WriteSettings($"<EXPRESS>{express}</EXPRESS>", $"<PickStatusFile>{first}</PickStatusFile><PickStatusFile2>{second}</PickStatusFile2><PickStatusFile3 />")
        Using main As New frmDockFlow()
            main.LoadAllLoadPlans()

            Assert.Equal({"Pick status refreshed from database!"}, Dialogs(Sub() Raise(main.btnRefresh, "Click")))
            ' Only the text from " - To Despatch" onward is compared, so the rest of each line is
            ' not pinned.
            Assert.Equal({" - To Despatch - Picked", " - To Despatch - Picking", " - To Despatch"},
                         main.lstLoadPlan.Items.Cast(Of String)().Select(Function(l) l.Substring(l.IndexOf(" - To Despatch"))))

            ' The second database has no row for load 5, so its "Picking" must vanish: a refresh
            ' replaces statuses rather than adding to them.
            Dialogs(Sub() Raise(main.btnRefresh2, "Click"))
            Assert.EndsWith(" - To Despatch - Staged", CStr(main.lstLoadPlan.Items(0)))
            Assert.EndsWith(" - To Despatch", CStr(main.lstLoadPlan.Items(1)))
        End Using
    End Sub

    <Fact>
    Public Sub MissingDatabaseIsNamedAndTheListStaysAsItWas()
        Dim express = MakeLoadFile("EXPRESS", {"J=12|AN=5001"})
        Dim first = MakePickStatusFile("pick1", {"12", "Picked"})
        WriteSettings($"<EXPRESS>{express}</EXPRESS>", $"<PickStatusFile>{first}</PickStatusFile><PickStatusFile3>/nowhere/pick3.db</PickStatusFile3>")
        Using main As New frmDockFlow()
            Dialogs(Sub() Raise(main.btnRefresh, "Click"))
            Dim before = main.lstLoadPlan.Items.Cast(Of String)().ToList()

            Dim messages = Dialogs(Sub() Raise(main.btnRefresh3, "Click"))

            Assert.StartsWith("Pick status database not found (PickStatusFile3):", messages(0))
            Assert.Contains("/nowhere/pick3.db", messages(0))
            Assert.Equal(before, main.lstLoadPlan.Items.Cast(Of String)())
            ' Shows the snapshot held a status, so the equality above proves the failed refresh
            ' left existing statuses in place.
            Assert.EndsWith(" - Picked", before(0))
        End Using
    End Sub

End Class
