''' <summary>
''' Reaches the controls of a screen as the host shows it, and closes each message box that an
''' action shows, so that no test waits on one.
''' </summary>
Public Module Screens

    Public Function Find(Of T As Control)(form As Form, name As String) As T
        Return DirectCast(form.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>
    ''' Runs the action and returns the texts of the message boxes it showed, in order.
    ''' </summary>
    Public Function MessagesOf(action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim closed As New HashSet(Of Form)
        Using timer As New Timer With {.Interval = 20}
            AddHandler timer.Tick,
                Sub()
                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso closed.Add(f)).ToList()
                        texts.Add(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                        box.Close()
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return texts
    End Function

End Module
