' A SOAP client for a remote service with two lookups, GetDecisionList and GetProcessList, each
' sending one request string and returning one response string. Each lookup can be called blocking
' through Invoke, as a Begin/End pair, or as an ...Async call that reports completion through an
' event with typed arguments. The endpoint has to be set with ResetUrl or DecisionSISetURL first.
' The EventArgs classes hold the raw result array and rethrow the call's failure when Result is
' read.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


''' <summary>
''' The binding namespace must match the request and response namespaces in the method attributes;
''' SoapHttpClientProtocol handles serialization and HTTP transport.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="DecisionSISoap", [Namespace]:="http://tempuri.org/")>  _
Public Class DecisionSI
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Callback for GetDecisionListAsync, created lazily on the first async call and reused for
    ''' later ones.
    ''' </summary>
    Private GetDecisionListOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetProcessListOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Url is not set here. Call DecisionSISetURL or ResetUrl before any call; both assign the same
    ''' endpoint while the NgcsServicesUrl setting keeps its default.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    Public Sub ResetUrl()
        ' Any exception from this assignment is caught and discarded, leaving Url as it was.
        Try
            Me.Url = "https://secure.court.gov.il/NGCS.SoftwareCompaniesInterfaces.SI/DecisionSI.as"& _ 
                "mx"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The configured base is concatenated directly with "DecisionSI.asmx", so it must end with a
    ''' slash; as in ResetUrl, an exception during assignment is discarded and Url keeps its earlier
    ''' value.
    ''' </summary>
    Public Sub DecisionSISetURL()
        Try
            Me.Url = My.Settings.NgcsServicesUrl & "DecisionSI.as"& _ 
                "mx"
        Catch ex As Exception
        End Try
    End Sub
    
    ''' <summary>
    ''' Raised only for calls started with GetDecisionListAsync.
    ''' </summary>
    Public Event GetDecisionListCompleted As GetDecisionListCompletedEventHandler
    
    Public Event GetProcessListCompleted As GetProcessListCompletedEventHandler
    
    ''' <summary>
    ''' Wrapped literal style: strRequestXML travels as a child element named after the parameter,
    ''' so its name is part of the wire format, and the string is sent as element text, not as
    ''' nested XML.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetDecisionList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetDecisionList(ByVal strRequestXML As String) As String
        ' Process-wide setting; once this runs, every later HTTPS request in the process uses TLS
        ' 1.2, including GetProcessList and the Begin and Async variants, which don't set it
        ' themselves.
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
        ' Blocks until the reply arrives, throwing a SoapException on a SOAP fault; results(0) is
        ' the single return value.
        Dim results() As Object = Me.Invoke("GetDecisionList", New Object() {strRequestXML})
        Return CType(results(0),String)
    End Function
    
    ''' <summary>
    ''' Pass the returned IAsyncResult to EndGetDecisionList to get the string or the exception
    ''' raised by the call.
    ''' </summary>
    Public Function BeginGetDecisionList(ByVal strRequestXML As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetDecisionList", New Object() {strRequestXML}, callback, asyncState)
    End Function
    
    Public Function EndGetDecisionList(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub GetDecisionListAsync(ByVal strRequestXML As String)
        Me.GetDecisionListAsync(strRequestXML, Nothing)
    End Sub
    
    ''' <summary>
    ''' userState identifies this call for CancelAsync and is returned in the completed event's
    ''' arguments.
    ''' </summary>
    Public Overloads Sub GetDecisionListAsync(ByVal strRequestXML As String, ByVal userState As Object)
        If (Me.GetDecisionListOperationCompleted Is Nothing) Then
            Me.GetDecisionListOperationCompleted = AddressOf Me.OnGetDecisionListOperationCompleted
        End If
        Me.InvokeAsync("GetDecisionList", New Object() {strRequestXML}, Me.GetDecisionListOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Results is forwarded even when Error is set; the Result property decides whether to throw.
    ''' </summary>
    Private Sub OnGetDecisionListOperationCompleted(ByVal arg As Object)
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        RaiseEvent GetDecisionListCompleted(Me, New GetDecisionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
    
    ''' <summary>
    ''' Same request shape as GetDecisionList, under its own SOAP action.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProcessList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetProcessList(ByVal strRequestXML As String) As String
        Dim results() As Object = Me.Invoke("GetProcessList", New Object() {strRequestXML})
        Return CType(results(0),String)
    End Function
    
    Public Function BeginGetProcessList(ByVal strRequestXML As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetProcessList", New Object() {strRequestXML}, callback, asyncState)
    End Function
    
    Public Function EndGetProcessList(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub GetProcessListAsync(ByVal strRequestXML As String)
        Me.GetProcessListAsync(strRequestXML, Nothing)
    End Sub
    
    Public Overloads Sub GetProcessListAsync(ByVal strRequestXML As String, ByVal userState As Object)
        If (Me.GetProcessListOperationCompleted Is Nothing) Then
            Me.GetProcessListOperationCompleted = AddressOf Me.OnGetProcessListOperationCompleted
        End If
        Me.InvokeAsync("GetProcessList", New Object() {strRequestXML}, Me.GetProcessListOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetProcessListOperationCompleted(ByVal arg As Object)
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        RaiseEvent GetProcessListCompleted(Me, New GetProcessListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
    
    ''' <summary>
    ''' Exposes the protected base method publicly; it cancels the pending Async call with a
    ''' matching userState, whose event then reports Cancelled.
    ''' </summary>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        MyBase.CancelAsync(userState)
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetDecisionListCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error, or an
    ''' InvalidOperationException if cancelled, before results(0) is read, so handlers should check
    ''' Error and Cancelled first.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetProcessListCompletedEventArgs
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
