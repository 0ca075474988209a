Imports System.Reflection

''' <summary>
''' Drives the forms as a user does: raises a control's own events, and answers the dialogs that open meanwhile.
''' </summary>
Module Ui

    ''' <summary>Raises the control's event (Click, DoubleClick, ...) through its own On method.</summary>
    Sub Raise(control As Object, eventName As String, Optional args As EventArgs = Nothing)
        control.GetType().GetMethod("On" & eventName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).
            Invoke(control, {If(args, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' Runs action; each message box that opens meanwhile is closed and its text returned, and each other
    ''' modal form is handed to answer (closed when there is none).
    ''' </summary>
    Function Dialogs(action As Action, Optional answer As Action(Of Form) = Nothing) As List(Of String)
        Dim messages As New List(Of String)
        Dim handled As New HashSet(Of Form)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible AndAlso handled.Add(x)).ToList()
                        If f.GetType().Name = "MessageBoxForm" Then
                            messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                            f.Close()
                        ElseIf answer IsNot Nothing Then
                            answer(f)
                        Else
                            f.Close()
                        End If
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return messages
    End Function

End Module
