' Calls three remote SOAP operations in the NH.Server.SI namespace. GetResponse takes a request
' string, a package identifier and an interface number and returns a string, SaveDataSet sends a
' DataSet and returns a Boolean, and SaveDataSetRetDS sends a DataSet and returns a DataSet. Each
' operation has a blocking form through Invoke and an Async form that posts completion to an
' On...Completed method, which raises the matching event with a typed args class. The shadowed Url
' and UseDefaultCredentials properties share one flag, so default credentials switched on for a
' localhost endpoint are switched off again when the endpoint leaves localhost.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ZalvinexSystemTableProduction
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SystemTableInterfaceServiceSoap", [Namespace]:="NH.Server.SI")>  _
    Partial Public Class SystemTableInterfaceService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' There is one completion delegate per operation. Each is created on the first Async call
        ''' of its operation and reused afterwards.
        ''' </summary>
        Private GetResponseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SaveDataSetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SaveDataSetRetDSOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This flag is True once a caller has assigned UseDefaultCredentials, or when the
        ''' constructor's endpoint is not local. While it is False, the Url setter may switch
        ''' credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url runs the shadowed setter. MyBase.Url is still Nothing at
            ' this point, so IsLocalFileSystemWebService returns False and the setter only stores
            ' the value.
            Me.Url = Global.LorroDor.My.MySettings.Default.LorroDor_ZalvinexSystemTableProduction_SystemTableInterfaceService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed setter, which sets the flag to True,
                ' so the next line must come after it to mark the choice as automatic rather than
                ' the caller's.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting endpoint counts as an explicit choice, so later Url changes
                ' never alter credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' For example, take a localhost endpoint on port 8080 with no caller choice.
                ' Setting Url to a remote host on port 443 makes all three tests True, so
                ' credentials are switched off. Moving to another localhost port above 1023
                ' instead fails the last test and leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This uses MyBase so the flag stays False. A later return to a local endpoint
                    ' does not turn credentials back on.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even of the current value, counts as explicit and stops the Url
                ' setter from changing credentials from then on.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event GetResponseCompleted As GetResponseCompletedEventHandler
        
        Public Event SaveDataSetCompleted As SaveDataSetCompletedEventHandler
        
        Public Event SaveDataSetRetDSCompleted As SaveDataSetRetDSCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("NH.Server.SI/GetResponse", RequestNamespace:="NH.Server.SI", ResponseNamespace:="NH.Server.SI",  _
         Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetResponse(ByVal request As String, ByVal packageGUID As String, ByVal interfaceID As Integer) As String
            ' The array values follow the order of this method's parameters, which the base class
            ' maps to the request elements. Index 0 of the reply holds the string.
            Dim results() As Object = Me.Invoke("GetResponse", New Object() {request, packageGUID, interfaceID})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetResponseAsync(ByVal request As String, ByVal packageGUID As String, ByVal interfaceID As Integer)
            Me.GetResponseAsync(request, packageGUID, interfaceID, Nothing)
        End Sub
        
        Public Overloads Sub GetResponseAsync(ByVal request As String, ByVal packageGUID As String, ByVal interfaceID As Integer, ByVal userState As Object)
            If (Me.GetResponseOperationCompleted Is Nothing) Then
                Me.GetResponseOperationCompleted = AddressOf Me.OnGetResponseOperationCompleted
            End If
            ' interfaceID is boxed into the argument array, and completion is posted to the
            ' synchronization context captured when this call starts.
            Me.InvokeAsync("GetResponse", New Object() {request, packageGUID, interfaceID}, Me.GetResponseOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetResponseOperationCompleted(ByVal arg As Object)
            ' GetResponseCompletedEvent is the hidden delegate field behind the event, so this
            ' check skips building the args when no handler is attached.
            If (Not (Me.GetResponseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetResponseCompleted(Me, New GetResponseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("NH.Server.SI/SaveDataSet", RequestNamespace:="NH.Server.SI", ResponseNamespace:="NH.Server.SI",  _
         Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveDataSet(ByVal ds As System.Data.DataSet) As Boolean
            Dim results() As Object = Me.Invoke("SaveDataSet", New Object() {ds})
            ' CType turns a Nothing reply into False, so a False return cannot tell a False reply
            ' from a missing one.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SaveDataSetAsync(ByVal ds As System.Data.DataSet)
            Me.SaveDataSetAsync(ds, Nothing)
        End Sub
        
        Public Overloads Sub SaveDataSetAsync(ByVal ds As System.Data.DataSet, ByVal userState As Object)
            If (Me.SaveDataSetOperationCompleted Is Nothing) Then
                Me.SaveDataSetOperationCompleted = AddressOf Me.OnSaveDataSetOperationCompleted
            End If
            ' The same lazily created delegate serves every concurrent SaveDataSetAsync call, and
            ' each call is told apart by its userState.
            Me.InvokeAsync("SaveDataSet", New Object() {ds}, Me.SaveDataSetOperationCompleted, userState)
        End Sub
        
        Private Sub OnSaveDataSetOperationCompleted(ByVal arg As Object)
            ' This check skips building the event args when SaveDataSetCompleted has no handler.
            If (Not (Me.SaveDataSetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SaveDataSetCompleted(Me, New SaveDataSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("NH.Server.SI/SaveDataSetRetDS", RequestNamespace:="NH.Server.SI", ResponseNamespace:="NH.Server.SI",  _
         Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveDataSetRetDS(ByVal ds As System.Data.DataSet) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("SaveDataSetRetDS", New Object() {ds})
            ' CType returns Nothing for a Nothing reply and throws InvalidCastException if the
            ' reply is not a DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub SaveDataSetRetDSAsync(ByVal ds As System.Data.DataSet)
            Me.SaveDataSetRetDSAsync(ds, Nothing)
        End Sub
        
        Public Overloads Sub SaveDataSetRetDSAsync(ByVal ds As System.Data.DataSet, ByVal userState As Object)
            If (Me.SaveDataSetRetDSOperationCompleted Is Nothing) Then
                Me.SaveDataSetRetDSOperationCompleted = AddressOf Me.OnSaveDataSetRetDSOperationCompleted
            End If
            Me.InvokeAsync("SaveDataSetRetDS", New Object() {ds}, Me.SaveDataSetRetDSOperationCompleted, userState)
        End Sub
        
        Private Sub OnSaveDataSetRetDSOperationCompleted(ByVal arg As Object)
            ' This check skips building the event args when SaveDataSetRetDSCompleted has no
            ' handler.
            If (Not (Me.SaveDataSetRetDSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SaveDataSetRetDSCompleted(Me, New SaveDataSetRetDSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending Async call, of any of the three operations, that was started
            ' with this userState object.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and empty URLs count as not local. Any other string must be an absolute URI,
            ' because New Uri throws on text it cannot parse as one.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Local means the host localhost, in any letter case, on port 1024 or above. A
            ' localhost endpoint on port 8080 qualifies, but one on the default port 80 or 443
            ' does not, and neither does any other host name or numeric address.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetResponseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw reply array, where index 0 holds the GetResponse string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws the call's error wrapped in TargetInvocationException, or
                ' InvalidOperationException if the call was cancelled, so Result can be read only
                ' after a successful completion.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SaveDataSetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' After the same error and cancel check, a Nothing reply converts to False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SaveDataSetRetDSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' After the same error and cancel check, CType returns the reply DataSet, or
                ' Nothing if the reply was empty.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
End Namespace
