' Calls the remote GetCaseParties SOAP operation, which takes one string message and returns one
' string. The caller first picks an endpoint with ResetUrl or CasePartiesSISetURL. GetCaseParties
' then forces TLS 1.2 and makes a blocking call through the base class's Invoke.
' BeginGetCaseParties and EndGetCaseParties form a callback pair. GetCasePartiesAsync instead
' routes completion through OnGetCasePartiesOperationCompleted into the GetCasePartiesCompleted
' event, whose GetCasePartiesCompletedEventArgs unpacks the single result.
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
 System.Web.Services.WebServiceBindingAttribute(Name:="CasePartiesSISoap", [Namespace]:="http://tempuri.org/")>  _
Partial Public Class CasePartiesSI
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' This completion delegate stays Nothing until the first GetCasePartiesAsync call creates it,
    ''' and every later call on this instance reuses it.
    ''' </summary>
    Private GetCasePartiesOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Url stays unset until CasePartiesSISetURL or ResetUrl is called, and GetCaseParties needs one
    ''' of them to have run first.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Sets the fixed endpoint, which CasePartiesSISetURL also sets while the NgcsServicesUrl
    ''' setting keeps its default.
    ''' </summary>
    Public Sub ResetUrl()
        Try
            
            Me.Url = "https://secure.court.gov.il/NGCS.SoftwareCompaniesInterfaces.SI/CasePartiesSI.asmx" '<----- Define URL
            
        Catch e As System.Exception
            
        End Try
    End Sub
    
    ''' <summary>
    ''' Builds the endpoint by plain concatenation, so NgcsServicesUrl must end with a slash. A base
    ''' ending in /SI/ yields /SI/CasePartiesSI.asmx, while a base without the slash fuses its last
    ''' segment with the file name.
    ''' </summary>
    Public Sub CasePartiesSISetURL()
        
        Try
            '===================================================================================================
            ' "CaseParty" Change URL here
            '===================================================================================================
            Me.Url = My.Settings.NgcsServicesUrl & "CasePartiesSI.asmx" '<----- Define URL
            '===================================================================================================
            ' "CaseParty" Change URL here
            '===================================================================================================
            
        Catch e As System.Exception
            
        End Try
    End Sub
    
    Public Event GetCasePartiesCompleted As GetCasePartiesCompletedEventHandler
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCaseParties", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/",  _
     Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetCaseParties(ByVal message As String) As String
        Try
            
            ' This sets the protocol for the whole process through ServicePointManager, not just
            ' for this client. The Begin and Async paths do not set it, so they use whatever value
            ' the process already holds.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
            
            ' Invoke looks up this method by the name given and reads its SoapDocumentMethod
            ' attribute to build the wrapped request, so the string must match the method name.
            ' Index 0 of the returned array holds the reply, and a Nothing reply makes this method
            ' return Nothing.
            Dim results() As Object = Me.Invoke("GetCaseParties", New Object() {message})
            Return DirectCast(results(0), String)
            
        Catch ex As Exception
            Throw
        End Try
        
    End Function
    
    Public Function BeginGetCaseParties(ByVal message As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        
        Try
            
            Return Me.BeginInvoke("GetCaseParties", New Object() {message}, callback, asyncState)
            
        Catch ex As Exception
            Throw
        End Try
        
    End Function
    
    Public Function EndGetCaseParties(ByVal asyncResult As System.IAsyncResult) As String
        Try
            
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' ToString is used here instead of DirectCast, so a Nothing reply raises an exception
            ' on this path rather than returning Nothing.
            Return results(0).ToString()
            
        Catch ex As Exception
            Throw
        End Try
        
    End Function
    
    Public Overloads Sub GetCasePartiesAsync(ByVal message As String)
        Try
            
            Me.GetCasePartiesAsync(message, Nothing)
            
        Catch ex As Exception
            Throw
        End Try
        
    End Sub
    
    Public Overloads Sub GetCasePartiesAsync(ByVal message As String, ByVal userState As Object)
        Try
            
            If (Me.GetCasePartiesOperationCompleted Is Nothing) Then
                Me.GetCasePartiesOperationCompleted = AddressOf Me.OnGetCasePartiesOperationCompleted
            End If
            
            ' Completion is posted to the synchronization context that is current when this call
            ' starts, so a Windows Forms caller gets the event on its UI thread. Passing a
            ' distinct userState lets CancelAsync target this particular call.
            Me.InvokeAsync("GetCaseParties", New Object() {message}, Me.GetCasePartiesOperationCompleted, userState)
            
        Catch ex As Exception
            Throw
        End Try
        
    End Sub
    
    Private Sub OnGetCasePartiesOperationCompleted(ByVal arg As Object)
        
        Try
            
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The base results, error, cancel flag and state are copied into the typed args, so
            ' handlers read Result instead of the raw object array.
            RaiseEvent GetCasePartiesCompleted(Me, New GetCasePartiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            
        Catch ex As Exception
            Throw
        End Try
        
    End Sub
    
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        
        Try
            
            ' Cancels only the pending GetCasePartiesAsync call that was started with the same
            ' userState object.
            MyBase.CancelAsync(userState)
            
        Catch ex As Exception
            
        End Try
        
    End Sub
    
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class GetCasePartiesCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            
            Try
                
                ' Throws before the result is read: a TargetInvocationException wrapping the
                ' call's error if the call failed, or an InvalidOperationException if it was
                ' cancelled.
                Me.RaiseExceptionIfNecessary
                Return DirectCast(Me.results(0), String)
                
            Catch ex As Exception
                Throw
            End Try
            
        End Get
    End Property
End Class
