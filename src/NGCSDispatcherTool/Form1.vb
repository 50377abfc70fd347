' Lets a user pick a web service and one of its methods from two combo boxes, edit a request and
' send it through an NgcsDispacher instance, then view the reply. InitControls builds the
' service-to-method catalogue and binds it to cbxWSNames; picking a service rebinds cbxWSMethods,
' and picking a method loads that method's XML template file into txtWSParam. btnWSCall_Click maps
' the chosen MethodName to a dispatcher call, passing the parameter text and a fixed folder, and
' shows the reply re-indented or the error text in txtWSResult. Both the constructor and
' Form1_Load build the dispatcher first and fill the catalogue only when that succeeds.
Imports System.Xml

Namespace NGCSDispatcherTool
Public Class Form1 

    ''' <summary>
    ''' Set in the constructor and set again in Form1_Load, so the instance built on load is the one
    ''' every button click uses.
    ''' </summary>
    Private ngcsDispatcher As NgcsDispacher

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Dim initErrorMessage As String = String.Empty
        Try
            ' Any exception from building the dispatcher is caught here, so the form still opens
            ' but with empty combo boxes.
            ngcsDispatcher = New NgcsDispacher()
        Catch ex As Exception
            ' Every failure is labelled as a certificate error, whatever the exception type, and
            ' the message then replaces the result box text.
            initErrorMessage = "Certificate Error: " & ex.Message

        End Try

        If String.IsNullOrEmpty(initErrorMessage) Then
            InitControls()
        Else
            txtWSResult.Text = initErrorMessage
        End If

    End Sub

    Private Sub InitControls()
        ' Twelve services with seventeen methods in all; the order they are added below is the
        ' order shown in cbxWSNames.
        Dim dtoList As New List(Of NgcsDTO)
        Dim wsList As List(Of WebServiceMethod)

        'CaseSI
        wsList = New List(Of WebServiceMethod)
        ' MethodName must match a Case in btnWSCall_Click character for character, or the call
        ' does nothing; MethodXMLPath names the template loaded into the parameter box.
        wsList.Add(New WebServiceMethod() With {.MethodName = "CreateCase", .MethodXMLPath = "OpenCase.xml"})
        Dim caseSI As New NgcsDTO() With {.WebServiceName = "CaseSI", .WebServiceMethods = wsList}
        'CasePartiesSI
        wsList = New List(Of WebServiceMethod)
        wsList.Add(New WebServiceMethod() With {.MethodName = "GetCaseParties", .MethodXMLPath = "GetPartiesByCase.xml"})
        Dim casePartiesSI As New NgcsDTO() With {.WebServiceName = "CasePartiesSI", .WebServiceMethods = wsList}
        'CaseSubmissionSI
        wsList = New List(Of WebServiceMethod)
        wsList.Add(New WebServiceMethod() With {.MethodName = "GetCaseSubmission", .MethodXMLPath = "GetSubbmissionsByCase.xml"})
        ' An empty MethodXMLPath makes cbxWSMethods_SelectedIndexChanged skip loading, leaving the
        ' parameter box blank for the user to fill.
        wsList.Add(New WebServiceMethod() With {.MethodName = "SubmitDocInSubmissionTask", .MethodXMLPath = ""})
        Dim caseSubmissionSI As New NgcsDTO() With {.WebServiceName = "CaseSubmissionSI", .WebServiceMethods = wsList}
        'DecisionSI
        wsList = New List(Of WebServiceMethod)
        wsList.Add(New WebServiceMethod() With {.MethodName = "GetDecisionList", .MethodXMLPath = "GetDecisionList.xml"})
        wsList.Add(New WebServiceMethod() With {.MethodName = "GetProcessList", .MethodXMLPath = "GetProcessList.xml"})
        Dim decisionSI As New NgcsDTO() With {.WebServiceName = "DecisionSI", .WebServiceMethods = wsList}
        'DocumentSI
        wsList = New List(Of WebServiceMethod)
        wsList.Add(New WebServiceMethod() With {.MethodName = "GetDocument", .MethodXMLPath = "GetDocument.xml"})
        Dim documentSI As New NgcsDTO() With {.WebServiceName = "DocumentSI", .WebServiceMethods = wsList}
        'FinancialSI
        wsList = New List(Of WebServiceMethod)
        wsList.Add(New WebServiceMethod() With {.MethodName = "CalcMotionFee", .MethodXMLPath = "MotionFeeCalculate.xml"})
        wsList.Add(New WebServiceMethod() With {.MethodName = "CalcOpenCaseFee", .MethodXMLPath = "CalcOpenCaseFee.xml"})
        Dim financialSI As New NgcsDTO() With {.WebServiceName = "FinancialSI", .WebServiceMethods = wsList}
        'MotionSI
        wsList = New List(Of WebServiceMethod)
        wsList.Add(New WebServiceMethod() With {.MethodName = "CreateNewMotion", .MethodXMLPath = "OpenMotion.xml"})
        Dim motionSI As New NgcsDTO() With {.WebServiceName = "MotionSI", .WebServiceMethods = wsList}
        'OptionalSubmissionsSI
        wsList = New List(Of WebServiceMethod)
        wsList.Add(New WebServiceMethod() With {.MethodName = "GetOptionalSubmissions", .MethodXMLPath = "GetOptionalSubmissions.xml"})
        wsList.Add(New WebServiceMethod() With {.MethodName = "CreateOptionalSubmissions", .MethodXMLPath = "OptionalSubmission.xml"})
        Dim optionalSubmissionsSI As New NgcsDTO() With {.WebServiceName = "OptionalSubmissionsSI", .WebServiceMethods = wsList}
        'PartiesPoolSI
        wsList = New List(Of WebServiceMethod)
        wsList.Add(New WebServiceMethod() With {.MethodName = "GetPartiesPool", .MethodXMLPath = "GetInfoFromPartiesPool.xml"})
        Dim partiesPoolSI As New NgcsDTO() With {.WebServiceName = "PartiesPoolSI", .WebServiceMethods = wsList}
        'PleasListSI
        wsList = New List(Of WebServiceMethod)
        wsList.Add(New WebServiceMethod() With {.MethodName = "GetPleasList", .MethodXMLPath = "GetPleasList.xml"})
        Dim pleaListSI As New NgcsDTO() With {.WebServiceName = "PleasListSI", .WebServiceMethods = wsList}
        'PowerOfAttorneySI
        wsList = New List(Of WebServiceMethod)
        wsList.Add(New WebServiceMethod() With {.MethodName = "SubmitPowerOfAttorney", .MethodXMLPath = ""})
        wsList.Add(New WebServiceMethod() With {.MethodName = "CreatePowerOfAttorneyForBatch", .MethodXMLPath = ""})
        Dim powerOfAttorneySI As New NgcsDTO() With {.WebServiceName = "PowerOfAttorneySI", .WebServiceMethods = wsList}
        'SystemTableSI
        wsList = New List(Of WebServiceMethod)
        wsList.Add(New WebServiceMethod() With {.MethodName = "GetSystemTable", .MethodXMLPath = "GetSystemTable.xml"})
        Dim systemTableSI As New NgcsDTO() With {.WebServiceName = "SystemTableSI", .WebServiceMethods = wsList}

        dtoList.Add(caseSI)
        dtoList.Add(casePartiesSI)
        dtoList.Add(caseSubmissionSI)
        dtoList.Add(decisionSI)
        dtoList.Add(documentSI)
        dtoList.Add(financialSI)
        dtoList.Add(motionSI)
        dtoList.Add(optionalSubmissionsSI)
        dtoList.Add(partiesPoolSI)
        dtoList.Add(pleaListSI)
        dtoList.Add(powerOfAttorneySI)
        dtoList.Add(systemTableSI)

        ' Binding a new list selects its first item and fires cbxWSNames_SelectedIndexChanged,
        ' which fills cbxWSMethods and so loads the first method's template, CreateCase with
        ' OpenCase.xml.
        Me.cbxWSNames.DataSource = dtoList
        Me.cbxWSNames.DisplayMember = "WebServiceName"
        Me.cbxWSMethods.Focus()
    End Sub

    Private Sub btnWSCall_Click(sender As Object, e As EventArgs) Handles btnWSCall.Click
        Dim xmlResult As String = String.Empty
        Dim errorMessage As String = String.Empty

        ' With nothing bound, for example after a dispatcher error, the cast yields Nothing and
        ' the click does nothing.
        Dim method As WebServiceMethod = TryCast(Me.cbxWSMethods.SelectedItem, WebServiceMethod)
        If Not method Is Nothing Then
            Me.txtWSResult.Text = "Waiting for response from web service..."
            Try

                ' Each of the seventeen catalogue names has its own Case; a name with no Case
                ' leaves xmlResult empty and the box still shows the waiting text.
                Select Case method.MethodName
                    Case "CreateCase"
                        ' Every call passes the edited request text and the same fixed folder
                        ' "c:\masig"; only the dispatcher method differs between cases.
                        xmlResult = Me.ngcsDispatcher.createCase(txtWSParam.Text, "c:\masig")
                    'CasePartiesSI
                    Case "GetCaseParties"
                        xmlResult = Me.ngcsDispatcher.getCaseParties(txtWSParam.Text, "c:\masig")
                    'CaseSubmissionSI
                    Case "GetCaseSubmission"
                        xmlResult = Me.ngcsDispatcher.GetCaseSubmission(txtWSParam.Text, "c:\masig")
                    Case "SubmitDocInSubmissionTask"
                        xmlResult = Me.ngcsDispatcher.submitDocInSubmissionTask(txtWSParam.Text, "c:\masig")
                    'DecisionSI
                    Case "GetDecisionList"
                        xmlResult = Me.ngcsDispatcher.GetDecisionList(txtWSParam.Text, "c:\masig")
                    Case "GetProcessList"
                        xmlResult = Me.ngcsDispatcher.GetProcessList(txtWSParam.Text, "c:\masig")
                    'DocumentSI
                    Case "GetDocument"
                        xmlResult = Me.ngcsDispatcher.GetDocument(txtWSParam.Text, "c:\masig")
                    'FinancialSI
                    Case "CalcMotionFee"
                        xmlResult = Me.ngcsDispatcher.CalcMotionFee(txtWSParam.Text, "c:\masig")
                    Case "CalcOpenCaseFee"
                        xmlResult = Me.ngcsDispatcher.calcOpenCaseFee(txtWSParam.Text, "c:\masig")
                    'MotionSI
                    Case "CreateNewMotion"
                        xmlResult = Me.ngcsDispatcher.createNewMotion(txtWSParam.Text, "c:\masig")
                    'OptionalSubmissionsSI
                    Case "GetOptionalSubmissions"
                        xmlResult = Me.ngcsDispatcher.GetOptionalSubmissions(txtWSParam.Text, "c:\masig")
                    Case "CreateOptionalSubmissions"
                        xmlResult = Me.ngcsDispatcher.createOptionalSubmissions(txtWSParam.Text, "c:\masig")
                    'PartiesPoolSI
                    Case "GetPartiesPool"
                        xmlResult = Me.ngcsDispatcher.getPartiesPool(txtWSParam.Text, "c:\masig")
                    'PleasListSI
                    Case "GetPleasList"
                        xmlResult = Me.ngcsDispatcher.GetPleasList(txtWSParam.Text, "c:\masig")
                    'PowerOfAttorneySI
                    Case "SubmitPowerOfAttorney"
                        xmlResult = Me.ngcsDispatcher.submitPowerOfAttorney(txtWSParam.Text, "c:\masig")
                    Case "CreatePowerOfAttorneyForBatch"
                        xmlResult = Me.ngcsDispatcher.createPowerOfAttorneyForBatch(txtWSParam.Text, "c:\masig")
                    'SystemTableSI
                    Case "GetSystemTable"
                        xmlResult = Me.ngcsDispatcher.getSystemTable(txtWSParam.Text, "c:\masig")

                End Select

            Catch ex As Exception
                ' A thrown call leaves xmlResult empty, so the parse step below is skipped and
                ' this message is what gets shown.
                errorMessage = ex.Message
            End Try

            ' An empty reply without an exception also skips this block, leaving the waiting
            ' message in place.
            If Not String.IsNullOrEmpty(xmlResult) Then
                Try
                    ' Parsing then calling ToString re-indents the reply and drops any XML
                    ' declaration, so a one-line reply is displayed as nested lines.
                    Dim xmlDoc = XDocument.Parse(xmlResult)
                    Me.txtWSResult.Text = xmlDoc.ToString()
                Catch ex As Exception
                    ' A reply that is not well-formed XML is not shown at all; only this parse
                    ' error is displayed.
                    errorMessage = "Reading XML Error: " & ex.Message
                End Try
            End If

            ' Checked last so that any error, from the call or from parsing, overwrites whatever
            ' the result box held.
            If Not String.IsNullOrEmpty(errorMessage) Then
                Me.txtWSResult.Text = errorMessage
            End If
        End If
    End Sub
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim initErrorMessage As String = String.Empty
        Try
            ' Replaces the dispatcher made in the constructor, and NCCTools must succeed too, or
            ' the catalogue is not rebound.
            ngcsDispatcher = New NgcsDispacher()
            ngcsDispatcher.NCCTools("000000000")
        Catch ex As Exception
            initErrorMessage = "Certificate Error: " & ex.Message

        End Try

        If String.IsNullOrEmpty(initErrorMessage) Then
            ' When the constructor also succeeded, InitControls runs a second time and binds a
            ' fresh list, which fires the selection events again.
            InitControls()
        Else
            txtWSResult.Text = initErrorMessage
        End If

    End Sub

    Private Sub cbxWSNames_MouseDoubleClick(sender As Object, e As MouseEventArgs)
        Dim wsDTO As NgcsDTO = TryCast(cbxWSNames.SelectedItem, NgcsDTO)
        Me.cbxWSMethods.DataSource = wsDTO.WebServiceMethods
        Me.cbxWSMethods.DisplayMember = "MethodName"
        Me.cbxWSMethods.Focus()

    End Sub

    ''' <summary>
    ''' Fires on the initial binding as well as on user changes, keeping the method list in step
    ''' with the chosen service.
    ''' </summary>
    Private Sub cbxWSNames_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxWSNames.SelectedIndexChanged
        Dim wsDTO As NgcsDTO = TryCast(cbxWSNames.SelectedItem, NgcsDTO)
        ' Rebinding selects the first method and fires cbxWSMethods_SelectedIndexChanged, which
        ' reloads the parameter box.
        Me.cbxWSMethods.DataSource = wsDTO.WebServiceMethods
        Me.cbxWSMethods.DisplayMember = "MethodName"
        Me.cbxWSMethods.Focus()

    End Sub

    Private Sub cbxWSMethods_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxWSMethods.SelectedIndexChanged
        ' The sender is the cbxWSMethods combo box wired by the Handles clause, so its selected
        ' item is a WebServiceMethod or Nothing.
        Dim method As WebServiceMethod = TryCast(CType(sender, ComboBox).SelectedItem, WebServiceMethod)
        ' Cleared before loading, so a method with no template, or a failed load, leaves the box
        ' empty rather than showing the previous request.
        txtWSParam.Clear()
        Try
            If Not String.IsNullOrEmpty(method.MethodXMLPath) Then
                ' A relative file name such as OpenCase.xml is resolved against the process's
                ' current directory, so the templates must sit there.
                Dim xmlDoc = XDocument.Load(method.MethodXMLPath)
                txtWSParam.Text = xmlDoc.ToString()
            End If
        Catch ex As Exception
            ' Any failure in the block, including a missing or malformed template file, is
            ' reported through Err.Description in a message box.
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the service-to-method rebinding by hand; the Try turns an empty service list, where
    ''' the cast yields Nothing, into a message box instead of an unhandled exception.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim wsDTO As NgcsDTO = TryCast(cbxWSNames.SelectedItem, NgcsDTO)
            Me.cbxWSMethods.DataSource = wsDTO.WebServiceMethods
            Me.cbxWSMethods.DisplayMember = "MethodName"
            Me.cbxWSMethods.Focus()
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try


    End Sub
End Class
End Namespace
