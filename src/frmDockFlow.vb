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
    ''' The default HashSet comparer is case-sensitive and exact, so a code matches only when
    ''' entered in upper case with no spaces.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components may be Nothing, and managed members are released only when disposing is
            ' True, not from a finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still disposed even if disposing components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
