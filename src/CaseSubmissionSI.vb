' A SOAP client for a remote service with two operations, SubmitDocInSubmissionTask and
' GetCaseSubmission, each sending one string and returning one string. Each operation is offered
' three ways: a blocking call through Invoke, a Begin/End pair over BeginInvoke and EndInvoke, and
' an ...Async call whose completion is raised as an event. The caller must assign the endpoint
' with ResetUrl or CaseSubmissionSISetURL before any call. The two EventArgs classes carry the raw
' result array back to event handlers and rethrow a failure when Result is read.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


''' <summary>
''' SoapHttpClientProtocol does the XML serialization and HTTP transport; the binding attribute's
''' namespace must match the request and response namespaces in the method attributes below.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="CaseSubmissionSISoap", [Namespace]:="http://tempuri.org/")>  _
Public Class CaseSubmissionSI
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Completion callback for SubmitDocInSubmissionTaskAsync, created on the first async call and
    ''' reused afterwards; InvokeAsync posts it through the caller's synchronization context, so UI
    ''' handlers run on the calling thread.
    ''' </summary>
    Private SubmitDocInSubmissionTaskOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetCaseSubmissionOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Url is not set here. Call CaseSubmissionSISetURL or ResetUrl before any call; both assign the
    ''' same endpoint while the NgcsServicesUrl setting keeps its default.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    ''' <summary>
    ''' Assigns a fixed endpoint, independent of the settings file.
    ''' </summary>
    Public Sub ResetUrl()
        Me.Url = "https://secure.court.gov.il/NGCS.SoftwareCompaniesInterfaces.SI/CaseSubmission"& _ 
            "SI.asmx"
    End Sub
    ''' <summary>
    ''' Appends the service file name straight to the configured base, so NgcsServicesUrl must end
    ''' with a slash: a base ending in "/SI/" yields ".../SI/CaseSubmissionSI.asmx", while one
    ''' without it fuses the two names.
    ''' </summary>
    Public Sub CaseSubmissionSISetURL()
        Me.Url = My.Settings.NgcsServicesUrl & "CaseSubmission"& _ 
            "SI.asmx"
    End Sub
    
    ''' <summary>
    ''' Raised only for calls started through SubmitDocInSubmissionTaskAsync, not for Begin/End or
    ''' blocking calls.
    ''' </summary>
    Public Event SubmitDocInSubmissionTaskCompleted As SubmitDocInSubmissionTaskCompletedEventHandler
    
    Public Event GetCaseSubmissionCompleted As GetCaseSubmissionCompletedEventHandler
    
    ''' <summary>
    ''' With wrapped literal style the argument is sent as a child element named after the
    ''' parameter, so renaming "message" changes the request the server receives.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SubmitDocInSubmissionTask", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function SubmitDocInSubmissionTask(ByVal message As String) As String
        ' SecurityProtocol is process-wide: this assignment forces TLS 1.2 for every later HTTPS
        ' request in the process, including GetCaseSubmission and the Begin and Async variants,
        ' which don't set it themselves.
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
        ' Invoke serializes the arguments in parameter order, blocks until the reply arrives and
        ' throws a SoapException on a SOAP fault; results(0) holds the single return value.
        Dim results() As Object = Me.Invoke("SubmitDocInSubmissionTask", New Object() {message})
        Return CType(results(0),String)
    End Function
    
    ''' <summary>
    ''' The callback fires once the reply arrives; the returned IAsyncResult must then be passed to
    ''' EndSubmitDocInSubmissionTask, which returns the string or throws the call's exception.
    ''' </summary>
    Public Function BeginSubmitDocInSubmissionTask(ByVal message As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("SubmitDocInSubmissionTask", New Object() {message}, callback, asyncState)
    End Function
    
    Public Function EndSubmitDocInSubmissionTask(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub SubmitDocInSubmissionTaskAsync(ByVal message As String)
        Me.SubmitDocInSubmissionTaskAsync(message, Nothing)
    End Sub
    
    ''' <summary>
    ''' userState is the token CancelAsync matches against and is handed back unchanged in the
    ''' completed event's arguments.
    ''' </summary>
    Public Overloads Sub SubmitDocInSubmissionTaskAsync(ByVal message As String, ByVal userState As Object)
        If (Me.SubmitDocInSubmissionTaskOperationCompleted Is Nothing) Then
            Me.SubmitDocInSubmissionTaskOperationCompleted = AddressOf Me.OnSubmitDocInSubmissionTaskOperationCompleted
        End If
        Me.InvokeAsync("SubmitDocInSubmissionTask", New Object() {message}, Me.SubmitDocInSubmissionTaskOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Converts the untyped completion data into the typed arguments; Results is passed along even
    ''' when Error is set, because the Result property, not this method, decides whether to throw.
    ''' </summary>
    Private Sub OnSubmitDocInSubmissionTaskOperationCompleted(ByVal arg As Object)
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        RaiseEvent SubmitDocInSubmissionTaskCompleted(Me, New SubmitDocInSubmissionTaskCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
    
    ''' <summary>
    ''' Same request shape as SubmitDocInSubmissionTask, with its own SOAP action and wrapper
    ''' element name.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCaseSubmission", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetCaseSubmission(ByVal message As String) As String
        Dim results() As Object = Me.Invoke("GetCaseSubmission", New Object() {message})
        Return CType(results(0),String)
    End Function
    
    Public Function BeginGetCaseSubmission(ByVal message As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetCaseSubmission", New Object() {message}, callback, asyncState)
    End Function
    
    Public Function EndGetCaseSubmission(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub GetCaseSubmissionAsync(ByVal message As String)
        Me.GetCaseSubmissionAsync(message, Nothing)
    End Sub
    
    Public Overloads Sub GetCaseSubmissionAsync(ByVal message As String, ByVal userState As Object)
        If (Me.GetCaseSubmissionOperationCompleted Is Nothing) Then
            Me.GetCaseSubmissionOperationCompleted = AddressOf Me.OnGetCaseSubmissionOperationCompleted
        End If
        Me.InvokeAsync("GetCaseSubmission", New Object() {message}, Me.GetCaseSubmissionOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetCaseSubmissionOperationCompleted(ByVal arg As Object)
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        RaiseEvent GetCaseSubmissionCompleted(Me, New GetCaseSubmissionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
    
    ''' <summary>
    ''' Shadows the protected base method only to make it public; it cancels the pending Async call
    ''' whose userState matches, and that call's completed event then reports Cancelled.
    ''' </summary>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        MyBase.CancelAsync(userState)
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class SubmitDocInSubmissionTaskCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Returns the server's string only on success.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            ' Throws a TargetInvocationException wrapping Error if the call failed, or an
            ' InvalidOperationException if it was cancelled, so handlers should check Error and
            ' Cancelled before reading Result.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetCaseSubmissionCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class
