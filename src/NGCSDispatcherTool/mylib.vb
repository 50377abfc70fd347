' Two routines each create a new form, show it without blocking, process pending window messages,
' and report any system exception's message in a message box.
Namespace NGCSDispatcherTool
Public Module MyLib
    Sub openForm1()

        ' Each call builds a fresh instance, so repeated calls open additional windows.
        Dim frm As New Form3()
        Try
            With frm
                .Show()
                ' DoEvents handles queued messages so the new form paints before control returns.
                System.Windows.Forms.Application.DoEvents()
            End With
        Catch ex As System.SystemException
            MsgBox(ex.Message)
        End Try

    End Sub
    Sub openFormTest()

        Dim frm As New FormTest()
        Try
            With frm
                .Show()
                System.Windows.Forms.Application.DoEvents()
            End With
        Catch ex As System.SystemException
            MsgBox(ex.Message)
        End Try

    End Sub
End Module
End Namespace
