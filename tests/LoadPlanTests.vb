Imports System.Reflection

Public Class LoadPlanTests

    ''' <summary>
    ''' The escaped slash keeps a literal / whatever the culture's date separator, matching the day
    ''' shown in list lines.
    ''' </summary>
    Private ReadOnly Day As String = Date.Today.ToString("dd\/MM")

    ''' <summary>The main form (not shown, so behind the licence check) listing EXPRESS's load file.</summary>
    Private Shared Function MainWith(expressFile As String) As frmDockFlow
        WriteSettings($"<EXPRESS>{expressFile}</EXPRESS>")
        Dim main As New frmDockFlow()
        main.RefreshAndReselectCurrentLoad()
        Return main
    End Function

    <Fact>
    Public Sub ListShowsOneLineALoadOfEachCarrierAndBoldsCrossDockLoads()
        ' Load 12 has two orders but gives one list line, and its AR=X order makes it the bold
        ' line.
        Dim express = MakeLoadFile("EXPRESS", {"J=12|AN=5001|AV=Invoiced|AT=14", "J=12|AN=5002|AR=X", "J=5|AN=5003"})
        Dim inbound = MakeLoadFile("INBOUND", {"J=7|BA=Despatched|AT=Wait 2"})
        Dim tge = MakeLoadFile("TGE", {}, today:=False)
        ' Five carriers are listed, but only EXPRESS and INBOUND have rows for today.
        WriteSettings($"<CPU></CPU><EXPRESS>{express}</EXPRESS><TGE>{tge}</TGE><INBOUND>{inbound}</INBOUND><BAGTRANS>missing.xlsx</BAGTRANS>")
        Using main As New frmDockFlow()
            Dim messages = Dialogs(AddressOf main.LoadAllLoadPlans)

            ' Load numbers are right-aligned to three characters, and each step is padded to the
            ' width of its To form, so Invoiced plus three spaces lines up with To Invoice.
            ' INBOUND lines show only the despatch step and the dock text.
            Assert.Equal({$"LOAD  12 - EXPRESS {Day} - Invoiced   - To Consign  - To Label  - To Manifest - To Loscam - To Despatch - Dock 14",
                          $"LOAD   5 - EXPRESS {Day} - To Invoice - To Consign  - To Label  - To Manifest - To Loscam - To Despatch",
                          $"LOAD   7 - INBOUND {Day} - Despatched  - Wait 2"}, main.lstLoadPlan.Items.Cast(Of String)())
            ' BoldIndexes is private and read by reflection; it holds list indexes, here only 0
            ' for load 12.
            Assert.Equal({0}, DirectCast(GetType(frmDockFlow).GetField("BoldIndexes", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(main), HashSet(Of Integer)))
            ' TGE has no sheet for today: a warning names its file; a blank or missing file says nothing.
            Assert.Equal({$"No sheet for today ({Date.Today:dd.MM}) in TGE.xlsx."}, messages)
            ' Once the tab control has laid out its pages, every Load Plan control lies inside its page.
            main.TabControl1.CreateControl()
            ' Passing c.Text names the control that lies outside.
            Assert.All(main.tabLoadPlan.Controls.Cast(Of Control)(), Sub(c) Assert.True(main.tabLoadPlan.ClientRectangle.Contains(c.Bounds), c.Text))
        End Using
    End Sub

    <Fact>
    Public Sub StatusButtonFlipsItsStepAndKeepsTheLoadSelected()
        Dim express = MakeLoadFile("EXPRESS", {"J=12|AN=5001", "J=5|AN=5003|AV=Invoiced"})
        Using main = MainWith(express)
            ' Index 1 is load 5, whose row 3 is already Invoiced, so the click turns it back to To
            ' Invoice.
            main.lstLoadPlan.SelectedIndex = 1
            Assert.Empty(Dialogs(Sub() Raise(main.btnInvoiced, "Click")))

            Assert.Equal("To Invoice", Cell(express, "AV3"))
            Assert.Equal($"LOAD   5 - EXPRESS {Day} - To Invoice - To Consign  - To Label  - To Manifest - To Loscam - To Despatch", main.lstLoadPlan.SelectedItem)
        End Using
    End Sub

    <Fact>
    Public Sub DockButtonWritesTheDockAndItsLabelShowsTheLoad()
        Dim express = MakeLoadFile("EXPRESS", {"J=12|AN=5001", "J=5|AN=5003", "J=5|AN=5004"})
        Using main = MainWith(express)
            main.lstLoadPlan.SelectedIndex = 1
            Assert.Empty(Dialogs(Sub() Raise(main.btn16, "Click")))

            ' Both rows of load 5 get the dock; load 12's row 2 is left blank.
            Assert.Equal({"", "16", "16"}, {Cell(express, "AT2"), Cell(express, "AT3"), Cell(express, "AT4")})
            Assert.EndsWith(" - To Despatch - Dock 16", CStr(main.lstLoadPlan.SelectedItem))
            Assert.Equal("EXPRESS 5", main.lblDock16.Text)
            ' Dock 13, used by no load, keeps an empty label.
            Assert.Equal("", main.lblDock13.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TogglingTheLastOpenStepMakesTheLoadDespatched()
        Dim express = MakeLoadFile("EXPRESS", {"J=12|AN=5001|AV=Invoiced|AW=Consigned|AX=Labeled|AY=Manifested"})
        Using main = MainWith(express)
            ' No index is set, so the click acts on load 12, the line the refresh leaves selected.
            Assert.Empty(Dialogs(Sub() Raise(main.btnLoscam, "Click")))

            ' Setting the last open step also writes Despatched to BA.
            Assert.Equal({"Loscam", "Despatched"}, {Cell(express, "AZ2"), Cell(express, "BA2")})
            ' Despatched keeps a trailing space, padded to the width of To Despatch.
            Assert.Equal($"LOAD  12 - EXPRESS {Day} - Invoiced   - Consigned   - Labeled   - Manifested  - Loscam    - Despatched ", main.lstLoadPlan.SelectedItem)
        End Using
    End Sub

    <Fact>
    Public Sub UpdateLoadStatusRewritesThePaddedLine()
        Using main = MainWith(MakeLoadFile("EXPRESS", {"J=12|AN=5001", "J=5|AN=5003"}))
            ' Only the list line is checked here: load 5 becomes Despatched and gains Dock 14,
            ' with its other steps unchanged.
            main.UpdateLoadStatus(5, 14, True)

            Assert.Equal($"LOAD   5 - EXPRESS {Day} - To Invoice - To Consign  - To Label  - To Manifest - To Loscam - Despatched - Dock 14", main.lstLoadPlan.Items(1))
        End Using
    End Sub

End Class
