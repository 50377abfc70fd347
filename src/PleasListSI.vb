' Wraps the remote GetPleaList operation, which takes one message string and returns a string,
' behind the SOAP client base class. A new instance has no endpoint until ResetUrl applies the
' fixed address or PleasListSISetURL applies the configured one. After that, the blocking,
' Begin/End and event-based calls all send the same request. The event-based call reports through
' GetPleaListCompleted with arguments whose Result throws on failure or cancellation.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="PleasListSISoap", [Namespace]:="http://tempuri.org/")>  _
Public Class PleasListSI
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Lazily assigned once and then shared by both GetPleaListAsync overloads.
    ''' </summary>
    Private GetPleaListOperationCompleted As System.Threading.SendOrPostCallback
    
    '''<remarks/>
    Public Sub New()
        ' The constructor sets no Url, so ResetUrl or PleasListSISetURL must run before any
        ' request.
        MyBase.New
        
    End Sub
    
    Public Sub ResetUrl()
        Me.Url = "https://secure.court.gov.il/NGCS.SoftwareCompaniesInterfaces.SI/PleasListSI.asmx"
    End Sub
    
    Public Sub PleasListSISetURL()
        ' The setting is joined as is: base/ yields base/PleasListSI.asmx, so a value without a
        ' trailing separator gives a malformed path.
        Me.Url = My.Settings.NgcsServicesUrl & "PleasListSI.asmx"
    End Sub
    
    '''<remarks/>
    Public Event GetPleaListCompleted As GetPleaListCompletedEventHandler
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPleaList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetPleaList(ByVal message As String) As String
        ' Sets TLS 1.2 as the only protocol for the whole process; this covers later asynchronous
        ' calls only if this method has already run.
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
        ' The string must equal this method's name for Invoke to find its SOAP attribute; a SOAP
        ' fault is raised as an exception.
        Dim results() As Object = Me.Invoke("GetPleaList", New Object() {message})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginGetPleaList(ByVal message As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetPleaList", New Object() {message}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndGetPleaList(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetPleaListAsync(ByVal message As String)
        ' Passes Nothing as userState, so the completion event carries no caller token.
        Me.GetPleaListAsync(message, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetPleaListAsync(ByVal message As String, ByVal userState As Object)
        If (Me.GetPleaListOperationCompleted Is Nothing) Then
            Me.GetPleaListOperationCompleted = AddressOf Me.OnGetPleaListOperationCompleted
        End If
        Me.InvokeAsync("GetPleaList", New Object() {message}, Me.GetPleaListOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetPleaListOperationCompleted(ByVal arg As Object)
        ' The argument always arrives as InvokeCompletedEventArgs from InvokeAsync, so this cast
        ' holds for every completion.
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        RaiseEvent GetPleaListCompleted(Me, New GetPleaListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
    
    '''<remarks/>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        ' Exposes the Protected base method; the userState must be the one given to
        ' GetPleaListAsync.
        MyBase.CancelAsync(userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetPleaListCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
        Get
            ' A failed or cancelled call throws here, so handlers should check Error or Cancelled
            ' before reading Result.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class
