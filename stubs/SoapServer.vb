' Stand-in for the court's SOAP services (namespace http://tempuri.org/) and the law-office
' server's GetResponse (namespace NH.Server.SI), which can't be had here. It listens on
' 127.0.0.1 only and answers every operation that the proxies in src/*SI.vb and
' src/ZalvinexSystemTableProduction call, in document/literal wrapped form, with a reply built
' from the request it was sent.
Imports System.Net

Public Module SoapServer

    Private ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"

    Private ReadOnly Operations As New Dictionary(Of String, String()) From {
        {"http://tempuri.org/", {"CreateCase", "GetCaseParties", "GetCaseSubmission", "SubmitDocInSubmissionTask",
            "GetDecisionList", "GetProcessList", "GetSittingsByCaseID", "GetDocument", "CalcMotionFee",
            "CalcOpenCaseFee", "CreateNewMotion", "GetOptionalSubmissions", "CreateOptionalSubmissions",
            "GetPartiesPool", "GetPleaList", "SubmitPowerOfAttorney", "CreatePowerOfAttorneyForBatch",
            "GetSystemTable"}},
        {"NH.Server.SI", {"GetResponse"}}}

    ''' <summary>
    ''' Serves until the process is stopped, on the prefix given (http://127.0.0.1:8731/ by default).
    ''' </summary>
    Sub Main(args As String())
        Dim prefix As String = If(args.Length > 0, args(0), "http://127.0.0.1:8731/")
        Start(prefix)
        Console.WriteLine("SOAP stand-in listening on " & prefix)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Function Start(prefix As String) As HttpListener
        Dim listener As New HttpListener
        listener.Prefixes.Add(prefix)
        listener.Start()
        Dim worker As New Threading.Thread(Sub() Serve(listener)) With {.IsBackground = True}
        worker.Start()
        Return listener
    End Function

    Private Sub Serve(listener As HttpListener)
        While listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            Answer(context)
        End While
    End Sub

    ''' <summary>
    ''' Replies with OperationResponse/OperationResult in the operation's namespace, or with a
    ''' SOAP fault when the operation is unknown or its request is not well-formed XML.
    ''' </summary>
    Private Sub Answer(context As HttpListenerContext)
        Dim body As XElement
        Try
            Dim request As XElement = XDocument.Load(context.Request.InputStream).Root.Element(Soap + "Body").Elements().First()
            Dim operation As String = request.Name.LocalName
            If Not Operations(request.Name.NamespaceName).Contains(operation) Then
                Throw New InvalidOperationException("Server did not recognize the operation " & operation & ".")
            End If
            Dim result As String = Reply(operation, request.Elements().First().Value)
            body = New XElement(request.Name.Namespace + (operation & "Response"),
                                New XElement(request.Name.Namespace + (operation & "Result"), result))
        Catch ex As Exception
            context.Response.StatusCode = 500
            ' The detail element marks a fault of the body; without it the client reports a header fault.
            body = New XElement(Soap + "Fault", New XElement("faultcode", "soap:Client"),
                                New XElement("faultstring", ex.Message), New XElement("detail"))
        End Try
        Dim envelope As New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap.NamespaceName),
                                     New XElement(Soap + "Body", body))
        Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(envelope.ToString(SaveOptions.DisableFormatting))
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.ContentLength64 = bytes.Length
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

    ''' <summary>
    ''' The reply names the operation and echoes the request's RequestId and RequestData. The
    ''' law-office server's reply holds one Table row; GetDocument's begins with a utf-16
    ''' declaration, as the court's does.
    ''' </summary>
    Private Function Reply(operation As String, requestXML As String) As String
        Dim message As XDocument = XDocument.Parse(requestXML)
        Dim data As XElement = message.Descendants("RequestData").FirstOrDefault()
        Dim row As New XElement(If(operation = "GetResponse", "Table", "Response"),
                                New XElement("Operation", operation),
                                message.Descendants("RequestId").FirstOrDefault(),
                                If(data Is Nothing, Nothing, data.Elements()))
        Dim text As String = New XElement("Message", row).ToString(SaveOptions.DisableFormatting)
        If operation = "GetDocument" Then
            text = New XDeclaration("1.0", "utf-16", Nothing).ToString() & text
        End If
        Return text
    End Function

End Module
