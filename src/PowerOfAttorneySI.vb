' Client for two remote operations, CreatePowerOfAttorneyForBatch and CreatePowerOfAttorney, each
' sending a message string and returning a string. The batch operation also sends an integer
' interfaceID. Url is unset until ResetUrl or PowerOfAttorneySISetURL runs, and both operations
' share that endpoint. Each operation has its own blocking method, Begin/End pair, Async
' overloads, cached callback delegate, completion event and event-argument class, so the two never
' share completion state. Only the batch operation's blocking method forces TLS 1.2 before
' sending.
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
 System.Web.Services.WebServiceBindingAttribute(Name:="PowerOfAttorneySISoap", [Namespace]:="http://tempuri.org/")>  _
Public Class PowerOfAttorneySI
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Callback for batch completions, created on first use; it stays separate from the
    ''' single-message callback so each event gets only its own results.
    ''' </summary>
    Private CreatePowerOfAttorneyForBatchOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Callback for CreatePowerOfAttorneyAsync completions, also created lazily on first use.
    ''' </summary>
    Private CreatePowerOfAttorneyOperationCompleted As System.Threading.SendOrPostCallback
    
    '''<remarks/>
    Public Sub New()
        ' No Url is set here, so ResetUrl or PowerOfAttorneySISetURL must be called before any
        ' request.
        MyBase.New
        
    End Sub
    
    Public Sub ResetUrl()
        Me.Url = "https://secure.court.gov.il/NGCS.SoftwareCompaniesInterfaces.SI/PowerOfAttorneySI.asmx"
    End Sub
    
    Public Sub PowerOfAttorneySISetURL()
        ' Joined without a separator: a setting of base/ yields base/PowerOfAttorneySI.asmx.
        Me.Url = My.Settings.NgcsServicesUrl & "PowerOfAttorneySI.asmx"
    End Sub
    
    '''<remarks/>
    Public Event CreatePowerOfAttorneyForBatchCompleted As CreatePowerOfAttorneyForBatchCompletedEventHandler
    
    '''<remarks/>
    Public Event CreatePowerOfAttorneyCompleted As CreatePowerOfAttorneyCompletedEventHandler
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CreatePowerOfAttorneyForBatch", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function CreatePowerOfAttorneyForBatch(ByVal message As String, ByVal interfaceID As Integer) As String
        ' Replaces the process-wide protocol flags with TLS 1.2 only. Every later connection in
        ' the application domain is affected, including CreatePowerOfAttorney, which sets nothing
        ' itself.
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
        ' The array order, message then interfaceID, must match the parameter order that the SOAP
        ' attribute serializes. For example, ("x", 7) sends message x followed by interfaceID 7.
        Dim results() As Object = Me.Invoke("CreatePowerOfAttorneyForBatch", New Object() {message, interfaceID})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginCreatePowerOfAttorneyForBatch(ByVal message As String, ByVal interfaceID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Sends the same two-value request as the blocking call; the caller's callback runs when
        ' the reply arrives, and EndCreatePowerOfAttorneyForBatch must be called with the returned
        ' IAsyncResult to get the string.
        Return Me.BeginInvoke("CreatePowerOfAttorneyForBatch", New Object() {message, interfaceID}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndCreatePowerOfAttorneyForBatch(ByVal asyncResult As System.IAsyncResult) As String
        ' EndInvoke rethrows any failure from the request, so the cast below only runs on a
        ' completed reply.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub CreatePowerOfAttorneyForBatchAsync(ByVal message As String, ByVal interfaceID As Integer)
        Me.CreatePowerOfAttorneyForBatchAsync(message, interfaceID, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub CreatePowerOfAttorneyForBatchAsync(ByVal message As String, ByVal interfaceID As Integer, ByVal userState As Object)
        If (Me.CreatePowerOfAttorneyForBatchOperationCompleted Is Nothing) Then
            Me.CreatePowerOfAttorneyForBatchOperationCompleted = AddressOf Me.OnCreatePowerOfAttorneyForBatchOperationCompleted
        End If
        ' The integer is boxed into the object array; completion goes through the batch-only
        ' callback, so CreatePowerOfAttorneyForBatchCompleted fires and
        ' CreatePowerOfAttorneyCompleted does not.
        Me.InvokeAsync("CreatePowerOfAttorneyForBatch", New Object() {message, interfaceID}, Me.CreatePowerOfAttorneyForBatchOperationCompleted, userState)
    End Sub
    
    Private Sub OnCreatePowerOfAttorneyForBatchOperationCompleted(ByVal arg As Object)
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        ' Wraps the outcome in the batch argument type, whose Result defers any error or
        ' cancellation until it is read.
        RaiseEvent CreatePowerOfAttorneyForBatchCompleted(Me, New CreatePowerOfAttorneyForBatchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SubmitPowerOfAttorney", RequestElementName:="SubmitPowerOfAttorney", RequestNamespace:="http://tempuri.org/", ResponseElementName:="SubmitPowerOfAttorneyResponse", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function CreatePowerOfAttorney(ByVal message As String) As <System.Xml.Serialization.XmlElementAttribute("SubmitPowerOfAttorneyResult")> String
        ' The string names this .NET method, so Invoke reads its attribute. The request is sent as
        ' the SubmitPowerOfAttorney operation, and the reply is read from
        ' SubmitPowerOfAttorneyResult, not from elements named after CreatePowerOfAttorney.
        Dim results() As Object = Me.Invoke("CreatePowerOfAttorney", New Object() {message})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginCreatePowerOfAttorney(ByVal message As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Uses the same renamed wire operation as the blocking call, because BeginInvoke looks up
        ' the same method attribute.
        Return Me.BeginInvoke("CreatePowerOfAttorney", New Object() {message}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndCreatePowerOfAttorney(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub CreatePowerOfAttorneyAsync(ByVal message As String)
        Me.CreatePowerOfAttorneyAsync(message, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub CreatePowerOfAttorneyAsync(ByVal message As String, ByVal userState As Object)
        If (Me.CreatePowerOfAttorneyOperationCompleted Is Nothing) Then
            Me.CreatePowerOfAttorneyOperationCompleted = AddressOf Me.OnCreatePowerOfAttorneyOperationCompleted
        End If
        ' Completion goes through the single-message callback and raises
        ' CreatePowerOfAttorneyCompleted with this call's userState.
        Me.InvokeAsync("CreatePowerOfAttorney", New Object() {message}, Me.CreatePowerOfAttorneyOperationCompleted, userState)
    End Sub
    
    Private Sub OnCreatePowerOfAttorneyOperationCompleted(ByVal arg As Object)
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        ' Failures and cancellation are carried in the arguments rather than thrown, so this
        ' handler itself never fails on a bad reply.
        RaiseEvent CreatePowerOfAttorneyCompleted(Me, New CreatePowerOfAttorneyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
    
    '''<remarks/>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        ' Makes the Protected base method public; one call cancels whichever operation was started
        ' with the given userState, batch or single.
        MyBase.CancelAsync(userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class CreatePowerOfAttorneyForBatchCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
        Get
            ' Throws a TargetInvocationException wrapping Error after a failed batch call, or an
            ' InvalidOperationException after cancellation, before the results array is read.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class CreatePowerOfAttorneyCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
        Get
            ' Same check as the batch arguments: error or cancellation throws here, so handlers
            ' should test Error and Cancelled first.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class
