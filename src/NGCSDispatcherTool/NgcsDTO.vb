' Data holders pairing a web service name with its methods, each naming an XML path.
Namespace NGCSDispatcherTool
Public Class NgcsDTO

    Public Property WebServiceName As String

    Public Property WebServiceMethods As IList(Of WebServiceMethod)

End Class

Public Class WebServiceMethod

    Public Property MethodName As String

    Public Property MethodXMLPath As String

End Class
End Namespace
