' A SOAP client for one remote operation, GetDocument, which sends a request string and returns a
' response string. The operation can be called blocking, through a Begin/End pair, or through
' GetDocumentAsync, whose completion raises GetDocumentCompleted with a
' GetDocumentCompletedEventArgs. DocumentSISetURL or ResetUrl must set the endpoint before any
' call.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="DocumentSISoap", [Namespace]:="http://tempuri.org/")>  _
Public Class DocumentSI
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Completion callback for GetDocumentAsync, created on first use and then reused.
    ''' </summary>
    Private GetDocumentOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Url is not set here. Call DocumentSISetURL or ResetUrl before any call; both assign the same
    ''' endpoint while the NgcsServicesUrl setting keeps its default.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    Public Sub ResetUrl()
        Me.Url = "https://secure.court.gov.il/NGCS.SoftwareCompaniesInterfaces.SI/DocumentSI.as"& _ 
            "mx"
    End Sub
    ''' <summary>
    ''' Concatenates the base with "DocumentSI.asmx" directly, so NgcsServicesUrl must end with a
    ''' slash.
    ''' </summary>
    Public Sub DocumentSISetURL()
        Me.Url = My.Settings.NgcsServicesUrl & "DocumentSI.as"& _ 
            "mx"
    End Sub
    
    Public Event GetDocumentCompleted As GetDocumentCompletedEventHandler
    
    ''' <summary>
    ''' The parameter name requestXML becomes the request's element name under the wrapped literal
    ''' style, so renaming it changes the wire format.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetDocument", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetDocument(ByVal requestXML As String) As String
        ' Forces TLS 1.2 process-wide for all later HTTPS requests; the Begin and Async variants
        ' don't set it themselves.
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
        ' Blocks until the reply arrives and throws a SoapException on a SOAP fault; results(0) is
        ' the returned string.
        Dim results() As Object = Me.Invoke("GetDocument", New Object() {requestXML})
        Return CType(results(0),String)
    End Function
    
    ''' <summary>
    ''' Finish with EndGetDocument, which returns the string or rethrows the call's failure.
    ''' </summary>
    Public Function BeginGetDocument(ByVal requestXML As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetDocument", New Object() {requestXML}, callback, asyncState)
    End Function
    
    Public Function EndGetDocument(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub GetDocumentAsync(ByVal requestXML As String)
        Me.GetDocumentAsync(requestXML, Nothing)
    End Sub
    
    ''' <summary>
    ''' userState is the token CancelAsync matches and comes back in the event arguments.
    ''' </summary>
    Public Overloads Sub GetDocumentAsync(ByVal requestXML As String, ByVal userState As Object)
        If (Me.GetDocumentOperationCompleted Is Nothing) Then
            Me.GetDocumentOperationCompleted = AddressOf Me.OnGetDocumentOperationCompleted
        End If
        Me.InvokeAsync("GetDocument", New Object() {requestXML}, Me.GetDocumentOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Forwards Results even on failure; reading Result is what throws.
    ''' </summary>
    Private Sub OnGetDocumentOperationCompleted(ByVal arg As Object)
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        RaiseEvent GetDocumentCompleted(Me, New GetDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
    
    ''' <summary>
    ''' Public wrapper over the protected base method: it cancels the pending Async call with a
    ''' matching userState.
    ''' </summary>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        MyBase.CancelAsync(userState)
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetDocumentCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            ' Throws a TargetInvocationException wrapping Error, or an InvalidOperationException
            ' if cancelled, so check both before reading Result.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class
