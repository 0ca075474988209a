Imports System.Reflection

''' <summary>
''' Drives the forms as a user does: raises a control's own events, and answers the dialogs that open meanwhile.
''' </summary>
Module Ui

    Private depth As Integer

    ''' <summary>Raises the control's event (Click, DoubleClick, ...) through its own On method.</summary>
    Sub Raise(control As Object, eventName As String, Optional args As EventArgs = Nothing)
        control.GetType().GetMethod("On" & eventName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).
            Invoke(control, {If(args, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' Runs action; each message box that opens meanwhile is closed and its text returned, and each other
    ''' modal form is handed to answer (closed when there is none). Only the innermost call answers; what
    ''' answer throws is thrown again after action.
    ''' </summary>
    Function Dialogs(action As Action, Optional answer As Action(Of Form) = Nothing) As List(Of String)
        Dim messages As New List(Of String)
        Dim handled As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim failure As Exception = Nothing
        depth += 1
        Dim level As Integer = depth
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    If level <> depth Then Return
                    For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible AndAlso handled.Add(x)).ToList()
                        Try
                            If f.GetType().Name = "MessageBoxForm" Then
                                messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                                f.Close()
                            ElseIf answer IsNot Nothing Then
                                answer(f)
                            Else
                                f.Close()
                            End If
                        Catch ex As Exception
                            failure = ex
                            f.Close()
                        End Try
                    Next
                End Sub
            timer.Start()
            Try
                action()
            Finally
                depth -= 1
            End Try
        End Using
        If failure IsNot Nothing Then Throw New Exception("A dialog's answer failed", failure)
        Return messages
    End Function

    ''' <summary>Answers an InputBox with text.</summary>
    Function Enter(text As String) As Action(Of Form)
        Return Sub(box)
                   box.Controls.OfType(Of TextBox)().Single().Text = text
                   CType(box.AcceptButton, Button).PerformClick()
               End Sub
    End Function

End Module
