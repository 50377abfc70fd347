''' <summary>
''' Test form whose only button shows a fixed message box.
''' </summary>
Public Class FormTest
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        MsgBox("aaaaa")
    End Sub
End Class
