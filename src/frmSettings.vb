Imports System.IO
Imports System.Xml

''' <summary>
''' Edits the carriers' load files and the pick status databases in Settings.xml; Save writes them
''' back and keeps every other element.
''' </summary>
Public Class frmSettings

    Private settingsPath As String = Path.Combine(Application.StartupPath, "Settings.xml")
    ''' <summary>
    ''' Stays Nothing when Settings.xml is missing at load, which btnSave_Click checks before
    ''' writing.
    ''' </summary>
    Private settingsDoc As XmlDocument

    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not File.Exists(settingsPath) Then
            MessageBox.Show("Settings.xml not found!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        settingsDoc = New XmlDocument()
        settingsDoc.Load(settingsPath)

        ' One row a carrier (the children of <LoadFiles>), then the three pick status databases.
        For Each node As XmlNode In settingsDoc.SelectNodes("//LoadFiles/*")
            ' Column 0 holds the element name, which Save uses to find the element again, and
            ' column 1 its trimmed text.
            dgvSettings.Rows.Add(node.Name, node.InnerText.Trim())
        Next
        For Each name As String In {"PickStatusFile", "PickStatusFile2", "PickStatusFile3"}
            dgvSettings.Rows.Add(name, GetNodeText(settingsDoc, name))
        Next
    End Sub

    Private Sub btnCustomerDefaults_Click(sender As Object, e As EventArgs) Handles btnCustomerDefaults.Click
        Using dlg As New frmCustomerDefaults()
            ' The customer lists changed on disk: read the file again so Save keeps them.
            If dlg.ShowDialog(Me) = DialogResult.OK Then settingsDoc.Load(settingsPath)
        End Using
    End Sub

    ''' <summary>
    ''' Each row's value goes into the first element of that name anywhere in the document, or into
    ''' a new child of the root when none exists. The whole document is then written, so elements
    ''' not in the grid are kept.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If settingsDoc Is Nothing OrElse Not File.Exists(settingsPath) Then
            MessageBox.Show("Settings.xml not found!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Try
            For Each row As DataGridViewRow In dgvSettings.Rows
                Dim name As String = row.Cells(0).Value.ToString()
                Dim node As XmlNode = settingsDoc.SelectSingleNode("//" & name)
                If node Is Nothing Then node = settingsDoc.DocumentElement.AppendChild(settingsDoc.CreateElement(name))
                ' Convert.ToString turns an empty cell into an empty string, so a blank value
                ' clears the element's text.
                node.InnerText = Convert.ToString(row.Cells(1).Value).Trim()
            Next

            SaveSettingsFile(settingsDoc, settingsPath)

            MessageBox.Show("Settings saved successfully!", "Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The ?. skips the refresh when no main form is open; otherwise the load plan is
            ' reloaded with the new paths.
            Application.OpenForms.OfType(Of frmDockFlow)().FirstOrDefault()?.RefreshLoadPlan()
            Me.Close()

        Catch ex As Exception
            MessageBox.Show("Error saving settings: " & ex.Message, "Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
