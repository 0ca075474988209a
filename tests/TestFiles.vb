Imports Mono.Data.Sqlite

''' <summary>
''' Writes the files the program reads beside it: Settings.xml, load files and pick status databases.
''' </summary>
Module TestFiles

    ReadOnly Property SettingsPath As String = Path.Combine(Application.StartupPath, "Settings.xml")

    ''' <summary>Settings.xml with these elements (e.g. "&lt;EXPRESS&gt;path&lt;/EXPRESS&gt;") under LoadFiles, then the others.</summary>
    Sub WriteSettings(loadFiles As String, Optional others As String = "<XDockCustomers /><SkidCustomers />")
        File.WriteAllText(SettingsPath, $"<?xml version=""1.0"" encoding=""utf-8""?>{vbCrLf}<Settings><LoadFiles>{loadFiles}</LoadFiles>{others}</Settings>")
    End Sub

    ''' <summary>
    ''' A load file beside the program with yesterday's sheet (load 999) and, unless today is False,
    ''' today's: the header row, then one row an order, given as "column=value" pairs ("J=12|AN=5001").
    ''' </summary>
    Function MakeLoadFile(name As String, orders As String(), Optional today As Boolean = True) As String
        Dim filePath As String = Path.Combine(Application.StartupPath, name & ".xlsx")
        Using wb As New XLWorkbook()
            Dim other As IXLWorksheet = wb.AddWorksheet(Date.Today.AddDays(-1).ToString("dd.MM"))
            other.Cell("A1").Value = "Del Date"
            other.Cell("J1").Value = "Load #"
            other.Cell("J2").Value = 999
            If today Then
                Dim ws As IXLWorksheet = wb.AddWorksheet(Date.Today.ToString("dd.MM"))
                For Each header In {"A=Del Date", "C=Customer", "J=Load #", "AN=Order No", "AO=Pallets", "AP=Lifts"}
                    ws.Cell(header.Split("="c)(0) & "1").Value = header.Split("="c)(1)
                Next
                For i As Integer = 0 To orders.Length - 1
                    ws.Cell(i + 2, 1).Value = Date.Today
                    For Each pair In orders(i).Split("|"c)
                        Dim parts = pair.Split("="c)
                        Dim number As Double
                        ws.Cell(parts(0) & (i + 2)).Value = If(Double.TryParse(parts(1), number), number, CType(parts(1), XLCellValue))
                    Next
                Next
            End If
            wb.SaveAs(filePath)
        End Using
        Return filePath
    End Function

    ''' <summary>The text of a cell of today's sheet, such as Cell(path, "BA2").</summary>
    Function Cell(filePath As String, address As String) As String
        Using wb As New XLWorkbook(filePath)
            Return wb.Worksheet(Date.Today.ToString("dd.MM")).Cell(address).GetString()
        End Using
    End Function

    ''' <summary>An SQLite pick status database beside the program, one (LoadNo, Status) pair a row.</summary>
    Function MakePickStatusFile(name As String, ParamArray rows As String()()) As String
        Dim filePath As String = Path.Combine(Application.StartupPath, name & ".db")
        File.Delete(filePath)
        Using conn As New SqliteConnection("Data Source=" & filePath)
            conn.Open()
            Using cmd As New SqliteCommand("CREATE TABLE PickStatus (LoadNo TEXT, Status TEXT)", conn)
                cmd.ExecuteNonQuery()
            End Using
            For Each row In rows
                Using cmd As New SqliteCommand("INSERT INTO PickStatus VALUES (@load, @status)", conn)
                    cmd.Parameters.AddWithValue("@load", row(0))
                    cmd.Parameters.AddWithValue("@status", row(1))
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        Return filePath
    End Function

End Module
