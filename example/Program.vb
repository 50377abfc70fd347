Imports LorroDor.NGCSDispatcherTool

''' <summary>
''' Does the host's part, as the Access database does over COM: opens a screen and keeps a message
''' loop running while one is open, or creates the dispatcher, picks the lawyer's certificate and
''' calls one of its methods late-bound, printing what it returns.
''' Usage: example form3 | formtest | dispatcher | lawyerID method [argument ...]
''' </summary>
Module Program

    Sub Main(args As String())
        Select Case args(0)
            Case "form3"
                MyLib.openForm1()
            Case "formtest"
                MyLib.openFormTest()
            Case "dispatcher"
                Dim form As New Form1()
                form.Show()
            Case Else
                Dim dispatcher As New NgcsDispacher()
                dispatcher.NCCTools(args(0))
                Console.WriteLine(CallByName(dispatcher, args(1), CallType.Method, args.Skip(2).Cast(Of Object)().ToArray()))
                Return
        End Select
        While Application.OpenForms.Count > 0
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

End Module
