''' <summary>
''' Starts the SOAP stand-in and points the dispatcher's service settings at it, for every test in
''' the collection; the tests of the collection run one after another.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Public Const Prefix As String = "http://127.0.0.1:8732/"

    Public Listener As Net.HttpListener = LorroDor.Stubs.SoapServer.Start(Prefix)

    Public Sub New()
        ' Under Mono the settings come from the config of the entry program, which the runner's
        ' test domain lacks, so the addresses are set here, as a host's config sets them.
        Dim settings As Object = Type.GetType("LorroDor.My.MySettings, LorroDor").GetProperty("Default").GetValue(Nothing)
        settings("NgcsServicesUrl") = Prefix & "NGCS.SoftwareCompaniesInterfaces.SI/"
        settings("LorroDor_ZalvinexSystemTableProduction_SystemTableInterfaceService") = Prefix & "NH.Server.SI/SystemTableInterfaceService.asmx"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Listener.Close()
    End Sub

End Class

<CollectionDefinition("stand-in")>
Public Class StandInCollection
    Implements ICollectionFixture(Of StandIn)
End Class
