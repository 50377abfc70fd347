' Stand-in for Microsoft Access's automation object ("Access.Application"), which can't be had
' here. CreateObject makes this class of the running program by its ProgId; it has only the
' members that Form3 calls.
<Runtime.InteropServices.ProgId("Access.Application")>
Public Class AccessApplication

    Public Sub OpenCurrentDatabase(filepath As String)
    End Sub

    Public Sub CloseCurrentDatabase()
    End Sub

    Public Sub Quit()
    End Sub

End Class
