''' <summary>
''' Starts the SOAP stand-in on the address that app.config gives the dispatcher, for every test
''' in the collection; the tests of the collection run one after another.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Public Const Prefix As String = "http://127.0.0.1:8732/"

    Public Listener As Net.HttpListener = LorroDor.Stubs.SoapServer.Start(Prefix)

    Public Sub Dispose() Implements IDisposable.Dispose
        Listener.Close()
    End Sub

End Class

<CollectionDefinition("stand-in")>
Public Class StandInCollection
    Implements ICollectionFixture(Of StandIn)
End Class
