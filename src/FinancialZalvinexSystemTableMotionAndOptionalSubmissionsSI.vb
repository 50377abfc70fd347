' Client-side SOAP proxies for four web services. Each operation sends one XML or message string
' and returns one string. Every operation can be called three ways: a blocking call, a Begin/End
' pair built on the base class's BeginInvoke and EndInvoke, and an event-based XxxAsync method.
' The event-based path routes the base class's completion through a private handler, which wraps
' the outcome in a typed args object whose Result getter rethrows failures. No constructor sets
' Url, so ResetUrl, the class's SetURL method or the caller must set it first. Some blocking calls
' also change the process-wide TLS setting, which every proxy here shares.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


''' <summary>
''' The binding name and namespace here, together with each method's SoapDocumentMethod attribute,
''' fix the SOAPAction header and wrapper namespaces sent on the wire, independently of the .NET
''' method names.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="FinancialSISoap", [Namespace]:="http://tempuri.org/")>  _
Public Class FinancialSI
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Completion delegate for CalcMotionFeeAsync, created on the first async call and reused by
    ''' every later one on this instance.
    ''' </summary>
    Private CalcMotionFeeOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Same lazy, per-instance completion delegate, but for CalcOpenCaseFeeAsync.
    ''' </summary>
    Private CalcOpenCaseFeeOperationCompleted As System.Threading.SendOrPostCallback
    
    '''<remarks/>
    Public Sub New()
        ' No endpoint is assigned here, so a call made before ResetUrl, FinancialSISetURL or an
        ' explicit Url assignment has no address to go to.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub ResetUrl()
        ' ResetUrl writes the fixed endpoint, FinancialSISetURL the one under the NgcsServicesUrl
        ' setting, the same while that setting keeps its default. Calling either one
        ' discards any Url the caller assigned.
        Me.Url = "https://secure.court.gov.il/NGCS.SoftwareCompaniesInterfaces.SI/FinancialSI.asmx"
    End Sub
    
    '''<remarks/>
    Public Sub FinancialSISetURL()
        ' The setting and the file name are joined with no separator added, so the setting must
        ' end with a slash; a setting ending in "/SI/" yields ".../SI/FinancialSI.asmx".
        Me.Url = My.Settings.NgcsServicesUrl & "FinancialSI.asmx"
    End Sub
    
    '''<remarks/>
    Public Event CalcMotionFeeCompleted As CalcMotionFeeCompletedEventHandler
    
    '''<remarks/>
    Public Event CalcOpenCaseFeeCompleted As CalcOpenCaseFeeCompletedEventHandler
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CalcMotionFee", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function CalcMotionFee(ByVal requestXML As String) As String
        ' ServicePointManager.SecurityProtocol is static for the whole process, so this assignment
        ' also governs connections opened later by every other proxy here. Only this blocking path
        ' sets it; BeginCalcMotionFee and CalcMotionFeeAsync run under whatever value is current.
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
        ' Invoke finds the proxy method by this string to read its SOAP attributes, so it must
        ' equal the method's own name. The array carries arguments in parameter order. A SOAP
        ' fault from the server surfaces as a SoapException thrown here.
        Dim results() As Object = Me.Invoke("CalcMotionFee", New Object() {requestXML})
        ' The wrapped response holds one return value, found at index 0 and converted with a
        ' late-bound CType because Option Strict is Off.
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginCalcMotionFee(ByVal requestXML As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Returns at once without waiting for the reply. The returned IAsyncResult must later be
        ' passed to EndCalcMotionFee to obtain the string or the error.
        Return Me.BeginInvoke("CalcMotionFee", New Object() {requestXML}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndCalcMotionFee(ByVal asyncResult As System.IAsyncResult) As String
        ' EndInvoke waits if the call has not finished yet, and rethrows any failure of the call
        ' here rather than in BeginCalcMotionFee.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub CalcMotionFeeAsync(ByVal requestXML As String)
        ' Convenience overload for callers that do not need a token to match completions or to
        ' cancel.
        Me.CalcMotionFeeAsync(requestXML, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub CalcMotionFeeAsync(ByVal requestXML As String, ByVal userState As Object)
        ' The check keeps one delegate per instance, so all pending CalcMotionFee calls share the
        ' same handler; their completions are told apart only by userState.
        If (Me.CalcMotionFeeOperationCompleted Is Nothing) Then
            Me.CalcMotionFeeOperationCompleted = AddressOf Me.OnCalcMotionFeeOperationCompleted
        End If
        ' InvokeAsync captures the caller's synchronization context, so in a UI application the
        ' completion, and therefore the event, is raised on the thread that started the call.
        Me.InvokeAsync("CalcMotionFee", New Object() {requestXML}, Me.CalcMotionFeeOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' arg is the InvokeCompletedEventArgs that the base class built for this operation; the cast
    ''' would fail only if something else were posted.
    ''' </summary>
    Private Sub OnCalcMotionFeeOperationCompleted(ByVal arg As Object)
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        ' With no subscriber, RaiseEvent does nothing and the reply is discarded. Results may be
        ' Nothing when Error is set, which is why Result checks for errors before indexing.
        RaiseEvent CalcMotionFeeCompleted(Me, New CalcMotionFeeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CalcOpenCaseFee", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function CalcOpenCaseFee(ByVal requestXML As String) As String
        ' Unlike CalcMotionFee, this method sets no protocol, so it runs under whatever the
        ' process last set, for example Tls12 if CalcMotionFee ran earlier.
        Dim results() As Object = Me.Invoke("CalcOpenCaseFee", New Object() {requestXML})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginCalcOpenCaseFee(ByVal requestXML As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Same Begin pattern as BeginCalcMotionFee; pair it with EndCalcOpenCaseFee.
        Return Me.BeginInvoke("CalcOpenCaseFee", New Object() {requestXML}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndCalcOpenCaseFee(ByVal asyncResult As System.IAsyncResult) As String
        ' Rethrows any failure of the call and waits if it is still running.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub CalcOpenCaseFeeAsync(ByVal requestXML As String)
        ' Starts the call with a Nothing userState, so the completion carries no token.
        Me.CalcOpenCaseFeeAsync(requestXML, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub CalcOpenCaseFeeAsync(ByVal requestXML As String, ByVal userState As Object)
        ' The delegate is created once per instance and shared by every pending CalcOpenCaseFee
        ' call.
        If (Me.CalcOpenCaseFeeOperationCompleted Is Nothing) Then
            Me.CalcOpenCaseFeeOperationCompleted = AddressOf Me.OnCalcOpenCaseFeeOperationCompleted
        End If
        ' The completion is posted back through the captured context to
        ' OnCalcOpenCaseFeeOperationCompleted.
        Me.InvokeAsync("CalcOpenCaseFee", New Object() {requestXML}, Me.CalcOpenCaseFeeOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Runs once per finished, failed or cancelled CalcOpenCaseFeeAsync call.
    ''' </summary>
    Private Sub OnCalcOpenCaseFeeOperationCompleted(ByVal arg As Object)
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        ' Results, Error, Cancelled and UserState are handed over as received; the handler must
        ' read Result only after checking Error or Cancelled, or be ready for it to throw.
        RaiseEvent CalcOpenCaseFeeCompleted(Me, New CalcOpenCaseFeeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
    
    '''<remarks/>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        ' The base CancelAsync is Protected; this Shadows declaration makes it public. It cancels
        ' the pending async call started with this same userState, whose completion then reports
        ' Cancelled, so reading Result throws.
        MyBase.CancelAsync(userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class CalcMotionFeeCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Raw result array from the base completion; index 0 is the returned string. It can be Nothing
    ''' when the call failed or was cancelled.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' Friend, so only code in this assembly, such as the completion handler, constructs it.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
        Get
            ' Throws a TargetInvocationException wrapping Error if the call failed, or an
            ' InvalidOperationException if it was cancelled, before results is touched, so an
            ' index error cannot hide the real failure.
            Me.RaiseExceptionIfNecessary
            ' Reached only on success, when the array holds the reply string at index 0.
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class CalcOpenCaseFeeCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Holds the CalcOpenCaseFee reply array, with the same possible Nothing on failure or
    ''' cancellation.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
        Get
            ' Failures and cancellations are raised here, so a caller must catch them or check
            ' Error and Cancelled first.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="SystemTableSISoap", [Namespace]:="http://tempuri.org/")>  _
Public Class ZalvinexSystemTableSI
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Stays Nothing until GetZalvinexSystemTableAsync first runs, then is reused.
    ''' </summary>
    Private GetZalvinexSystemTableOperationCompleted As System.Threading.SendOrPostCallback
    
    '''<remarks/>
    Public Sub New()
        ' As with the other proxies, Url stays unset until ResetUrl, ZalvinexSystemTableSISetURL
        ' or an assignment sets it.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub ResetUrl()
        ' ResetUrl and ZalvinexSystemTableSISetURL assign the same fixed endpoint, and neither
        ' reads NgcsServicesUrl, so changing that setting does not redirect this client.
        Me.Url = "http://203.0.113.27/NH.Server.SI/SystemTableInterfaceService.asmx"
    End Sub
    
    '''<remarks/>
    Public Sub ZalvinexSystemTableSISetURL()
        Me.Url = "http://203.0.113.27/NH.Server.SI/SystemTableInterfaceService.asmx"
    End Sub
    
    '''<remarks/>
    Public Event GetZalvinexSystemTableCompleted As GetZalvinexSystemTableCompletedEventHandler
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSystemTable", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetZalvinexSystemTable(ByVal message As String) As String
        ' Same process-wide protocol assignment as in CalcMotionFee, affecting all later
        ' connections.
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
        ' The action in the attribute is GetSystemTable, but Invoke needs this .NET method's name,
        ' because it locates the method by that string. Renaming the method without updating this
        ' string makes Invoke fail to find it.
        Dim results() As Object = Me.Invoke("GetZalvinexSystemTable", New Object() {message})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginGetZalvinexSystemTable(ByVal message As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' The name string follows the same rule as in GetZalvinexSystemTable, and no protocol is
        ' set on this path.
        Return Me.BeginInvoke("GetZalvinexSystemTable", New Object() {message}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndGetZalvinexSystemTable(ByVal asyncResult As System.IAsyncResult) As String
        ' Rethrows the call's failure; otherwise index 0 holds the reply.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetZalvinexSystemTableAsync(ByVal message As String)
        ' Starts the call with a Nothing userState.
        Me.GetZalvinexSystemTableAsync(message, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetZalvinexSystemTableAsync(ByVal message As String, ByVal userState As Object)
        ' The delegate is created once and reused for every pending call on this instance.
        If (Me.GetZalvinexSystemTableOperationCompleted Is Nothing) Then
            Me.GetZalvinexSystemTableOperationCompleted = AddressOf Me.OnGetZalvinexSystemTableOperationCompleted
        End If
        ' Same name rule as in GetZalvinexSystemTable. A userState other than Nothing must not
        ' repeat while an earlier call is still pending.
        Me.InvokeAsync("GetZalvinexSystemTable", New Object() {message}, Me.GetZalvinexSystemTableOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Invoked through the captured context once the call completes, fails or is cancelled.
    ''' </summary>
    Private Sub OnGetZalvinexSystemTableOperationCompleted(ByVal arg As Object)
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        ' The typed args defer any exception until Result is read.
        RaiseEvent GetZalvinexSystemTableCompleted(Me, New GetZalvinexSystemTableCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
    
    '''<remarks/>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        ' Exposes the Protected base cancellation for a pending call started with this userState.
        MyBase.CancelAsync(userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetZalvinexSystemTableCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Reply array, possibly Nothing when Error or Cancelled is set.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
        Get
            ' Throws for a failed or cancelled call before indexing results.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="MotionSISoap", [Namespace]:="http://tempuri.org/")>  _
Public Class MotionSI
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Lazily created completion delegate shared by every pending CreateNewMotionAsync call on this
    ''' instance.
    ''' </summary>
    Private CreateNewMotionOperationCompleted As System.Threading.SendOrPostCallback
    
    '''<remarks/>
    Public Sub New()
        ' No endpoint is assigned here; set one before calling.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub ResetUrl()
        ' Overwrites any Url the caller assigned, using the fixed endpoint rather than the
        ' setting.
        Me.Url = "https://secure.court.gov.il/NGCS.SoftwareCompaniesInterfaces.SI/MotionSI.asmx"
    End Sub
    
    '''<remarks/>
    Public Sub MotionSISetURL()
        ' The setting must end with a slash, because "MotionSI.asmx" is appended directly.
        Me.Url = My.Settings.NgcsServicesUrl & "MotionSI.asmx"
    End Sub
    
    '''<remarks/>
    Public Event CreateNewMotionCompleted As CreateNewMotionCompletedEventHandler
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CreateNewMotion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function CreateNewMotion(ByVal motionXML As String) As String
        ' Process-wide protocol change, shared with every other proxy and connection.
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
        ' The string must match this method's name so Invoke can read its SOAP attributes.
        Dim results() As Object = Me.Invoke("CreateNewMotion", New Object() {motionXML})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginCreateNewMotion(ByVal motionXML As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Returns immediately; collect the outcome with EndCreateNewMotion.
        Return Me.BeginInvoke("CreateNewMotion", New Object() {motionXML}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndCreateNewMotion(ByVal asyncResult As System.IAsyncResult) As String
        ' Waits if needed and rethrows any failure of the call.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub CreateNewMotionAsync(ByVal motionXML As String)
        ' Overload for callers that need no token to match or cancel.
        Me.CreateNewMotionAsync(motionXML, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub CreateNewMotionAsync(ByVal motionXML As String, ByVal userState As Object)
        ' One delegate per instance; completions are distinguished by userState.
        If (Me.CreateNewMotionOperationCompleted Is Nothing) Then
            Me.CreateNewMotionOperationCompleted = AddressOf Me.OnCreateNewMotionOperationCompleted
        End If
        ' The completion is posted through the caller's synchronization context to
        ' OnCreateNewMotionOperationCompleted.
        Me.InvokeAsync("CreateNewMotion", New Object() {motionXML}, Me.CreateNewMotionOperationCompleted, userState)
    End Sub
    
    Private Sub OnCreateNewMotionOperationCompleted(ByVal arg As Object)
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        ' Dropped silently if no handler is attached to CreateNewMotionCompleted.
        RaiseEvent CreateNewMotionCompleted(Me, New CreateNewMotionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
    
    '''<remarks/>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        ' Public access to the Protected base cancellation, matched by userState.
        MyBase.CancelAsync(userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class CreateNewMotionCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Reply array; index 0 is the returned string on success.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
        Get
            ' Raises the stored failure or cancellation before results is read.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="OptionalSubmissionsSISoap", [Namespace]:="http://tempuri.org/")>  _
Public Class OptionalSubmissionsSI
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Completion delegate for CreateOptionalSubmissionsAsync, built on first use.
    ''' </summary>
    Private CreateOptionalSubmissionsOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Completion delegate for GetOptionalSubmissionsAsync, kept separate so each operation raises
    ''' its own event.
    ''' </summary>
    Private GetOptionalSubmissionsOperationCompleted As System.Threading.SendOrPostCallback
    
    '''<remarks/>
    Public Sub New()
        ' Url is left unset; use ResetUrl, OptionalSubmissionsSISetURL or an assignment first.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub ResetUrl()
        ' Replaces any caller-assigned Url with the fixed endpoint.
        Me.Url = "https://secure.court.gov.il/NGCS.SoftwareCompaniesInterfaces.SI/OptionalSubmissionsSI.asmx"
    End Sub
    
    '''<remarks/>
    Public Sub OptionalSubmissionsSISetURL()
        ' Appends the file name directly to NgcsServicesUrl, so the setting needs a trailing
        ' slash.
        Me.Url = My.Settings.NgcsServicesUrl & "OptionalSubmissionsSI.asmx"
    End Sub
    
    '''<remarks/>
    Public Event CreateOptionalSubmissionsCompleted As CreateOptionalSubmissionsCompletedEventHandler
    
    '''<remarks/>
    Public Event GetOptionalSubmissionsCompleted As GetOptionalSubmissionsCompletedEventHandler
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CreateOptionalSubmissions", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function CreateOptionalSubmissions(ByVal message As String) As String
        ' Sets the process-wide protocol; GetOptionalSubmissions below does not, and inherits
        ' whatever this or another call left.
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
        ' The string must equal this method's name for Invoke to locate it.
        Dim results() As Object = Me.Invoke("CreateOptionalSubmissions", New Object() {message})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginCreateOptionalSubmissions(ByVal message As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Non-blocking start; finish with EndCreateOptionalSubmissions.
        Return Me.BeginInvoke("CreateOptionalSubmissions", New Object() {message}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndCreateOptionalSubmissions(ByVal asyncResult As System.IAsyncResult) As String
        ' Rethrows any call failure; index 0 holds the reply.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub CreateOptionalSubmissionsAsync(ByVal message As String)
        Me.CreateOptionalSubmissionsAsync(message, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub CreateOptionalSubmissionsAsync(ByVal message As String, ByVal userState As Object)
        If (Me.CreateOptionalSubmissionsOperationCompleted Is Nothing) Then
            Me.CreateOptionalSubmissionsOperationCompleted = AddressOf Me.OnCreateOptionalSubmissionsOperationCompleted
        End If
        ' Completion returns through OnCreateOptionalSubmissionsOperationCompleted on the captured
        ' context.
        Me.InvokeAsync("CreateOptionalSubmissions", New Object() {message}, Me.CreateOptionalSubmissionsOperationCompleted, userState)
    End Sub
    
    Private Sub OnCreateOptionalSubmissionsOperationCompleted(ByVal arg As Object)
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        ' The typed args defer any error until Result is read.
        RaiseEvent CreateOptionalSubmissionsCompleted(Me, New CreateOptionalSubmissionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetOptionalSubmissions", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetOptionalSubmissions(ByVal message As String) As String
        ' No protocol assignment on this operation, so it relies on the current process-wide
        ' value.
        Dim results() As Object = Me.Invoke("GetOptionalSubmissions", New Object() {message})
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginGetOptionalSubmissions(ByVal message As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Returns immediately; pair with EndGetOptionalSubmissions.
        Return Me.BeginInvoke("GetOptionalSubmissions", New Object() {message}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndGetOptionalSubmissions(ByVal asyncResult As System.IAsyncResult) As String
        ' Waits if the call is unfinished and rethrows its failure.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetOptionalSubmissionsAsync(ByVal message As String)
        Me.GetOptionalSubmissionsAsync(message, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetOptionalSubmissionsAsync(ByVal message As String, ByVal userState As Object)
        ' Uses a delegate separate from CreateOptionalSubmissions, so the two operations'
        ' completions never share a handler.
        If (Me.GetOptionalSubmissionsOperationCompleted Is Nothing) Then
            Me.GetOptionalSubmissionsOperationCompleted = AddressOf Me.OnGetOptionalSubmissionsOperationCompleted
        End If
        ' Posts the completion through the captured context to
        ' OnGetOptionalSubmissionsOperationCompleted.
        Me.InvokeAsync("GetOptionalSubmissions", New Object() {message}, Me.GetOptionalSubmissionsOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetOptionalSubmissionsOperationCompleted(ByVal arg As Object)
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        ' Results may be Nothing here when Error or Cancelled is set.
        RaiseEvent GetOptionalSubmissionsCompleted(Me, New GetOptionalSubmissionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
    
    '''<remarks/>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        ' Cancels the pending call of either operation that was started with this userState.
        MyBase.CancelAsync(userState)
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class CreateOptionalSubmissionsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Reply array from CreateOptionalSubmissions, possibly Nothing on failure or cancellation.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
        Get
            ' Throws for failure or cancellation before indexing.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Typed completion args for GetOptionalSubmissionsAsync, keeping the raw result array until Result
''' is read.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetOptionalSubmissionsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Index 0 holds the returned string when the call succeeded.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
        Get
            ' Raises the stored failure or cancellation first, so results is indexed only after
            ' success.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class
