' Runs a dock load-plan board. It reads the per-carrier Excel load files listed under LoadFiles in
' Settings.xml and reduces each load to one summary line in lstLoadPlan. From there the user can
' flip status cells, assign docks and mark loads despatched, and each change is written back to
' the workbook. The line text is the shared state: fields joined by " - " in a fixed order (load
' and carrier/date, then five status fields, despatch, optional dock, optional pick status), and
' most handlers parse it by position to recover the load, carrier and file. Every write follows
' the same order: open the workbook, match rows on the load number, save, then
' RefreshAndReselectCurrentLoad rebuilds the list, restores the selection and redraws the dock
' labels. BoldIndexes links list positions to the owner-drawn painter, so it is rebuilt together
' with the list.
Imports ClosedXML.Excel
Imports System.Xml
Imports System.IO

Partial Public Class frmDockFlow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses on the handlers below can attach to these
    ''' controls.
    ''' </summary>
    Friend WithEvents txtOrder As TextBox
    Friend WithEvents txtLift As TextBox
    Friend WithEvents txtPallet As TextBox
    Friend WithEvents rbLoscam As RadioButton
    Friend WithEvents rbCPU As RadioButton
    Friend WithEvents rbTLS As RadioButton
    Friend WithEvents rbBagTrans As RadioButton
    Friend WithEvents chkXDock As CheckBox
    Friend WithEvents chkPickStatus As CheckBox
    Friend WithEvents lstLoadPlan As ListBox

    ' The pick status of each load (CleanNumber of LoadNo) that the last refresh read.
    Private PickStatusByLoad As New Dictionary(Of String, String)

    ''' <summary>
    ''' Shows a fixed, read-only information box; nothing else depends on it.
    ''' </summary>
    Private Sub mnuAbout_Click(sender As Object, e As EventArgs) Handles mnuAbout.Click
        MessageBox.Show("DockFlow" & vbCrLf & vbCrLf &
                        "© 2026 DockFlow - Created by Jane Doe " & vbCrLf &
                        "Developed for efficiency & accuracy" & vbCrLf & vbCrLf &
                        "Contact: jane.doe@mail.example" & vbCrLf & vbCrLf &
                        "Version: v1.19",
                        "About DockFlow",
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub mnuSettings_Click(sender As Object, e As EventArgs) Handles mnuSettings.Click
        frmSettings.Show()
    End Sub

    ''' <summary>
    ''' Reuses the double-click handler, which reads only the current selection, so passing Nothing
    ''' for sender and e is harmless.
    ''' </summary>
    Private Sub btnModify_Click(sender As Object, e As EventArgs) Handles btnModify.Click
        lstLoadPlan_DoubleClick(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Lets other forms trigger a full rebuild of the list without reaching the private handlers.
    ''' </summary>
    Public Sub RefreshLoadPlan()
        ' Public wrapper to call LoadAllLoadPlans from other forms
        LoadAllLoadPlans()
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and the first failure shows its own message and stops, so no CSV
    ''' is written until the order number, both counts and a carrier are all valid.
    ''' </summary>
    Private Sub btnSingleRun_Click(sender As Object, e As EventArgs) Handles btnSingleRun.Click
        ' Step 1: Collect & validate inputs
        Dim orderNo As String = txtOrder.Text.Trim()
        Dim pallets As String = txtPallet.Text.Trim()
        Dim lifts As String = txtLift.Text.Trim()

        If String.IsNullOrEmpty(orderNo) Then
            MessageBox.Show("Please enter Order #", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim palletCount As Integer
        ' TryParse fails on blanks and non-digits, and the extra test rejects zero and negatives,
        ' so "0" and "-2" both fail here.
        If Not Integer.TryParse(pallets, palletCount) OrElse palletCount <= 0 Then
            MessageBox.Show("Please enter a valid Pallet Count", "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim liftCount As Integer
        If Not Integer.TryParse(lifts, liftCount) OrElse liftCount <= 0 Then
            MessageBox.Show("Please enter a valid Lift Count", "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' Step 2: Determine carrier
        Dim carrier As String = ""
        ' The carrier comes only from the CPU, BagTrans and TLS buttons; rbLoscam sets the goods
        ' type below instead. If several were checked, the last matching test would win.
        If rbCPU.Checked Then carrier = "CPU"
        If rbBagTrans.Checked Then carrier = "BAGTRANS"
        If rbTLS.Checked Then carrier = "TLS"

        If String.IsNullOrEmpty(carrier) Then
            MessageBox.Show("Please select a carrier (CPU / BagTrans / TLS)", "Missing Carrier", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' Step 3: Determine goods type & X flag
        Dim goodsType As String = If(rbLoscam.Checked, "LOSCAM", "SKID")
        Dim xFlag As String = If(chkXDock.Checked, "X", "")

        ' Step 4: Build CSV line (simple, one row)
        Dim csvLine As String = $"{orderNo},{carrier},{palletCount},{liftCount},{goodsType},{xFlag}"

        ' Step 5: Save to invoice.csv
        Dim csvPath As String = Path.Combine(Application.StartupPath, "invoice.csv")
        Try
            ' Always overwrite (single run only)
            File.WriteAllText(csvPath, csvLine & vbCrLf)

            ' The success message appears before the launch attempt, so a failed launch still
            ' leaves a complete CSV behind.
            MessageBox.Show("Single Run exported successfully!" & vbCrLf &
                            $"File: {Path.GetFileName(csvPath)}",
                            "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Step 6: Launch Invoice.exe
            Dim invoiceExe As String = Path.Combine(Application.StartupPath, "Invoice.exe")
            If File.Exists(invoiceExe) Then
                ' A separate Try keeps a launch failure from being reported as a CSV failure by
                ' the outer handler.
                Try
                    Process.Start(invoiceExe)
                Catch ex As Exception
                    MessageBox.Show("CSV ready, but Invoice.exe failed to start:" & vbCrLf & ex.Message,
                                    "Launch Failed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            Else
                MessageBox.Show("CSV exported!" & vbCrLf &
                                "Place Invoice.exe in the app folder to auto-launch.",
                                "Tip", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show("Failed to create invoice.csv:" & vbCrLf & ex.Message,
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts either a column number or Excel letters. Letters are read as base 26 with A=1, e.g.
    ''' "AT" gives 1*26+20 = 46. A number is accepted only within 1 to 16384, and any other
    ''' character returns 0, so "A1" gives 0.
    ''' </summary>
    Private Function ColumnNameToIndex(col As String) As Integer
        ' col = "Q", "AT", "2222", etc.
        col = col.Trim().ToUpper()

        If col = "" Then Return 0

        ' === Handle numeric formats like 2222, 2221, etc. ===
        If IsNumeric(col) Then
            ' Zero, negative and too-large numbers such as "17000" all fall through to 0, so
            ' callers can treat 0 as "no column".
            Dim num As Integer = CInt(col)
            If num >= 1 AndAlso num <= 16384 Then
                Return num   ' Already a valid column index
            Else
                Return 0     ' Invalid numeric column
            End If
        End If

        ' === Handle letter-based Excel columns (A, B, ..., Z, AA, AB...) ===
        Dim result As Integer = 0
        For i As Integer = 0 To col.Length - 1
            Dim c As Char = col(i)

            ' Validate A–Z only
            If c < "A"c OrElse c > "Z"c Then Return 0

            ' Each earlier letter is shifted one base-26 place: "BA" goes 2, then 2*26+1 = 53.
            result = result * 26 + (Asc(c) - Asc("A") + 1)
        Next

        Return result
    End Function

    ''' <summary>
    ''' Ticks chkPickStatus before reloading so LoadAllLoadPlans appends the pick status for each
    ''' load. The Finally block restores the cursor even if the refresh or reload throws.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            chkPickStatus.Checked = True
            RefreshPickStatusData()
            LoadAllLoadPlans()
            MessageBox.Show("Pick status refreshed from database!", "Updated", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Unlike ColumnNameToIndex it takes no numeric form and checks no characters, so only plain
    ''' letters give a meaningful result; blank or Nothing gives 0.
    ''' </summary>
    Public Shared Function ColumnLetterToNumber(columnLetter As String) As Integer
        If String.IsNullOrEmpty(columnLetter) Then Return 0

        columnLetter = columnLetter.ToUpper().Trim()
        Dim result As Integer = 0
        For Each c As Char In columnLetter
            result = result * 26 + (Asc(c) - Asc("A") + 1)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Builds the node name by joining the carrier and the column type, e.g. "EXPRESS" and "Dock"
    ''' search for //EXPRESSDock. It returns 0 when the node is missing or blank, and otherwise the
    ''' column number of the letters the node holds.
    ''' </summary>
    Private Function GetColumnNumber(doc As XmlDocument, carrier As String, columnType As String) As Integer
        Dim xmlPrefix As String = carrier

        If carrier = "INBOUND" Then
            xmlPrefix = "Inbound" ' XML uses <InboundDock>, not <INBOUNDDock>
        End If

        Dim node As XmlNode = doc.SelectSingleNode("//" & xmlPrefix & columnType)

        If node IsNot Nothing AndAlso Not String.IsNullOrEmpty(node.InnerText.Trim()) Then
            Return ColumnLetterToNumber(node.InnerText.Trim())
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Reads Settings.xml again on every call and returns True as soon as any non-blank Customer
    ''' keyword appears anywhere in the name, ignoring case, so the keyword "North" matches "north
    ''' depot". A missing file, missing section or any load error gives False.
    ''' </summary>
    Public Shared Function IsXDockCustomer(customerName As String) As Boolean
        If String.IsNullOrEmpty(customerName) Then Return False

        Try
            Dim settingsPath As String = Path.Combine(Application.StartupPath, "Settings.xml")
            ' Settings file is in the output folder
            If Not File.Exists(settingsPath) Then
                Return False
            End If

            Dim doc As New XmlDocument()
            doc.Load(settingsPath)

            Dim xdockNode As XmlNode = doc.SelectSingleNode("//XDockCustomers")
            If xdockNode IsNot Nothing Then
                For Each customerNode As XmlNode In xdockNode.SelectNodes("Customer")
                    Dim keyword As String = customerNode.InnerText.Trim()
                    If Not String.IsNullOrEmpty(keyword) AndAlso customerName.IndexOf(keyword, StringComparison.OrdinalIgnoreCase) >= 0 Then
                        Return True
                    End If
                Next
            End If
        Catch ex As Exception
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Works the same way as IsXDockCustomer but reads the SkidCustomers list, so the two lists are
    ''' kept and matched independently.
    ''' </summary>
    Public Shared Function IsSkidCustomer(customerName As String) As Boolean
        If String.IsNullOrEmpty(customerName) Then Return False

        Try
            Dim settingsPath As String = Path.Combine(Application.StartupPath, "Settings.xml")
            ' Settings file is in the output folder
            If Not File.Exists(settingsPath) Then
                Return False
            End If

            Dim doc As New XmlDocument()
            doc.Load(settingsPath)

            Dim skidNode As XmlNode = doc.SelectSingleNode("//SkidCustomers")
            If skidNode IsNot Nothing Then
                For Each customerNode As XmlNode In skidNode.SelectNodes("Customer")
                    Dim keyword As String = customerNode.InnerText.Trim()
                    If Not String.IsNullOrEmpty(keyword) AndAlso customerName.IndexOf(keyword, StringComparison.OrdinalIgnoreCase) >= 0 Then
                        Return True
                    End If
                Next
            End If
        Catch ex As Exception
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Parses the selected line into its load number and carrier keyword, then looks the carrier up
    ''' in Settings.xml to find its load file. On any failure all three fields are Nothing, and
    ''' callers test only FilePath.
    ''' </summary>
    Private Function GetLoadInfoFromSelectedItem() As (FilePath As String, LoadNumber As String, Carrier As String)
        If lstLoadPlan.SelectedItem Is Nothing Then Return (Nothing, Nothing, Nothing)

        ' Field 0 is "LOAD  nn" and field 1 is "CARRIER dd/MM"; a line with no " - " cannot be a
        ' load line.
        Dim parts = lstLoadPlan.SelectedItem.ToString().Split(New String() {" - "}, StringSplitOptions.None)
        If parts.Length < 2 Then Return (Nothing, Nothing, Nothing)

        ' LoadNumber: "LOAD 5" → "5"
        Dim loadNumber As String = parts(0).Replace("LOAD ", "").Trim()

        ' Carrier: "EXPRESS 14/03" or "INBOUND 13/03" → "EXPRESS" or "INBOUND"
        Dim carrierPart As String = parts(1).Trim()
        Dim carrier As String = carrierPart

        ' Extract keyword before first space (EXPRESS, INBOUND, TGE, etc.)
        If carrierPart.Contains(" ") Then
            carrier = carrierPart.Split(" "c)(0)
        End If

        ' Normalize INBOUND case just in case
        If carrier.Equals("INBOUND", StringComparison.OrdinalIgnoreCase) Then
            carrier = "INBOUND"
        End If

        ' Get file path from Settings.xml
        Dim settingsPath As String = Path.Combine(Application.StartupPath, "Settings.xml")
        ' Missing or unreadable settings return silently; only a bad load-file path below gets a
        ' message box.
        If Not File.Exists(settingsPath) Then Return (Nothing, Nothing, Nothing)

        Dim doc As New XmlDocument()
        Try
            doc.Load(settingsPath)
        Catch ex As Exception
            Return (Nothing, Nothing, Nothing)
        End Try

        Dim filePath As String = GetNodeText(doc, carrier)

        If String.IsNullOrWhiteSpace(filePath) OrElse Not File.Exists(filePath) Then
            MessageBox.Show($"Load file not found or invalid:{vbCrLf}{filePath}", "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (Nothing, Nothing, Nothing)
        End If

        Return (filePath, loadNumber, carrier)
    End Function

    ''' <summary>
    ''' Rewrites only the list text for one load, not the workbook. It finds the line by its padded
    ''' prefix, drops every old Dock and despatch field, then adds the despatch state first and the
    ''' dock last, so repeated calls never stack duplicates.
    ''' </summary>
    Public Sub UpdateLoadStatus(loadNumber As Integer, dockNumber As Integer, isDespatched As Boolean)
        ' 1. Find the matching item in the ListBox
        Dim loadPrefix As String = "LOAD " & CStr(loadNumber).PadLeft(3) & " -"
        Dim lstIndex As Integer = -1

        For i As Integer = 0 To lstLoadPlan.Items.Count - 1
            Dim item As String = lstLoadPlan.Items(i).ToString().Trim()
            If item.StartsWith(loadPrefix, StringComparison.OrdinalIgnoreCase) Then
                lstIndex = i
                Exit For
            End If
        Next

        ' An unknown load number leaves the list untouched, with no message.
        If lstIndex = -1 Then Return ' Load not found → silently exit

        ' 2. Get current full text
        Dim originalText As String = lstLoadPlan.Items(lstIndex).ToString().Trim()

        ' 3. Remove the load header part (e.g., "LOAD 254 -")
        ' Cutting by the prefix length holds because the StartsWith test above matched this same
        ' prefix, differing at most in letter case.
        Dim restOfText As String = originalText.Substring(loadPrefix.Length).Trim()

        ' 4. Split remaining parts by " - "
        Dim parts = restOfText.Split(New String() {" - "}, StringSplitOptions.RemoveEmptyEntries)

        ' 5. Convert to list so we can modify it
        Dim statusList As List(Of String) = New List(Of String)(parts)

        ' 6. Remove ALL existing Dock entries and previous Despatched/To Despatch entries
        '    (because we will decide the new Despatched status from current row data)
        statusList.RemoveAll(Function(p) p.Trim().StartsWith("Dock ") OrElse
                                       p.Trim() = "Despatched" OrElse
                                       p.Trim() = "To Despatch")

        ' 7. Add the correct Despatched status
        If isDespatched Then
            statusList.Add("Despatched")
        Else
            statusList.Add("To Despatch")
        End If

        ' 8. Add Dock if requested
        If dockNumber > 0 Then
            statusList.Add("Dock " & dockNumber)
        End If

        ' 9. Rebuild the final text: "LOAD 254 - EXPRESS 15/03 - ... - Despatched - Dock 14"
        Dim newText As String = loadPrefix & " " & String.Join(" - ", statusList)

        ' 10. Update the ListBox item
        lstLoadPlan.Items(lstIndex) = newText
    End Sub

    ''' <summary>
    ''' Writes newValue into the given column on every row whose column-J load number matches,
    ''' starting at row 2. It saves even when no row matched, and a missing file returns quietly.
    ''' </summary>
    Private Sub UpdateLoadStatusInExcel(filePath As String, loadNo As String, column As Integer, newValue As String)
        If Not File.Exists(filePath) Then Return

        Try
            Using wb As New XLWorkbook(filePath)
                Dim ws As IXLWorksheet = GetWorksheetByTodayDate(wb, filePath)
                If ws Is Nothing Then Return

                Dim loadColumn As Integer = GetLoadColumnFromSettings(loadNo)

                For row As Integer = 2 To ws.LastRowUsed().RowNumber()
                    If CleanNumber(ws.Cell(row, loadColumn).Value) = loadNo Then
                        ws.Cell(row, column).Value = newValue
                    End If
                Next

                wb.Save()
            End Using
        Catch ex As Exception
            MessageBox.Show("Failed to update Excel: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Ignores loadNo and always answers 10, so every caller searches column J whatever the load.
    ''' </summary>
    Private Function GetLoadColumnFromSettings(loadNo As String) As Integer
        Return 10  ' column J
    End Function

    ''' <summary>
    ''' Builds the status tail for INBOUND lines, which carry only despatch and dock. E.g. "" and
    ''' "14" give " - To Despatch - Dock 14". A dock value starting "Wait" is shown as it stands, so
    ''' "Waiting" gives " - Waiting".
    ''' </summary>
    Private Function GetStatusInboundText(despatched As String, Optional dock As String = "") As String
        Dim despatchedText As String = If(despatched.Trim() = "Despatched", "Despatched", "To Despatch").PadRight(11)
        Dim dockText As String = If(String.IsNullOrEmpty(dock.Trim()), "", If(dock.Trim().StartsWith("Wait"), $" - {dock.Trim()}", $" - Dock {dock.Trim()}"))
        Return $" - {despatchedText}{dockText}"
    End Function

    ''' <summary>
    ''' Each field is padded past its longest wording, which keeps the list aligned. Because at
    ''' least one space always comes before the next "-", splitting on " - " gives back exactly one
    ''' field per status. Any cell value other than the exact done word counts as to-do, so a blank
    ''' Invoiced cell reads "To Invoice".
    ''' </summary>
    Private Function GetStatusText(invoiced As String, consigned As String, labeled As String, manifested As String, loscam As String, despatched As String, Optional dock As String = "") As String
        Dim invPart As String = If(invoiced.Trim() = "Invoiced", "Invoiced", "To Invoice").PadRight(11)
        Dim conPart As String = If(consigned.Trim() = "Consigned", "Consigned", "To Consign").PadRight(12)
        Dim labPart As String = If(labeled.Trim() = "Labeled", "Labeled", "To Label").PadRight(10)
        Dim manPart As String = If(manifested.Trim() = "Manifested", "Manifested", "To Manifest").PadRight(12)
        Dim loscamPart As String = If(loscam.Trim() = "Loscam", "Loscam", "To Loscam").PadRight(10)
        Dim despPart As String = If(despatched.Trim() = "Despatched", "Despatched", "To Despatch").PadRight(11)
        Dim dockPart As String = If(String.IsNullOrEmpty(dock.Trim()), "", If(dock.Trim().StartsWith("Wait"), $" - {dock.Trim()}", $" - Dock {dock.Trim()}"))

        Return $" - {invPart}- {conPart}- {labPart}- {manPart}- {loscamPart}- {despPart}{dockPart}"
    End Function

    Private Sub btnInvoiced_Click(sender As Object, e As EventArgs) Handles btnInvoiced.Click
        ' Columns 48 to 52 hold the five per-load steps, in the same order GetStatusText shows
        ' them.
        ToggleStatus(48, "Invoiced", "To Invoice")
    End Sub

    Private Sub btnConsign_Click(sender As Object, e As EventArgs) Handles btnConsign.Click
        ToggleStatus(49, "Consigned", "To Consign")
    End Sub

    Private Sub btnLabeled_Click(sender As Object, e As EventArgs) Handles btnLabeled.Click
        ToggleStatus(50, "Labeled", "To Label")
    End Sub

    Private Sub btnManifested_Click(sender As Object, e As EventArgs) Handles btnManifested.Click
        ToggleStatus(51, "Manifested", "To Manifest")
    End Sub

    Private Sub btnLoscam_Click(sender As Object, e As EventArgs) Handles btnLoscam.Click
        ToggleStatus(52, "Loscam", "To Loscam")
    End Sub

    Private Sub ToggleStatus(column As Integer, doneText As String, todoText As String)
        Dim info = GetLoadInfoFromSelectedItem()
        If info.FilePath Is Nothing Then
            MessageBox.Show("No load selected or file not found.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Try
            Using wb As New XLWorkbook(info.FilePath)
                Dim ws As IXLWorksheet = GetWorksheetByTodayDate(wb, info.FilePath)
                If ws Is Nothing Then Return

                Dim headerRow As Integer = FindHeaderRow(ws)
                ' The load column is found by its "Load #" header here, while the despatch and
                ' Excel-update paths use the fixed column 10.
                Dim loadColumn As Integer = FindColumn(ws.Row(headerRow), "Load #")
                Dim updated As Boolean = False

                For row As Integer = 2 To ws.LastRowUsed().RowNumber()
                    If CleanNumber(ws.Cell(row, loadColumn).Value) = info.LoadNumber Then
                        Dim newValue As String = If(String.Compare(ws.Cell(row, column).GetString().Trim(), doneText, True) = 0, todoText, doneText)
                        ws.Cell(row, column).Value = newValue
                        updated = True
                        ' Only the first matching row is flipped, while AssignDock writes every
                        ' row of the load.
                        Exit For
                    End If
                Next

                If updated Then
                    wb.Save()
                End If
            End Using

            ' Refresh and reselect the current load
            RefreshAndReselectCurrentLoad()

            ' When the five steps of the load are done and it still reads To Despatch, BA is set.
            If lstLoadPlan.SelectedIndex >= 0 Then
                Dim parts = lstLoadPlan.SelectedItem.ToString().Split(New String() {" - "}, StringSplitOptions.None)
                If parts.Length >= 8 AndAlso Not parts.Skip(2).Take(5).Any(AddressOf IsToDoStatus) AndAlso parts(7).Trim() = "To Despatch" Then
                    ' This can trigger a second save and reload inside SetDespatchedIfNeeded, so
                    ' one click may rebuild the list twice.
                    SetDespatchedIfNeeded(lstLoadPlan.SelectedIndex, True)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Error toggling status: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btn13_Click(sender As Object, e As EventArgs) Handles btn13.Click
        AssignDock("13")
    End Sub

    Private Sub btn14_Click(sender As Object, e As EventArgs) Handles btn14.Click
        AssignDock("14")
    End Sub

    Private Sub btn15_Click(sender As Object, e As EventArgs) Handles btn15.Click
        AssignDock("15")
    End Sub

    Private Sub btn16_Click(sender As Object, e As EventArgs) Handles btn16.Click
        AssignDock("16")
    End Sub

    Private Sub btn17_Click(sender As Object, e As EventArgs) Handles btn17.Click
        AssignDock("17")
    End Sub

    Private Sub btn18_Click(sender As Object, e As EventArgs) Handles btn18.Click
        AssignDock("18")
    End Sub

    ''' <summary>
    ''' Writes the dock number into column 46 on every row of the selected load, the same cell the
    ''' status text reads the dock from. It saves unconditionally and then reloads so the dock
    ''' labels update.
    ''' </summary>
    Private Sub AssignDock(dockNo As String)
        Dim info = GetLoadInfoFromSelectedItem()
        If info.FilePath Is Nothing Then
            MessageBox.Show("No load selected.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Try
            Using wb As New XLWorkbook(info.FilePath)
                Dim ws As IXLWorksheet = GetWorksheetByTodayDate(wb, info.FilePath)
                If ws Is Nothing Then Return

                Dim headerRow As Integer = FindHeaderRow(ws)
                Dim loadColumn As Integer = FindColumn(ws.Row(headerRow), "Load #")

                For row As Integer = 2 To ws.LastRowUsed().RowNumber()
                    If CleanNumber(ws.Cell(row, loadColumn).Value) = info.LoadNumber Then
                        ws.Cell(row, 46).Value = dockNo
                    End If
                Next
                wb.Save()
            End Using

            RefreshAndReselectCurrentLoad()

        Catch ex As Exception
            MessageBox.Show("Error assigning dock: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Remembers the selected load number and carrier keyword, rebuilds the list, then selects the
    ''' first line starting with the same padded number and keyword. The date after the keyword is
    ''' left out of the match so a new day's sheet still matches. If nothing matches it falls back
    ''' to the first line, and it always finishes by redrawing the dock labels.
    ''' </summary>
    Public Sub RefreshAndReselectCurrentLoad()
        Dim oldLoadNumber As String = ""
        Dim oldCarrierKeyword As String = ""

        If lstLoadPlan.SelectedItem IsNot Nothing Then
            Dim parts = lstLoadPlan.SelectedItem.ToString().Split(New String() {" - "}, StringSplitOptions.None)
            If parts.Length >= 2 Then
                oldLoadNumber = parts(0).Replace("LOAD ", "").Trim()
                ' Extract only the keyword before first space
                Dim rawCarrier As String = parts(1).Trim()
                ' A carrier field without a space leaves the keyword empty, so the match below
                ' falls back to the load number alone.
                If rawCarrier.Contains(" ") Then
                    oldCarrierKeyword = rawCarrier.Split(" "c)(0)
                End If
            End If
        End If

        LoadAllLoadPlans()

        ' Re-find using KEYWORD ONLY (so it works even if day changed!)
        If Not String.IsNullOrEmpty(oldLoadNumber) Then
            For i As Integer = 0 To lstLoadPlan.Items.Count - 1
                Dim item As String = lstLoadPlan.Items(i).ToString()
                ' Match keyword only
                If item.StartsWith("LOAD " & oldLoadNumber.PadLeft(3) & " - " & oldCarrierKeyword) OrElse
                   item.Contains("LOAD " & oldLoadNumber & " - " & oldCarrierKeyword) Then
                    lstLoadPlan.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

        If lstLoadPlan.Items.Count > 0 AndAlso lstLoadPlan.SelectedIndex = -1 Then
            lstLoadPlan.SelectedIndex = 0
        End If

        UpdateDockLabels()
    End Sub

    ''' <summary>
    ''' "To Label", "to invoice" and similar all count as to-do, so ToggleStatus can tell finished
    ''' steps from open ones.
    ''' </summary>
    Private Function IsToDoStatus(statusText As String) As Boolean
        Return statusText.Trim().StartsWith("To ", StringComparison.OrdinalIgnoreCase)
    End Function

    Private Sub PasteDailyUpdateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteDailyUpdateToolStripMenuItem.Click
        frmDailyUpdates.Show()
    End Sub

    ''' <summary>
    ''' Only ever changes an open despatch cell (column 53, BA) to "Despatched" on the first row of
    ''' the load, and only when shouldBeDespatched is True. False or an already-despatched row
    ''' writes nothing, and the list reloads only when something was saved.
    ''' </summary>
    Public Sub SetDespatchedIfNeeded(itemIndex As Integer, shouldBeDespatched As Boolean)
        If itemIndex < 0 OrElse itemIndex >= lstLoadPlan.Items.Count Then Return

        Dim parts = lstLoadPlan.Items(itemIndex).ToString().Split(New String() {" - "}, StringSplitOptions.None)
        ' Seven fields is the smallest valid inbound line ("LOAD n - INBOUND date - despatch"
        ' padded out), so shorter lines are ignored.
        If parts.Length < 7 Then Return

        Dim loadNumber As String = parts(0).Replace("LOAD ", "").Trim()
        Dim carrier As String = parts(1).Trim().Split(" "c)(0)

        Dim filePath As String = ""
        Dim settingsPath As String = Path.Combine(Application.StartupPath, "Settings.xml")
        Dim updated As Boolean
        If File.Exists(settingsPath) Then
            Dim doc As New XmlDocument()
            doc.Load(settingsPath)
            filePath = GetNodeText(doc, carrier)
        End If

        ' When Settings.xml is missing, filePath stays empty and this test fails, so the method
        ' returns without a message.
        If Not File.Exists(filePath) Then Return

        updated = False
        Try
            Using wb As New XLWorkbook(filePath)
                Dim ws As IXLWorksheet = GetWorksheetByTodayDate(wb, filePath)
                If ws Is Nothing Then Return

                ' The load number is looked up in fixed column J here, not through the "Load #"
                ' header.
                Dim loadColumn As Integer = 10

                For row As Integer = 2 To ws.LastRowUsed().RowNumber()
                    If CleanNumber(ws.Cell(row, loadColumn).Value) = loadNumber Then
                        Dim currentValue As String = ws.Cell(row, 53).GetString().Trim()

                        ' Only change TODO to DONE
                        If Not shouldBeDespatched OrElse String.Compare(currentValue, "Despatched", True) = 0 Then
                            Exit For
                        End If
                        ws.Cell(row, 53).Value = "Despatched"
                        updated = True
                        Exit For
                    End If
                Next

                If updated Then
                    wb.Save()
                End If
            End Using

            If updated Then
                RefreshAndReselectCurrentLoad()
            End If

        Catch ex As Exception
            MessageBox.Show("Failed to update Despatched status: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as btnRefresh_Click, but the pick status is filled by RefreshPickStatusData3
    ''' before the list is rebuilt.
    ''' </summary>
    Private Sub btnRefresh3_Click(sender As Object, e As EventArgs) Handles btnRefresh3.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            chkPickStatus.Checked = True
            RefreshPickStatusData3()
            LoadAllLoadPlans()
            MessageBox.Show("Pick status refreshed from database!", "Updated", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence again, using RefreshPickStatusData2 as the pick-status source.
    ''' </summary>
    Private Sub btnRefresh2_Click(sender As Object, e As EventArgs) Handles btnRefresh2.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            chkPickStatus.Checked = True
            RefreshPickStatusData2()
            LoadAllLoadPlans()
            MessageBox.Show("Pick status refreshed from database!", "Updated", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the order view for the selected load. INBOUND lines are skipped, and the load file is
    ''' resolved through Settings.xml the same way as the status buttons.
    ''' </summary>
    Private Sub lstLoadPlan_DoubleClick(sender As Object, e As EventArgs) Handles lstLoadPlan.DoubleClick
        If lstLoadPlan.SelectedItem Is Nothing Then Return

        Dim parts = lstLoadPlan.SelectedItem.ToString().Split(New String() {" - "}, StringSplitOptions.None)

        If parts.Length >= 2 Then
            Dim loadNumber As String = parts(0).Replace("LOAD ", "").Trim()
            Dim carrier As String = parts(1).Trim().Split(" "c)(0)

            If carrier = "INBOUND" Then Exit Sub
            ' === NOW find the correct file dynamically ===
            Dim settingsPath As String = Path.Combine(Application.StartupPath, "Settings.xml")
            If Not File.Exists(settingsPath) Then
                MessageBox.Show("Settings.xml missing")
                Exit Sub
            End If

            Dim doc As New XmlDocument()
            doc.Load(settingsPath)
            Dim filePath As String = GetNodeText(doc, carrier)

            If Not File.Exists(filePath) Then
                MessageBox.Show($"File not found: {Path.GetFileName(filePath)}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Every property must be set before LoadOrdersForCurrentLoad runs, because the object
            ' initializer is the only place they are filled. The dialog title carries today's date
            ' as dd.MM.
            Dim frm As New frmLoadOrders With {
                .CurrentExcelFilePath = filePath,
                .CurrentCarrier = carrier,
                .CurrentLoadNumber = loadNumber,
                .Text = $"Load {loadNumber} - {carrier} - {Today:dd.MM}"
            }

            frm.LoadOrdersForCurrentLoad()
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Reads the Windows app theme value on every call; a missing key, a non-integer value or any
    ''' registry error counts as light mode.
    ''' </summary>
    Private Function IsDarkMode() As Boolean
        Try
            Dim key As Microsoft.Win32.RegistryKey =
                Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Themes\Personalize")
            If key IsNot Nothing Then
                Dim value As Object = key.GetValue("AppsUseLightTheme")
                If value IsNot Nothing AndAlso TypeOf value Is Integer Then
                    Return CInt(value) = 0  ' 0 = Dark, 1 = Light
                End If
            End If
        Catch ex As Exception
            ' Ignore registry errors
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Clears the list and BoldIndexes together, then adds one line per load for every carrier
    ''' under LoadFiles, in settings order. A carrier whose file is blank or missing is skipped, and
    ''' one whose sheet fails to read shows an error, after which the next carrier is still read.
    ''' </summary>
    Public Sub LoadAllLoadPlans()
        lstLoadPlan.Items.Clear()
        BoldIndexes.Clear()

        Dim settingsPath As String = Path.Combine(Application.StartupPath, "Settings.xml")
        If Not File.Exists(settingsPath) Then Return
        Dim doc As New XmlDocument()
        doc.Load(settingsPath)
        Dim loadFiles As XmlNode = doc.SelectSingleNode("//LoadFiles")
        If loadFiles Is Nothing Then Return

        ' Each child of <LoadFiles> is a carrier: its name is the keyword, its text the load file.
        For Each carrierNode As XmlNode In loadFiles.SelectNodes("*")
            Dim carrier As String = carrierNode.Name
            Dim filePath As String = carrierNode.InnerText.Trim()
            If filePath = "" OrElse Not File.Exists(filePath) Then Continue For

            Try
                Using wb As New XLWorkbook(filePath)
                    Dim ws As IXLWorksheet = GetWorksheetByTodayDate(wb, filePath)
                    ' A workbook with no sheet for today adds nothing for that carrier.
                    If ws Is Nothing Then Continue For

                    Dim headerRow As Integer = FindHeaderRow(ws)
                    Dim loadColumn As Integer = FindColumn(ws.Row(headerRow), "Load #")

                    ' The first row of each load, in sheet order, and the loads with an X order (AR).
                    Dim firstRows As New Dictionary(Of String, Integer)
                    Dim xDockLoads As New HashSet(Of String)
                    For row As Integer = headerRow + 1 To ws.LastRowUsed().RowNumber()
                        Dim loadNo As String = CleanNumber(ws.Cell(row, loadColumn).Value)
                        ' Rows whose load number cleans to "0" or blank are gaps or spacers and
                        ' are left out.
                        If loadNo = "0" OrElse loadNo = "" Then Continue For
                        ' Only the first row of each load supplies the status and date, so per-row
                        ' differences further down the load never show in the list.
                        If Not firstRows.ContainsKey(loadNo) Then firstRows.Add(loadNo, row)
                        If ws.Cell(row, 44).GetString().Trim() = "X" Then xDockLoads.Add(loadNo)
                    Next

                    For Each loadRow In firstRows
                        Dim r As Integer = loadRow.Value
                        Dim deliveryDate As Date
                        ' The escaped slash in "dd\/MM" is always a slash whatever the culture,
                        ' e.g. 14 March gives "14/03". A cell that is not a date is shown as its
                        ' raw text.
                        Dim dateText As String = If(ws.Cell(r, 1).TryGetValue(deliveryDate), deliveryDate.ToString("dd\/MM"), ws.Cell(r, 1).GetString())
                        Dim line As String = "LOAD " & loadRow.Key.PadLeft(3) & " - " & carrier & " " & dateText
                        ' The carrier node name is compared exactly, so only a node named INBOUND
                        ' gets the short despatch-and-dock format.
                        If carrier = "INBOUND" Then
                            line &= GetStatusInboundText(ws.Cell(r, 53).GetString(), ws.Cell(r, 46).GetString())
                        Else
                            line &= GetStatusText(ws.Cell(r, 48).GetString(), ws.Cell(r, 49).GetString(), ws.Cell(r, 50).GetString(),
                                                  ws.Cell(r, 51).GetString(), ws.Cell(r, 52).GetString(), ws.Cell(r, 53).GetString(), ws.Cell(r, 46).GetString())
                        End If
                        ' Pick status is appended only while the checkbox is ticked, so unticking
                        ' it hides the field on the next rebuild without clearing
                        ' PickStatusByLoad.
                        If chkPickStatus.Checked AndAlso PickStatusByLoad.ContainsKey(loadRow.Key) Then
                            line &= " - " & PickStatusByLoad(loadRow.Key)
                        End If

                        Dim index As Integer = lstLoadPlan.Items.Add(line)
                        ' The index returned by Add is stored because the draw handler finds bold
                        ' lines by position; any later insert or removal would shift the lines out
                        ' of step with BoldIndexes.
                        If xDockLoads.Contains(loadRow.Key) Then BoldIndexes.Add(index)
                    Next
                End Using
            Catch ex As Exception
                MessageBox.Show($"Error reading {Path.GetFileName(filePath)}: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Owner-draws each line: selection colours win, otherwise dark or light colours follow
    ''' IsDarkMode, which reads the registry for every item drawn.
    ''' </summary>
    Private Sub lstLoadPlan_DrawItem(sender As Object, e As DrawItemEventArgs) Handles lstLoadPlan.DrawItem
        If e.Index < 0 Then Return

        ' Cross-dock loads (BoldIndexes) are drawn bold, in dark colours when Windows uses dark mode.
        Dim dark As Boolean = IsDarkMode()
        Dim selected As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected
        Dim backColor As Color = If(selected, SystemColors.Highlight, If(dark, Color.FromArgb(32, 32, 32), SystemColors.Window))
        Dim foreColor As Color = If(selected, SystemColors.HighlightText, If(dark, Color.Gainsboro, SystemColors.WindowText))

        Using brush As New SolidBrush(backColor)
            e.Graphics.FillRectangle(brush, e.Bounds)
        End Using
        ' A new Font is built for each item from e.Font with only the style changed and disposed
        ' straight after drawing.
        Using font As New Font(e.Font, If(BoldIndexes.Contains(e.Index), FontStyle.Bold, FontStyle.Regular))
            TextRenderer.DrawText(e.Graphics, lstLoadPlan.Items(e.Index).ToString(), font, e.Bounds.Location, foreColor)
        End Using
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Each label shows carrier and load pairs, e.g. "EXPRESS 5, TGE 12", taken from lines that
    ''' have a field exactly equal to "Dock n". The label index maps to the dock number, index 0 to
    ''' dock 13.
    ''' </summary>
    Private Sub UpdateDockLabels()
        ' Each dock's label lists the loads whose line carries "Dock n".
        Dim dockLabels() As Label = {lblDock13, lblDock14, lblDock15, lblDock16, lblDock17, lblDock18}
        For i As Integer = 0 To dockLabels.Length - 1
            Dim dockText As String = "Dock " & (13 + i)
            Dim loads As New List(Of String)
            For Each item As Object In lstLoadPlan.Items
                Dim parts = item.ToString().Split(New String() {" - "}, StringSplitOptions.None)
                ' An exact field match keeps "Dock 1" from matching "Dock 13", and "Wait…" fields
                ' match no dock.
                If parts.Any(Function(p) p.Trim() = dockText) Then
                    loads.Add(parts(1).Trim().Split(" "c)(0) & " " & parts(0).Replace("LOAD ", "").Trim())
                End If
            Next
            dockLabels(i).Text = String.Join(", ", loads)
        Next
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
    End Sub
End Class
