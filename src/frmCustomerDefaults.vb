' Lets the user keep two lists of customer names, XDock and Skid, in Settings.xml in the
' application's startup folder. Loading the form fills both list boxes from the file. The add and
' remove buttons change only the on-screen lists. Save rewrites both sections from the list
' contents and closes with OK, while Cancel closes without writing anything.
Imports System.Xml

Public Class frmCustomerDefaults

    ''' <summary>
    ''' Resolved once per form instance, so loading and saving both use the same file beside the
    ''' executable.
    ''' </summary>
    Private settingsPath As String = System.IO.Path.Combine(Application.StartupPath, "Settings.xml")

    Private Sub frmCustomerDefaults_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadCustomerLists()
    End Sub

    ''' <summary>
    ''' Clears both lists first, so calling it again never duplicates entries. If the file is
    ''' missing, both lists simply stay empty.
    ''' </summary>
    Private Sub LoadCustomerLists()
        lstXDock.Items.Clear()
        lstSkid.Items.Clear()

        If System.IO.File.Exists(settingsPath) Then
            Try
                Dim doc As New Xml.XmlDocument()
                doc.Load(settingsPath)

                ' The "//" search finds the first XDockCustomers element at any depth, not only
                ' under the root.
                Dim xdockList As Xml.XmlNode = doc.SelectSingleNode("//XDockCustomers")
                If xdockList IsNot Nothing Then
                    For Each node As Xml.XmlNode In xdockList.SelectNodes("Customer")
                        ' Names are trimmed, and blank or whitespace-only Customer elements are
                        ' skipped. Duplicate names in the file are not filtered here.
                        If Not String.IsNullOrEmpty(node.InnerText.Trim()) Then
                            lstXDock.Items.Add(node.InnerText.Trim())
                        End If
                    Next
                End If

                Dim skidList As Xml.XmlNode = doc.SelectSingleNode("//SkidCustomers")
                If skidList IsNot Nothing Then
                    For Each node As Xml.XmlNode In skidList.SelectNodes("Customer")
                        If Not String.IsNullOrEmpty(node.InnerText.Trim()) Then
                            lstSkid.Items.Add(node.InnerText.Trim())
                        End If
                    Next
                End If

            Catch ex As Exception
                ' A parse error leaves whatever entries were added before the failure in the
                ' lists.
                MessageBox.Show("Error loading customer lists: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If
    End Sub

    Private Sub btnAddXDock_Click(sender As Object, e As EventArgs) Handles btnAddXDock.Click
        ' InputBox returns an empty string when cancelled, so the Trim test below also covers
        ' Cancel.
        Dim input As String = InputBox("Enter customer name (partial match, e.g., 'Harborline'):", "Add XDock Customer")
        If Not String.IsNullOrEmpty(input.Trim()) Then
            input = input.Trim()
            ' Contains compares strings by Equals, which is case-sensitive, so "Fresmart" and
            ' "fresmart" would both be accepted.
            If Not lstXDock.Items.Contains(input) Then
                lstXDock.Items.Add(input)
            Else
                MessageBox.Show("Customer already in list.", "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub btnRemoveXDock_Click(sender As Object, e As EventArgs) Handles btnRemoveXDock.Click
        If lstXDock.SelectedIndex >= 0 Then
            ' Only the single selected index is removed.
            lstXDock.Items.RemoveAt(lstXDock.SelectedIndex)
        Else
            MessageBox.Show("Please select a customer to remove.", "No Selection", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub btnAddSkid_Click(sender As Object, e As EventArgs) Handles btnAddSkid.Click
        Dim input As String = InputBox("Enter customer name (partial match, e.g., 'Fresmart'):", "Add Skid Customer")
        If Not String.IsNullOrEmpty(input.Trim()) Then
            input = input.Trim()
            If Not lstSkid.Items.Contains(input) Then
                lstSkid.Items.Add(input)
            Else
                MessageBox.Show("Customer already in list.", "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub btnRemoveSkid_Click(sender As Object, e As EventArgs) Handles btnRemoveSkid.Click
        If lstSkid.SelectedIndex >= 0 Then
            lstSkid.Items.RemoveAt(lstSkid.SelectedIndex)
        Else
            MessageBox.Show("Please select a customer to remove.", "No Selection", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            ' Saving needs an existing file with a root element, because only the two customer
            ' sections are rebuilt and the rest of the document is kept as loaded.
            If Not System.IO.File.Exists(settingsPath) Then
                MessageBox.Show("Settings.xml not found!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            Dim doc As New XmlDocument()
            doc.Load(settingsPath)

            Dim root = doc.DocumentElement
            If root Is Nothing Then
                MessageBox.Show("Invalid Settings.xml format!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            ' Only a direct child of the root is found and removed here, unlike the descendant
            ' search used when loading.
            Dim xdockNode = root.SelectSingleNode("XDockCustomers")
            If xdockNode IsNot Nothing Then root.RemoveChild(xdockNode)

            ' The section is rebuilt from scratch in list order. Re-adding it moves it to the end
            ' of the root. For example, items "A","B" become
            ' <XDockCustomers><Customer>A</Customer><Customer>B</Customer></XDockCustomers>.
            Dim newXDockNode = doc.CreateElement("XDockCustomers")
            For Each item In lstXDock.Items
                Dim custElem = doc.CreateElement("Customer")
                custElem.InnerText = item.ToString()
                newXDockNode.AppendChild(custElem)
            Next
            root.AppendChild(newXDockNode)

            Dim skidNode = root.SelectSingleNode("SkidCustomers")
            If skidNode IsNot Nothing Then root.RemoveChild(skidNode)

            Dim newSkidNode = doc.CreateElement("SkidCustomers")
            For Each item In lstSkid.Items
                Dim custElem = doc.CreateElement("Customer")
                custElem.InnerText = item.ToString()
                newSkidNode.AppendChild(custElem)
            Next
            root.AppendChild(newSkidNode)

            SaveSettingsFile(doc, settingsPath)

            MessageBox.Show("Customer defaults saved successfully!", "Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The result is set before Close, so a caller using ShowDialog receives OK only after
            ' the write has returned without an exception.
            Me.DialogResult = DialogResult.OK
            Me.Close()

        Catch ex As Exception
            ' Any exception leaves the form open, so the user's edits are not lost and can be
            ' saved again.
            MessageBox.Show("Error saving settings: " & ex.Message & vbCrLf & vbCrLf & ex.StackTrace, "Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Nothing is written, so all adds and removes made since the form loaded are discarded.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
