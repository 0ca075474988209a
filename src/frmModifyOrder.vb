' Edits one order's pallet count, lift count, pallet type and cross-dock mark in today's sheet of
' an Excel workbook. The caller sets the public properties before showing the form, and Load
' copies them into the controls. Save checks the inputs, finds the row whose order and load match,
' overwrites its cells and saves the file. It then asks the owning frmLoadOrders and every open
' frmDockFlow to reload.
Imports ClosedXML.Excel
Imports System.IO

Public Class frmModifyOrder
    ''' <summary>
    ''' The order and load numbers are the keys for finding the row, and FilePath must name an
    ''' existing workbook.
    ''' </summary>
    Public Property OrderNumber As String = ""
    Public Property LoadNumber As String = ""
    Public Property FilePath As String = ""
    Public Property CustomerName As String = ""
    Public Property PalletCount As Integer = 0
    Public Property LiftCount As Integer = 0
    Public Property IsSkid As Boolean = False
    Public Property IsXDock As Boolean = False

    Private Sub frmModifyOrder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblCustomer.Text = CustomerName
        lblOrderNum.Text = OrderNumber
        txtPallet.Text = PalletCount.ToString()
        txtLift.Text = LiftCount.ToString()
        ' Both radio buttons are set from IsSkid, so an order that is not a skid shows Loscam.
        rbLoscam.Checked = Not IsSkid
        rbSkid.Checked = IsSkid
        chkXDock.Checked = IsXDock
        Me.Text = "Modify Order - " & OrderNumber
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim newPallets As Integer
        ' Each count must parse as a whole number of zero or more: "12" passes, while "-1", "3.5"
        ' or a blank box stops the save before the file is opened.
        If Not Integer.TryParse(txtPallet.Text, newPallets) OrElse newPallets < 0 Then
            MessageBox.Show("Invalid Pallet Count.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim newLifts As Integer
        If Not Integer.TryParse(txtLift.Text, newLifts) OrElse newLifts < 0 Then
            MessageBox.Show("Invalid Lift Count.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        If String.IsNullOrEmpty(FilePath) OrElse Not File.Exists(FilePath) Then
            MessageBox.Show("File path missing or invalid.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Try
            Using wb As New XLWorkbook(FilePath)
                Dim ws As IXLWorksheet = GetTodayWorksheet(wb)
                If ws Is Nothing Then
                    MessageBox.Show("Today's worksheet not found.", "Error")
                    Return
                End If

                Dim orderUpdated As Boolean = False
                Dim lastRow As Integer = ws.LastRowUsed().RowNumber()
                ' The load column is found by its header text, while the order column and its four
                ' value columns are fixed at 40 to 44.
                Dim loadColumn As Integer = FindColumn(ws.Row(FindHeaderRow(ws)), "Load #")

                For r As Integer = 1 To lastRow
                    Dim loadCell = ws.Cell(r, loadColumn)
                    Dim currLoad As String
                    ' In a merged range only the first cell holds the value, so every row in a
                    ' merged load block reads the load number from there.
                    If loadCell.IsMerged() AndAlso loadCell.MergedRange() IsNot Nothing Then
                        currLoad = CleanNumber(loadCell.MergedRange().FirstCell().Value)
                    Else
                        currLoad = CleanNumber(loadCell.Value)
                    End If
                    ' Match OrderNumber
                    Dim currOrder = ws.Cell(r, 40).GetString().Trim()
                    ' Matching is exact and case-sensitive after trimming the cell, on the order and
                    ' its load. Only the first matching row is changed; later duplicates stay as they were.
                    If currOrder = OrderNumber AndAlso currLoad = LoadNumber Then
                        ws.Cell(r, 40).Value = OrderNumber
                        ws.Cell(r, 41).Value = newPallets
                        ws.Cell(r, 42).Value = newLifts
                        ws.Cell(r, 43).Value = If(rbLoscam.Checked, "Loscam", "Skid")
                        ' Cross-dock is written as "X" when ticked and as an empty cell otherwise.
                        ws.Cell(r, 44).Value = If(chkXDock.Checked, "X", "")
                        orderUpdated = True
                        Exit For
                    End If
                Next

                ' The workbook is saved only when a row changed; otherwise the file is left as it
                ' was and the form stays open.
                If orderUpdated Then
                    wb.Save()
                    MessageBox.Show("Order updated successfully!", "Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                Else
                    MessageBox.Show("Order not found in the file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Using

            ' This refresh runs after the Using block has released the workbook, including when no
            ' row matched.
            If Me.Owner IsNot Nothing AndAlso TypeOf Me.Owner Is frmLoadOrders Then
                DirectCast(Me.Owner, frmLoadOrders).LoadOrdersForCurrentLoad()
            End If
            For Each frm As Form In Application.OpenForms
                If TypeOf frm Is frmDockFlow Then
                    DirectCast(frm, frmDockFlow).LoadAllLoadPlans()
                End If
            Next

        Catch ex As Exception
            MessageBox.Show("Save failed: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Function GetTodayWorksheet(wb As XLWorkbook) As IXLWorksheet
        ' Sheets are named by day and month, so 5 March looks for a sheet named "05.03".
        Dim name As String = Date.Today.ToString("dd.MM")
        Try
            ' Worksheet throws when no sheet has that name, so the exception becomes Nothing for
            ' the caller to check.
            Return wb.Worksheet(name)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
