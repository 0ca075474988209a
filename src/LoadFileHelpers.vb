Imports ClosedXML.Excel
Imports System.IO
Imports System.Xml

''' <summary>
''' Load file and Settings.xml helpers that every form calls.
''' </summary>
Public Module LoadFileHelpers

    ''' <summary>
    ''' Today's sheet, named by the day as dd.MM, or Nothing after a warning that names the file.
    ''' </summary>
    Public Function GetWorksheetByTodayDate(wb As XLWorkbook, filePath As String) As IXLWorksheet
        Dim ws As IXLWorksheet = Nothing
        If wb.TryGetWorksheet(Date.Today.ToString("dd.MM"), ws) Then Return ws
        MessageBox.Show($"No sheet for today ({Date.Today:dd.MM}) in {Path.GetFileName(filePath)}.", "Sheet Not Found", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return Nothing
    End Function

    ''' <summary>
    ''' The trimmed text of the first element of that name anywhere in the document, "" when there is none.
    ''' </summary>
    Public Function GetNodeText(doc As XmlDocument, name As String) As String
        Dim node As XmlNode = doc.SelectSingleNode("//" & name)
        Return If(node Is Nothing, "", node.InnerText.Trim())
    End Function

    ''' <summary>
    ''' Writes doc to Settings.xml, as frmCustomerDefaults and frmSettings save it.
    ''' </summary>
    Public Sub SaveSettingsFile(doc As XmlDocument, settingsPath As String)
        Dim xmlSettings As New XmlWriterSettings()
        xmlSettings.Indent = True
        xmlSettings.IndentChars = "  "
        xmlSettings.NewLineChars = vbCrLf
        xmlSettings.NewLineHandling = NewLineHandling.Replace

        ' Overwrites the whole file, indented with two spaces and CRLF line breaks.
        Using writer As XmlWriter = XmlWriter.Create(settingsPath, xmlSettings)
            doc.Save(writer)
        End Using
    End Sub

    Public Function FindHeaderRow(ws As IXLWorksheet) As Integer
        ' Only the first 25 rows of column A are searched; 0 means no header was found.
        For r = 1 To 25
            Dim t As String = ws.Cell(r, 1).GetString()
            If t.IndexOf("Del", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
               t.IndexOf("Order", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Return r
            End If
        Next
        Return 0
    End Function

    Public Function FindColumn(headerRow As IXLRow, text As String) As Integer
        ' Substring match, case-insensitive, first hit wins. When nothing matches in 60 columns it
        ' falls back to column 1.
        For c = 1 To 60
            Dim h As String = headerRow.Cell(c).GetString()
            If h.IndexOf(text, StringComparison.OrdinalIgnoreCase) >= 0 Then
                Return c
            End If
        Next
        Return 1
    End Function

    ''' <summary>
    ''' Null or blank gives "0". Otherwise only digits are kept, so "L-102" gives "102" and "abc"
    ''' gives "".
    ''' </summary>
    Public Function CleanNumber(val As Object) As String
        If val Is Nothing Then Return "0"
        Dim s As String = val.ToString().Trim()
        If s = "" Then Return "0"
        Return New String(s.Where(AddressOf Char.IsDigit).ToArray())
    End Function

End Module
