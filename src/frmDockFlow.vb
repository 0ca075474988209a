' Gates the DockFlow form behind a licence code, then loads pick status for each load from an
' Access database into PickStatusByLoad. On load, the code typed into an input box must match one
' of a fixed set, or the form closes before anything is refreshed. Three refresh methods share one
' reader and differ only in the Settings.xml node that names the database. PickStatusFilePath is
' overwritten on every read, but PickStatusByLoad is replaced only once a read finishes.
Imports System.Net.NetworkInformation
Imports System.Drawing.Printing
Imports ClosedXML.Excel
Imports System.Data.OleDb
Partial Public Class frmDockFlow
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private BoldIndexes As New HashSet(Of Integer)
    Private CurrentExcelFilePath As String = ""
    Private CurrentCarrier As String = ""
    Private Property LoadFilesFolder As String = ""
    Private PickStatusFilePath As String = ""

    ''' <summary>
    ''' HashSet uses its default ordinal, case-sensitive comparison, so a lower-case code or one
    ''' with surrounding spaces is rejected. InputBox returns an empty string on Cancel, which is
    ''' not in the set.
    ''' </summary>
    Private ReadOnly LicenceCodes As New HashSet(Of String) From {
    "X9K4P2M7", "F3H8Q1T6", "W5B9R4N2", "J7V1G6L8", "C4Z3D9P5",
    "Y8T6M2K1", "H2F5Q9R7", "A6N3X8B4", "P1L7W5G9", "S4K2J8T3",
    "M9R6V1F7", "D3Q8H5N2", "B7T4P9X6", "G1W5L3Z8", "R8F2M7K4",
    "N6J9T1Q5", "Z3H7B4V8", "L5P1X9G2", "T8K6R3W7", "Q2N4F9J5",
    "V7M3D8H1", "X5G9B2T4", "K1R7P6L9", "F4W8Z3N5"
}

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmDockFlow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The licence code is checked exactly as entered; a wrong or empty one closes DockFlow.
        Dim code As String = InputBox("Enter your licence code:", "DockFlow Licence")
        If Not LicenceCodes.Contains(code) Then
            MessageBox.Show("Invalid licence code. DockFlow will close.", "Licence", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Return stops the refresh below from running on a form that is already closing.
            Close()
            Return
        End If

        RefreshAndReselectCurrentLoad()
    End Sub

    ''' <summary>
    ''' This and the next two wrappers differ only in the setting name passed to ReadPickStatus.
    ''' </summary>
    Private Sub RefreshPickStatusData()
        ReadPickStatus("PickStatusFile")
    End Sub

    Private Sub RefreshPickStatusData2()
        ReadPickStatus("PickStatusFile2")
    End Sub

    Private Sub RefreshPickStatusData3()
        ReadPickStatus("PickStatusFile3")
    End Sub

    Private Sub ReadPickStatus(settingName As String)
        ' The database is named by settingName in Settings.xml. A blank setting, a missing file or
        ' a failed query is reported and the old pick status stays.
        Dim settingsPath As String = IO.Path.Combine(Application.StartupPath, "Settings.xml")
        ' Cleared first, so a missing Settings.xml or blank node reaches the error path instead of
        ' reusing a previous path.
        PickStatusFilePath = ""
        If IO.File.Exists(settingsPath) Then
            Dim doc As New Xml.XmlDocument()
            doc.Load(settingsPath)
            PickStatusFilePath = GetNodeText(doc, settingName)
        End If
        If PickStatusFilePath = "" OrElse Not IO.File.Exists(PickStatusFilePath) Then
            MessageBox.Show($"Pick status database not found ({settingName}):{vbCrLf}{PickStatusFilePath}", "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' The loading form is shown before Try so that Finally can always close it.
        Dim loading As New frmLoading()
        loading.Show()
        Try
            loading.UpdateStatus("Querying database...")
            ' Rows are collected here and assigned only after the reader finishes.
            Dim statusByLoad As New Dictionary(Of String, String)
            Using conn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & PickStatusFilePath)
                conn.Open()
                Using cmd As New OleDbCommand("SELECT LoadNo, Status FROM PickStatus", conn)
                    Using reader = cmd.ExecuteReader()
                        While reader.Read()
                            ' A later row overwrites an earlier one with the same cleaned key; for
                            ' example, rows "Picked" then "Loaded" for load 123 leave "Loaded".
                            statusByLoad(CleanNumber(reader("LoadNo"))) = reader("Status").ToString().Trim()
                        End While
                    End Using
                End Using
            End Using
            ' The count is distinct cleaned load numbers, not rows read.
            loading.UpdateStatus($"{statusByLoad.Count} loads read")
            PickStatusByLoad = statusByLoad
        Catch ex As Exception
            MessageBox.Show("Error reading pick status: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            loading.Close()
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
