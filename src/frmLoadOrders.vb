Imports ClosedXML.Excel
Imports System.IO

''' <summary>
''' Lists the orders of one load from today's sheet of its load file, and opens Modify Order for one.
''' </summary>
Public Class frmLoadOrders
    ''' <summary>
    ''' The workbook read by LoadOrdersForCurrentLoad and handed on to Modify Order; when no file
    ''' exists at this path the list stays empty.
    ''' </summary>
    Public Property CurrentExcelFilePath As String = ""
    Public Property CurrentCarrier As String = ""
    Public Property CurrentLoadNumber As String = ""

    ''' <summary>
    ''' Clears the list first, so a second call rebuilds it instead of adding duplicates; a missing
    ''' file, or GetWorksheetByTodayDate returning Nothing, leaves it empty. Load # and Customer are
    ''' found by header text, the other five fields by fixed columns 40 to 44.
    ''' </summary>
    Public Sub LoadOrdersForCurrentLoad()
        lvOrders.Items.Clear()
        If Not File.Exists(CurrentExcelFilePath) Then Return

        Using wb As New XLWorkbook(CurrentExcelFilePath)
            Dim ws As IXLWorksheet = GetWorksheetByTodayDate(wb, CurrentExcelFilePath)
            If ws Is Nothing Then Return

            Dim headerRow As Integer = FindHeaderRow(ws)
            Dim loadColumn As Integer = FindColumn(ws.Row(headerRow), "Load #")
            Dim customerColumn As Integer = FindColumn(ws.Row(headerRow), "Customer")

            ' One line an order: AN order, customer, AO pallets, AP lifts, AQ pallet type, AR X.
            For row As Integer = headerRow + 1 To ws.LastRowUsed().RowNumber()
                ' Compared as text with CleanNumber's result, so only rows of this load are listed
                ' and the same order number under another load is skipped.
                If CleanNumber(ws.Cell(row, loadColumn).Value) = CurrentLoadNumber Then
                    ' btnModify_Click reads these sub-items by index: 1 customer, 2 pallets, 3
                    ' lifts, 4 pallet type, 5 X. For example AN=5002, C=Fresmart, AO=1, AP=1,
                    ' AQ=Skid with blank AR lists as 5002, Fresmart, 1, 1, Skid and blank.
                    lvOrders.Items.Add(New ListViewItem({ws.Cell(row, 40).GetString().Trim(), ws.Cell(row, customerColumn).GetString().Trim(),
                                                         ws.Cell(row, 41).GetString(), ws.Cell(row, 42).GetString(),
                                                         ws.Cell(row, 43).GetString().Trim(), ws.Cell(row, 44).GetString().Trim()}))
                End If
            Next
        End Using
    End Sub

    Private Sub btnModify_Click(sender As Object, e As EventArgs) Handles btnModify.Click, lvOrders.DoubleClick
        If lvOrders.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select an order to modify.", "No Selection", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim item As ListViewItem = lvOrders.SelectedItems(0)
        Dim customer As String = item.SubItems(1).Text
        Dim palletType As String = item.SubItems(4).Text
        ' While the pallet type (AQ) is still blank, the customer defaults choose Skid and XDock.
        Using frm As New frmModifyOrder With {
            .OrderNumber = item.Text,
            .LoadNumber = CurrentLoadNumber,
            .FilePath = CurrentExcelFilePath,
            .CustomerName = customer,
            .PalletCount = CInt(Val(item.SubItems(2).Text)),
            .LiftCount = CInt(Val(item.SubItems(3).Text)),
            .IsSkid = If(palletType = "", frmDockFlow.IsSkidCustomer(customer), palletType.Equals("Skid", StringComparison.OrdinalIgnoreCase)),
            .IsXDock = If(palletType = "", frmDockFlow.IsXDockCustomer(customer), item.SubItems(5).Text = "X")
        }
            frm.ShowDialog(Me)
        End Using
    End Sub
End Class
