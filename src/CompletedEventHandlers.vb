' Declares the delegate types that type the completion events of asynchronous SOAP calls, one per
' remote operation, each taking the sender and an args type of its own. Delegates at file level
' belong to the project's root namespace, and the last three sit in the nested
' ZalvinexSystemTableProduction namespace. Each delegate shares the shape of
' GetSystemTableCompletedEventHandler in SystemTableSI. There, an event of that type is raised
' once per GetSystemTableAsync call, after a reply, an error or a cancellation.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

''' <summary>
''' GeneratedCodeAttribute only records a tool name and version as metadata. It changes nothing at
''' run time, but code analysis tools commonly skip declarations that carry it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub CreateCaseCompletedEventHandler(ByVal sender As Object, ByVal e As CreateCaseCompletedEventArgs)

''' <summary>
''' A handler must match the args type exactly. A method written for CreateCaseCompletedEventArgs
''' cannot be attached where CalcOpenCaseFeeCompletedEventArgs is expected, even if both args types
''' expose the same members.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub CalcOpenCaseFeeCompletedEventHandler(ByVal sender As Object, ByVal e As CalcOpenCaseFeeCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub CreatePowerOfAttorneyCompletedEventHandler(ByVal sender As Object, ByVal e As CreatePowerOfAttorneyCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub GetDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As GetDocumentCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub GetOptionalSubmissionsCompletedEventHandler(ByVal sender As Object, ByVal e As GetOptionalSubmissionsCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub CreateOptionalSubmissionsCompletedEventHandler(ByVal sender As Object, ByVal e As CreateOptionalSubmissionsCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub GetDecisionListCompletedEventHandler(ByVal sender As Object, ByVal e As GetDecisionListCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub GetCaseSubmissionCompletedEventHandler(ByVal sender As Object, ByVal e As GetCaseSubmissionCompletedEventArgs)

''' <summary>
''' CalcMotionFee and CalcOpenCaseFee complete through separate delegate types, so each needs its
''' own handler method.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub CalcMotionFeeCompletedEventHandler(ByVal sender As Object, ByVal e As CalcMotionFeeCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub GetSittingsByCaseIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetSittingsByCaseIDCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub CreateNewMotionCompletedEventHandler(ByVal sender As Object, ByVal e As CreateNewMotionCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub GetCasePartiesCompletedEventHandler(ByVal sender As Object, ByVal e As GetCasePartiesCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub GetPleaListCompletedEventHandler(ByVal sender As Object, ByVal e As GetPleaListCompletedEventArgs)

''' <summary>
''' The batch variant has its own delegate and args type, distinct from
''' CreatePowerOfAttorneyCompletedEventHandler. Handlers for the single and batch calls are not
''' interchangeable.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub CreatePowerOfAttorneyForBatchCompletedEventHandler(ByVal sender As Object, ByVal e As CreatePowerOfAttorneyForBatchCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub SubmitDocInSubmissionTaskCompletedEventHandler(ByVal sender As Object, ByVal e As SubmitDocInSubmissionTaskCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub GetProcessListCompletedEventHandler(ByVal sender As Object, ByVal e As GetProcessListCompletedEventArgs)

''' <summary>
''' GetPartiesPool and GetCaseParties are separate operations with separate completion delegates.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub GetPartiesPoolCompletedEventHandler(ByVal sender As Object, ByVal e As GetPartiesPoolCompletedEventArgs)

''' <summary>
''' GetZalvinexSystemTable completes with its own args type, separate from
''' GetSystemTableCompletedEventArgs in LorroDor. A handler for one does not fit the
''' other.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub GetZalvinexSystemTableCompletedEventHandler(ByVal sender As Object, ByVal e As GetZalvinexSystemTableCompletedEventArgs)

Namespace ZalvinexSystemTableProduction

    ''' <summary>
    ''' These sit in a child namespace, so code in LorroDor must qualify them with
    ''' ZalvinexSystemTableProduction. That prefix also keeps them apart from same-named types in the
    ''' parent namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")> _
    Public Delegate Sub SaveDataSetCompletedEventHandler(ByVal sender As Object, ByVal e As SaveDataSetCompletedEventArgs)

    ''' <summary>
    ''' SaveDataSetRetDS completes through a type separate from SaveDataSetCompletedEventHandler, so
    ''' a handler for one cannot be attached to the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")> _
    Public Delegate Sub SaveDataSetRetDSCompletedEventHandler(ByVal sender As Object, ByVal e As SaveDataSetRetDSCompletedEventArgs)

    ''' <summary>
    ''' The attributes in this namespace name System.Web.Services 4.8.3752.0 rather than wsdl
    ''' 4.0.30319.1. This is metadata only and does not alter how the delegates behave.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")> _
    Public Delegate Sub GetResponseCompletedEventHandler(ByVal sender As Object, ByVal e As GetResponseCompletedEventArgs)

End Namespace
