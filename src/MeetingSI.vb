' Sends one request string to the remote GetSittingsByCaseID operation and returns its string
' reply, using the SOAP client base class. Url starts unset; ResetUrl gives a fixed address and
' MeetingSISetURL builds one from configuration. The reply comes back through the blocking call,
' through the Begin/End pair, or through GetSittingsByCaseIDAsync. The Async path uses one cached
' callback per instance and raises GetSittingsByCaseIDCompleted. The event carries
' GetSittingsByCaseIDCompletedEventArgs, whose Result throws if the call failed or was cancelled.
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
 System.Web.Services.WebServiceBindingAttribute(Name:="MeetingSISoap", [Namespace]:="http://tempuri.org/")>  _
Public Class MeetingSI
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Built on the first Async call and reused afterwards, so every asynchronous request on this
    ''' instance reports through the same handler.
    ''' </summary>
    Private GetSittingsByCaseIDOperationCompleted As System.Threading.SendOrPostCallback
    
    '''<remarks/>
    Public Sub New()
        ' The constructor leaves Url unset, so ResetUrl or MeetingSISetURL must run before
        ' GetSittingsByCaseID.
        MyBase.New
        
    End Sub
    
    Public Sub ResetUrl()
        Try
            ' Fixed endpoint that ignores application settings, unlike MeetingSISetURL.
            Me.Url = "https://secure.court.gov.il/NGCS.SoftwareCompaniesInterfaces.SI/MeetingSI.asmx"
        Catch ex As Exception
        
        End Try
    End Sub
    
    Public Sub MeetingSISetURL()
        Try
            ' Plain concatenation, so the setting must end with a path separator: a value of base/
            ' gives base/MeetingSI.asmx, while base gives baseMeetingSI.asmx.
            Me.Url = My.Settings.NgcsServicesUrl & "MeetingSI.asmx"
        Catch ex As Exception
        
        End Try
    End Sub
    
    Public Function test1(ByVal strRequestXML As String)
        ' Works on a separate instance with its own fixed endpoint, so this instance's Url is
        ' neither used nor changed. With no declared return type, the reply comes back typed as
        ' Object.
        Dim proxy As New MeetingSI
        proxy.Url = "https://secure.court.gov.il/NGCS.SoftwareCompaniesInterfaces.SI/MeetingSI.asmx"
        Dim response As String
        response = proxy.GetSittingsByCaseID(strRequestXML)
        Return response
    End Function
    
    '''<remarks/>
    Public Event GetSittingsByCaseIDCompleted As GetSittingsByCaseIDCompletedEventHandler
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSittingsByCaseID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetSittingsByCaseID(ByVal strRequestXML As String) As String
        ' Assigning replaces every flag in the process-wide setting, so all later connections in
        ' the application domain use TLS 1.2 alone. The Begin and Async paths skip this line and
        ' rely on it having run before.
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
        ' Invoke finds the SOAP mapping through the attribute on the method with this name, so the
        ' string must match the method name and the array order must match the parameters.
        Dim results() As Object = Me.Invoke("GetSittingsByCaseID", New Object() {strRequestXML})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginGetSittingsByCaseID(ByVal strRequestXML As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetSittingsByCaseID", New Object() {strRequestXML}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndGetSittingsByCaseID(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetSittingsByCaseIDAsync(ByVal strRequestXML As String)
        Me.GetSittingsByCaseIDAsync(strRequestXML, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetSittingsByCaseIDAsync(ByVal strRequestXML As String, ByVal userState As Object)
        If (Me.GetSittingsByCaseIDOperationCompleted Is Nothing) Then
            ' Both Async overloads share this delegate. InvokeAsync posts completion back through
            ' the context that was current when the call started.
            Me.GetSittingsByCaseIDOperationCompleted = AddressOf Me.OnGetSittingsByCaseIDOperationCompleted
        End If
        Me.InvokeAsync("GetSittingsByCaseID", New Object() {strRequestXML}, Me.GetSittingsByCaseIDOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetSittingsByCaseIDOperationCompleted(ByVal arg As Object)
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        RaiseEvent GetSittingsByCaseIDCompleted(Me, New GetSittingsByCaseIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
    
    '''<remarks/>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        MyBase.CancelAsync(userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetSittingsByCaseIDCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
        Get
            ' Throws before reading results: a TargetInvocationException wrapping Error when the
            ' call failed, or an InvalidOperationException when it was cancelled.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class
