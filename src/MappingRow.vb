''' <summary>
''' A user control that displays a mapping row.
''' </summary>
Public Class MappingRow

    Private Sub txtTarget_DragEnter(sender As Object, e As DragEventArgs) Handles txtTarget.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            ' Without Copy the effect stays None, the cursor shows no-drop and DragDrop never
            ' fires, so non-text data is refused here.
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Handles the drop, updates the text in the row and the color.
    ''' </summary>
    Private Sub txtTarget_DragDrop(sender As Object, e As DragEventArgs) Handles txtTarget.DragDrop
        If e.Data.GetDataPresent(DataFormats.Text) Then
            Me.txtTarget.Text = e.Data.GetData(DataFormats.Text).ToString()
            ' Only a drop turns the box green. Setting MappedField from code keeps the current
            ' color.
            Me.txtTarget.BackColor = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' Gets or sets the Excel header text for the mapping row.
    ''' </summary>
    Public Property ExcelHeader As String
        Get
            Return Label_ExcelHeader.Text
        End Get
        Set(value As String)
            Label_ExcelHeader.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the text of the target field.
    ''' </summary>
    Public Property MappedField As String
        Get
            Return txtTarget.Text
        End Get
        Set(value As String)
            txtTarget.Text = value
        End Set
    End Property

End Class
