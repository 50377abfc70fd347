' Client for the remote GetPartiesPool operation, which takes one message string and returns one
' string. The constructor points Url at a fixed endpoint, and PartiesPoolSISetURL can switch it to
' the configured base address. Calls go through the blocking method, the Begin/End pair, or
' GetPartiesPoolAsync. The Async path's shared callback raises GetPartiesPoolCompleted with
' arguments whose Result throws on failure or cancellation.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="PartiesPoolSISoap", [Namespace]:="http://tempuri.org/")>  _
Public Class PartiesPoolSI
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Created on the first GetPartiesPoolAsync call and kept for the life of the instance.
    ''' </summary>
    Private GetPartiesPoolOperationCompleted As System.Threading.SendOrPostCallback
    
    '''<remarks/>
    Public Sub New()
        MyBase.New
        ' Unlike the other clients in this namespace, this constructor sets the endpoint
        ' itself, so a new instance can call the service at once. PartiesPoolSISetURL puts
        ' back the address under the NgcsServicesUrl setting after Url has been changed.
        Me.Url = "https://secure.court.gov.il/NGCS.SoftwareCompaniesInterfaces.SI/PartiesPoolSI.asmx"
    End Sub
    
    Public Sub PartiesPoolSISetURL()
        ' Concatenation only, so NgcsServicesUrl needs a trailing separator: base/ gives
        ' base/PartiesPoolSI.asmx.
        Me.Url = My.Settings.NgcsServicesUrl & "PartiesPoolSI.asmx"
    End Sub
    
    '''<remarks/>
    Public Event GetPartiesPoolCompleted As GetPartiesPoolCompletedEventHandler
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPartiesPool", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetPartiesPool(ByVal message As String) As String
        ' Replaces the process-wide protocol flags with TLS 1.2 alone, affecting every later
        ' connection in the application domain. The Begin and Async paths do not set this.
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
        ' The name passed to Invoke selects this method's SOAP attribute, and the one-element
        ' array matches its single parameter.
        Dim results() As Object = Me.Invoke("GetPartiesPool", New Object() {message})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginGetPartiesPool(ByVal message As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetPartiesPool", New Object() {message}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndGetPartiesPool(ByVal asyncResult As System.IAsyncResult) As String
        ' EndInvoke rethrows any failure of the request started by BeginGetPartiesPool, so the
        ' cast below runs only on a completed reply.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetPartiesPoolAsync(ByVal message As String)
        Me.GetPartiesPoolAsync(message, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetPartiesPoolAsync(ByVal message As String, ByVal userState As Object)
        If (Me.GetPartiesPoolOperationCompleted Is Nothing) Then
            Me.GetPartiesPoolOperationCompleted = AddressOf Me.OnGetPartiesPoolOperationCompleted
        End If
        ' The userState given here comes back on the completion event and is the key CancelAsync
        ' uses.
        Me.InvokeAsync("GetPartiesPool", New Object() {message}, Me.GetPartiesPoolOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetPartiesPoolOperationCompleted(ByVal arg As Object)
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        ' Failure and cancellation travel in the arguments instead of being thrown here; they
        ' surface only when a handler reads Result.
        RaiseEvent GetPartiesPoolCompleted(Me, New GetPartiesPoolCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
    
    '''<remarks/>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        ' The base method is Protected, and this shadow makes cancellation by userState public.
        MyBase.CancelAsync(userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetPartiesPoolCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
        Get
            ' Throws TargetInvocationException wrapping Error, or InvalidOperationException if the
            ' call was cancelled, before results is touched.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class
