' Calls the remote GetSystemTable SOAP operation, which takes one string and returns one string.
' The call can be made synchronously, through a Begin/End pair, or through an Async method whose
' result arrives in the GetSystemTableCompleted event. That event carries a
' GetSystemTableCompletedEventArgs, whose Result either yields the string or throws the stored
' error. The endpoint comes from ResetUrl or SystemTableSISetURL.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Web.Services.WebServiceBindingAttribute(Name:="SystemTableSISoap", [Namespace]:="http://tempuri.org/")> _
Public Class SystemTableSI
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

    ''' <summary>
    ''' Created on the first GetSystemTableAsync call and reused for every later one.
    ''' </summary>
    Private GetSystemTableOperationCompleted As System.Threading.SendOrPostCallback

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Points to a fixed address written into the code and ignores application settings.
    ''' </summary>
    Public Sub ResetUrl()
        Me.Url = "https://secure.court.gov.il/NGCS.SoftwareCompaniesInterfaces.SI/SystemTableSI.asmx"
    End Sub

    Public Sub SystemTableSISetURL()
        ' The setting is joined to the file name with no separator added, so its value must end
        ' with "/".
        Me.Url = My.Settings.NgcsServicesUrl & "SystemTableSI.asmx"
    End Sub

    Public Event GetSystemTableCompleted As GetSystemTableCompletedEventHandler

    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSystemTable", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function GetSystemTable(ByVal message As String) As <System.Xml.Serialization.XmlElementAttribute("GetSystemTableResult")> String
        ' This sets the process-wide protocol list to TLS 1.2 alone, which affects every later
        ' connection in the process. Only this synchronous path sets it; the Begin and Async paths
        ' use whatever value is already in place.
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
        ' Invoke needs Url to be set first, and the constructor does not set it. Call ResetUrl or
        ' SystemTableSISetURL before any request.
        Dim results() As Object = Me.Invoke("GetSystemTable", New Object() {message})
        Return CType(results(0), String)
    End Function

    Public Function BeginGetSystemTable(ByVal message As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Pass the returned IAsyncResult to EndGetSystemTable. That call waits for completion and
        ' rethrows any failure.
        Return Me.BeginInvoke("GetSystemTable", New Object() {message}, callback, asyncState)
    End Function

    Public Function EndGetSystemTable(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0), String)
    End Function

    Public Overloads Sub GetSystemTableAsync(ByVal message As String)
        Me.GetSystemTableAsync(message, Nothing)
    End Sub

    ''' <summary>
    ''' userState is handed back in the completion args. It is also the key for CancelAsync.
    ''' </summary>
    Public Overloads Sub GetSystemTableAsync(ByVal message As String, ByVal userState As Object)
        If (Me.GetSystemTableOperationCompleted Is Nothing) Then
            Me.GetSystemTableOperationCompleted = AddressOf Me.OnGetSystemTableOperationCompleted
        End If
        Me.InvokeAsync("GetSystemTable", New Object() {message}, Me.GetSystemTableOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Runs through the SynchronizationContext captured when InvokeAsync was called. It raises the
    ''' event on success, error and cancellation alike, so Results may be Nothing.
    ''' </summary>
    Private Sub OnGetSystemTableOperationCompleted(ByVal arg As Object)
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
        RaiseEvent GetSystemTableCompleted(Me, New GetSystemTableCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub

    ''' <summary>
    ''' Cancels the pending call whose userState matches. Its completion event then arrives with
    ''' Cancelled set to True.
    ''' </summary>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        MyBase.CancelAsync(userState)
    End Sub
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub GetSystemTableCompletedEventHandler(ByVal sender As Object, ByVal e As GetSystemTableCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class GetSystemTableCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results() As Object

    ''' <summary>
    ''' Friend, so only code in this assembly can build these args.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result() As String
        Get
            ' Throws a TargetInvocationException wrapping Error if the call failed, or an
            ' InvalidOperationException if it was cancelled, before results(0) is read.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0), String)
        End Get
    End Property
End Class
