' Sends one request string to the remote CreateCase SOAP operation and returns its string reply.
' The caller first picks the endpoint with ResetUrl or CaseSISetURL. The call can then run through
' the blocking CreateCase, which forces TLS 1.2 before Invoke, or start with the BeginCreateCase
' and EndCreateCase pair, or with CreateCaseAsync. CreateCaseAsync hands completion to
' OnCreateCaseOperationCompleted, which wraps the base results in CreateCaseCompletedEventArgs and
' raises CreateCaseCompleted.
Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel


<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="CaseSISoap", [Namespace]:="http://tempuri.org/")>  _
Partial Public Class CaseSI
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' This completion delegate is created on the first CreateCaseAsync call and shared by every
    ''' later call on this instance.
    ''' </summary>
    Private CreateCaseOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' The constructor leaves Url unset. CaseSISetURL or ResetUrl must be called before CreateCase so
    ''' that an endpoint is known.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Sets the fixed endpoint, which CaseSISetURL also sets while the NgcsServicesUrl setting
    ''' keeps its default.
    ''' </summary>
    Public Sub ResetUrl()
        
        Me.Url = "https://secure.court.gov.il/NGCS.SoftwareCompaniesInterfaces.SI/CaseSI.asmx" '<----- Define URL
        
    End Sub
    
    ''' <summary>
    ''' The setting is joined to the file name with no separator, so its value must end in a slash.
    ''' Unlike ResetUrl, this method follows any change made to NgcsServicesUrl.
    ''' </summary>
    Public Sub CaseSISetURL()
        
        '===================================================================================================
        ' "CaseSI" Change URL here
        '===================================================================================================
        Me.Url = My.Settings.NgcsServicesUrl & "CaseSI.asmx" '<----- Define URL
        '===================================================================================================
        ' "CaseSI" Change URL here
        '===================================================================================================
    
        
    End Sub
    
    Public Event CreateCaseCompleted As CreateCaseCompletedEventHandler
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CreateCase", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/",  _
     Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function CreateCase(ByVal request As String) As String
        
        ' This setting applies to the whole process. BeginCreateCase and CreateCaseAsync do not
        ' set it, so they use whatever value the process already holds.
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
        
        ' The name passed must equal this method's name, because Invoke uses it to find the SOAP
        ' attribute above. Index 0 of the returned array holds the reply.
        Dim results() As Object = Me.Invoke("CreateCase", New Object() {request})
        Return DirectCast(results(0),String)
        
    End Function
    
    Public Function BeginCreateCase(ByVal request As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("CreateCase", New Object() {request}, callback, asyncState)
    End Function
    
    Public Function EndCreateCase(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        ' A Nothing reply comes back as Nothing. If the call failed, EndInvoke throws instead of
        ' returning.
        Return DirectCast(results(0),String)
    End Function
    
    Public Overloads Sub CreateCaseAsync(ByVal request As String)
        Me.CreateCaseAsync(request, Nothing)
    End Sub
    
    Public Overloads Sub CreateCaseAsync(ByVal request As String, ByVal userState As Object)
        If (Me.CreateCaseOperationCompleted Is Nothing) Then
            Me.CreateCaseOperationCompleted = AddressOf Me.OnCreateCaseOperationCompleted
        End If
        ' Completion is posted to the synchronization context that is current when this runs, so
        ' handlers on a form run on its UI thread.
        Me.InvokeAsync("CreateCase", New Object() {request}, Me.CreateCaseOperationCompleted, userState)
    End Sub
    
    Private Sub OnCreateCaseOperationCompleted(ByVal arg As Object)
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        ' RaiseEvent does nothing when no handler is attached, so the outcome of a call with no
        ' subscriber is dropped.
        RaiseEvent CreateCaseCompleted(Me, New CreateCaseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
    
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        MyBase.CancelAsync(userState)
    End Sub
    
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class CreateCaseCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object

    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            ' Before the results are touched, this throws the stored error wrapped in
            ' TargetInvocationException, or InvalidOperationException if the call was cancelled.
            Me.RaiseExceptionIfNecessary
            Return DirectCast(Me.results(0),String)
        End Get
    End Property
End Class
