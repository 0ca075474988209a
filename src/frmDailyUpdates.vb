Imports ClosedXML.Excel
Imports System.IO
Imports System.Xml

''' <summary>
''' Pastes the day's update (tab-separated lines, the first its headers) into a carrier's load file:
''' each pasted header is mapped by dragging a load file header onto its MappingRow.
''' </summary>
Public Class frmDailyUpdates

    ''' <summary>
    ''' Settings.xml is read from the folder of the executable, and each method here loads it again,
    ''' so changes saved by other forms are picked up.
    ''' </summary>
    Private settingsPath As String = Path.Combine(Application.StartupPath, "Settings.xml")
    ''' <summary>
    ''' Starts as Nothing, which VB's string = treats as equal to "", so an empty paste box builds
    ''' no mapping rows.
    ''' </summary>
    Private pastedHeaderLine As String = Nothing

    Private Sub frmDailyUpdates_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not File.Exists(settingsPath) Then Return
        Dim doc As New XmlDocument()
        doc.Load(settingsPath)
        ' The name of each child of LoadFiles becomes a carrier choice, and GetCarrierFilePath
        ' later looks up that same name to get the path.
        For Each node As XmlNode In doc.SelectNodes("//LoadFiles/*")
            cboCarrier.Items.Add(node.Name)
        Next
    End Sub

    Private Function GetCarrierFilePath() As String
        ' An empty result makes File.Exists False, so callers stop when no carrier is selected or
        ' there is no Settings.xml.
        If cboCarrier.SelectedItem Is Nothing OrElse Not File.Exists(settingsPath) Then Return ""
        Dim doc As New XmlDocument()
        doc.Load(settingsPath)
        Return GetNodeText(doc, cboCarrier.SelectedItem.ToString())
    End Function

    Private Sub cboCarrier_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCarrier.SelectedIndexChanged
        ' The headers of the carrier's load file (today's sheet) are the targets to drag.
        lstHeaders.Items.Clear()
        Dim filePath As String = GetCarrierFilePath()
        If Not File.Exists(filePath) Then Return

        Using wb As New XLWorkbook(filePath)
            Dim ws As IXLWorksheet = GetWorksheetByTodayDate(wb, filePath)
            If ws Is Nothing Then Return
            Dim headerRow As IXLRow = ws.Row(FindHeaderRow(ws))
            ' This is the same 60-column range that FindColumn searches, so any header listed here
            ' can be found again when the update is applied.
            For c As Integer = 1 To 60
                Dim header As String = headerRow.Cell(c).GetString().Trim()
                If header <> "" Then lstHeaders.Items.Add(header)
            Next
        End Using
    End Sub

    Private Sub txtPaste_TextChanged(sender As Object, e As EventArgs) Handles txtPaste.TextChanged
        ' One MappingRow a pasted header, rebuilt only when the header line changes. Tag holds the
        ' pasted column.
        Dim headerLine As String = If(txtPaste.Lines.Length > 0, txtPaste.Lines(0), "")
        If headerLine = pastedHeaderLine Then Return
        pastedHeaderLine = headerLine

        pnlMappings.Controls.Clear()
        Dim headers() As String = headerLine.Split(ControlChars.Tab)
        For i As Integer = 0 To headers.Length - 1
            If headers(i).Trim() <> "" Then
                ' Tag is the column's index before blank headers are skipped, so it matches the
                ' split data lines: "Order<tab><tab>Load" gives rows tagged 0 and 2.
                pnlMappings.Controls.Add(New MappingRow With {.ExcelHeader = headers(i).Trim(), .Tag = i, .Size = New Size(450, 30)})
            End If
        Next
    End Sub

    Private Sub lstHeaders_MouseDown(sender As Object, e As MouseEventArgs) Handles lstHeaders.MouseDown
        ' A press below the last item gives -1 and starts no drag.
        Dim index As Integer = lstHeaders.IndexFromPoint(e.Location)
        If index >= 0 Then lstHeaders.DoDragDrop(lstHeaders.Items(index).ToString(), DragDropEffects.Copy)
    End Sub

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        Dim dataLines = txtPaste.Lines.Skip(1).Where(Function(l) l.Trim() <> "").ToList()
        Dim mappedRows = pnlMappings.Controls.OfType(Of MappingRow)().Where(Function(r) r.MappedField <> "").ToList()
        If dataLines.Count = 0 OrElse mappedRows.Count = 0 Then
            MessageBox.Show("Paste the update with its header line and map at least one column.", "Nothing to Apply", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim filePath As String = GetCarrierFilePath()
        If Not File.Exists(filePath) Then
            MessageBox.Show($"Load file not found or invalid:{vbCrLf}{filePath}", "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Try
            Using wb As New XLWorkbook(filePath)
                Dim ws As IXLWorksheet = GetWorksheetByTodayDate(wb, filePath)
                ' Returning inside the Using skips the save, the refresh and the success message.
                If ws Is Nothing Then Return

                ' Each pasted line becomes a new row under the last used row; only mapped columns
                ' are written, each into the load file's column of its header.
                Dim headerRow As IXLRow = ws.Row(FindHeaderRow(ws))
                ' New rows go after the last used row, so with data up to row 40 and three pasted
                ' lines, rows 41–43 are written.
                Dim row As Integer = ws.LastRowUsed().RowNumber()
                For Each line As String In dataLines
                    row += 1
                    Dim values() As String = line.Split(ControlChars.Tab)
                    For Each mapping As MappingRow In mappedRows
                        Dim pastedColumn As Integer = CInt(mapping.Tag)
                        ' A line with fewer fields than its header line leaves the missing columns
                        ' unwritten instead of failing.
                        If pastedColumn < values.Length Then
                            ' FindColumn gives column 1 when the mapped header is not found in the
                            ' first 60 columns, so the value then goes into column 1.
                            ws.Cell(row, FindColumn(headerRow, mapping.MappedField)).Value = values(pastedColumn).Trim()
                        End If
                    Next
                Next
                wb.Save()
            End Using

            ' The main form's list is refreshed only if it is open, because ?. does nothing when
            ' no frmDockFlow is found.
            Application.OpenForms.OfType(Of frmDockFlow)().FirstOrDefault()?.RefreshLoadPlan()
            ' The count is the number of non-blank pasted lines, even when some of their cells
            ' were skipped.
            MessageBox.Show($"{dataLines.Count} rows added.", "Daily Update", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show("Error applying the update: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
