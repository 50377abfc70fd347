' Windows Forms test harness that sends hand-edited XML requests through an
' NGCSDispatcherTool.NgcsDispacher instance and shows the reply as formatted XML. Loading the form
' creates the dispatcher and runs its NCCTools setup, and any failure there is written to the
' result box. Each preset button stores a one-element NgcsDTO in webServices that names one
' dispatcher method, and when a template file name is set it loads that XML file into the
' parameter box for editing. btnWSCall_Click then reads the stored method name, passes the
' parameter text to the matching dispatcher call, and shows either the pretty-printed reply or an
' error. A separate handler opens an Access database, requests a fixed list of system tables one
' by one, and classifies each reply by a marker at a fixed character offset.
Imports System.Xml
Imports System.IO

Public Class Form3

    ''' <summary>
    ''' Created once in Form3_Load and reused by every web-service call and by the table loop. It
    ''' stays Nothing if its constructor throws, so any later call raises an exception;
    ''' btnWSCall_Click catches that exception and shows its message.
    ''' </summary>
    Private ngcsDispatcher As NGCSDispatcherTool.NgcsDispacher
    ''' <summary>
    ''' Holds the preset chosen by the last preset button click. btnWSCall_Click does nothing while
    ''' it is Nothing and reads only the first method's name. Each preset replaces it with a fresh
    ''' one-element list, so index 0 exists for every preset built in this form.
    ''' </summary>
    Private webServices As NGCSDispatcherTool.NgcsDTO
    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim errorString As String = String.Empty
        Try
            ' Constructing inside the Try means a constructor failure reaches the same Catch and
            ' is reported with the certificate prefix, leaving the field Nothing.
            ngcsDispatcher = New NGCSDispatcherTool.NgcsDispacher()
            ' Runs the dispatcher's setup with a fixed argument before any button can send a
            ' request; exceptions from it are reported the same way.
            ngcsDispatcher.NCCTools("000000000")
        Catch ex As Exception
            ' Only the message is kept and the form still opens; the box then reads "Certificate
            ' Error: " followed by the exception text.
            errorString = "Certificate Error: " + ex.Message
        End Try
        ' On success the result box is left untouched; only a non-empty error string is written to
        ' it.
        If String.IsNullOrEmpty(errorString) Then
        Else
            txtWSResult.Text = errorString
        End If
    End Sub

    Private Sub InitControls()
    End Sub

    ''' <summary>
    ''' Sends the parameter box text to the dispatcher method chosen by the last preset and shows
    ''' the outcome. The order is: guard on a preset, dispatch by method name, pretty-print a
    ''' non-empty reply, then let any error message overwrite the box.
    ''' </summary>
    Private Sub btnWSCall_Click(sender As Object, e As EventArgs) Handles btnWSCall.Click
        Dim returnedValue As String = String.Empty
        Dim errorMessage As String = String.Empty

        ' No preset button has been clicked yet, so there is no method name to dispatch on, and
        ' the click is ignored without any message.
        If webServices Is Nothing Then
            Return
        End If

        ' Only the first entry is read; every preset handler in this form stores exactly one.
        Dim wsMethod As NGCSDispatcherTool.WebServiceMethod = webServices.WebServiceMethods(0)

        ' Guards against a preset whose first entry is Nothing; the click is then ignored like the
        ' case above.
        If wsMethod Is Nothing Then
            Return
        End If

        ' Set before the call. This text stays in the box when the call returns an empty string
        ' without throwing, because neither later branch writes to the box in that case.
        txtWSResult.Text = "Waiting for response from web service..."

        Try
            ' The stored MethodName must equal one of these labels; the preset handlers set names
            ' that match them.
            Select Case wsMethod.MethodName
                Case "CreateCase"
                    ' Every branch passes the raw parameter text unchanged, with no local XML
                    ' check, plus a fixed path as the second argument.
                    returnedValue = ngcsDispatcher.createCase(txtWSParam.Text, "c:\masig")
                Case "GetCaseParties"
                    returnedValue = ngcsDispatcher.getCaseParties(txtWSParam.Text, "c:\masig")
                Case "GetCaseSubmission"
                    returnedValue = ngcsDispatcher.GetCaseSubmission(txtWSParam.Text, "c:\masig")
                Case "SubmitDocInSubmissionTask"
                    returnedValue = ngcsDispatcher.submitDocInSubmissionTask(txtWSParam.Text, "c:\masig")
                Case "GetDecisionList"
                    returnedValue = ngcsDispatcher.GetDecisionList(txtWSParam.Text, "c:\masig")
                Case "GetProcessList"
                    returnedValue = ngcsDispatcher.GetProcessList(txtWSParam.Text, "c:\masig")
                Case "GetDocument"
                    ' GetDocument is the only branch whose second argument names a file; the other
                    ' branches pass the bare folder.
                    returnedValue = ngcsDispatcher.GetDocument(txtWSParam.Text, "c:\masig\1net.xml")
                Case "CalcMotionFee"
                    returnedValue = ngcsDispatcher.CalcMotionFee(txtWSParam.Text, "c:\masig")
                Case "CalcOpenCaseFee"
                    returnedValue = ngcsDispatcher.calcOpenCaseFee(txtWSParam.Text, "c:\masig")
                Case "CreateNewMotion"
                    returnedValue = ngcsDispatcher.createNewMotion(txtWSParam.Text, "c:\masig")
                Case "GetOptionalSubmissions"
                    returnedValue = ngcsDispatcher.GetOptionalSubmissions(txtWSParam.Text, "c:\masig")
                Case "CreateOptionalSubmissions"
                    returnedValue = ngcsDispatcher.createOptionalSubmissions(txtWSParam.Text, "c:\masig")
                Case "GetPartiesPool"
                    returnedValue = ngcsDispatcher.getPartiesPool(txtWSParam.Text, "c:\masig")
                Case "GetPleasList"
                    returnedValue = ngcsDispatcher.GetPleasList(txtWSParam.Text, "c:\masig")
                Case "SubmitPowerOfAttorney"
                    returnedValue = ngcsDispatcher.submitPowerOfAttorney(txtWSParam.Text, "c:\masig")
                Case "CreatePowerOfAttorneyForBatch"
                    returnedValue = ngcsDispatcher.createPowerOfAttorneyForBatch(txtWSParam.Text, "c:\masig")
                Case "GetSystemTable"
                    returnedValue = ngcsDispatcher.getSystemTable(txtWSParam.Text, "c:\masig")
                Case "GetSittingsByCaseID"
                    returnedValue = ngcsDispatcher.GetSittingsByCaseID(txtWSParam.Text, "c:\masig")
                ' An unmatched name leaves both returnedValue and errorMessage empty, so the box
                ' keeps the waiting text.
                Case Else

            End Select


        Catch ex As Exception
            ' Covers any exception thrown by a dispatcher call, including the one raised when the
            ' dispatcher was left Nothing at load. returnedValue then stays empty, so only this
            ' message is shown.
            errorMessage = ex.Message
        End Try

        ' An empty reply is not parsed, because XDocument.Parse throws on an empty string.
        If Not String.IsNullOrEmpty(returnedValue) Then

            Try

                ' Parsing and re-serialising indents the reply, so "<a><b/></a>" is shown as <a>,
                ' an indented <b />, and </a> on three lines; an XML declaration is not included
                ' in ToString output.
                txtWSResult.Text = XDocument.Parse(returnedValue).ToString()
            Catch ex As Exception
                ' A reply that is not well-formed XML ends here, so its raw text is not displayed;
                ' the box shows this prefixed message instead.
                errorMessage = "Reading XML Error: " + ex.Message
            End Try
        End If
        ' Runs last so that an error replaces any earlier text. The two error sources never both
        ' fire, because a call that throws leaves returnedValue empty and parsing is skipped.
        If Not String.IsNullOrEmpty(errorMessage) Then
            txtWSResult.Text = errorMessage
        End If

    End Sub

    ''' <summary>
    ''' Wired to the combo box but has no body, so changing the selection does not change
    ''' webServices.
    ''' </summary>
    Private Sub cbxWSNames_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxWSNames.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Also has no body; only the preset buttons set the method used by btnWSCall_Click.
    ''' </summary>
    Private Sub cbxWSMethods_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxWSMethods.SelectedIndexChanged

    End Sub


    ''' <summary>
    ''' This is the preset pattern the following button handlers share: build a one-element method
    ''' list, store it in webServices under a service name, clear the parameter box, then load the
    ''' template XML if a file name is given. The request itself is sent only when btnWSCall is
    ''' clicked.
    ''' </summary>
    Private Sub btnCreateCase_Click(sender As Object, e As EventArgs) Handles btnCreateCase.Click
        Try
            Dim wsMethods As New List(Of NGCSDispatcherTool.WebServiceMethod)


            ' The template name is a relative path, so XDocument.Load resolves it against the
            ' process's current directory.
            wsMethods.Add(New NGCSDispatcherTool.WebServiceMethod() With {.MethodName = "CreateCase", .MethodXMLPath = "OpenCase.xml"})

            ' webServices is replaced before the template is loaded, so a missing template still
            ' leaves CreateCase selected for the next call.
            webServices = New NGCSDispatcherTool.NgcsDTO() With {
                    .WebServiceName = "CaseSI",
                    .WebServiceMethods = wsMethods
                }

            ' Clearing first means a failed load leaves an empty box rather than the previous
            ' preset's XML.
            Me.txtWSParam.Clear()
            If Not String.IsNullOrEmpty(webServices.WebServiceMethods(0).MethodXMLPath) Then
                Dim XML As XDocument = XDocument.Load(webServices.WebServiceMethods(0).MethodXMLPath)
                ' ToString re-indents the loaded template, so the box shows formatted XML rather
                ' than the file's exact text.
                Me.txtWSParam.Text = XML.ToString()
            End If

        Catch ex As Exception
            ' Inside a Catch, Err.Description carries the caught exception's message, such as a
            ' file-not-found error or an XML parse error from XDocument.Load.
            MsgBox(Err.Description)
        End Try

    End Sub


    Private Sub btnGetCaseParties_Click(sender As Object, e As EventArgs) Handles btnGetCaseParties.Click
        Try
            Dim wsMethods As New List(Of NGCSDispatcherTool.WebServiceMethod)


            ' The stored name must stay GetCaseParties to reach its case in btnWSCall_Click; the
            ' template file name differs from it.
            wsMethods.Add(New NGCSDispatcherTool.WebServiceMethod() With {.MethodName = "GetCaseParties", .MethodXMLPath = "GetPartiesByCase.xml"})
            webServices = New NGCSDispatcherTool.NgcsDTO() With {
                    .WebServiceName = "CasePartiesSI",
                    .WebServiceMethods = wsMethods
                }
            Me.txtWSParam.Clear()
            If Not String.IsNullOrEmpty(webServices.WebServiceMethods(0).MethodXMLPath) Then
                Dim XML As XDocument = XDocument.Load(webServices.WebServiceMethods(0).MethodXMLPath)
                Me.txtWSParam.Text = XML.ToString()
            End If

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub


    Private Sub btnGetCaseSubmission_Click(sender As Object, e As EventArgs) Handles btnGetCaseSubmission.Click
        Try
            Dim wsMethods As New List(Of NGCSDispatcherTool.WebServiceMethod)


            ' The template is read from a file with exactly this name in the current directory; a
            ' load failure shows a message box and leaves the box empty.
            wsMethods.Add(New NGCSDispatcherTool.WebServiceMethod() With {.MethodName = "GetCaseSubmission", .MethodXMLPath = "GetSubbmissionsByCase.xml"})

            ' This service name is shared with the SubmitDocInSubmissionTask preset; only
            ' MethodName decides which dispatcher call is made.
            webServices = New NGCSDispatcherTool.NgcsDTO() With {
                    .WebServiceName = "CaseSubmissionSI",
                    .WebServiceMethods = wsMethods
                }

            Me.txtWSParam.Clear()
            If Not String.IsNullOrEmpty(webServices.WebServiceMethods(0).MethodXMLPath) Then
                Dim XML As XDocument = XDocument.Load(webServices.WebServiceMethods(0).MethodXMLPath)
                Me.txtWSParam.Text = XML.ToString()
            End If

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub


    Private Sub btnSubmitDocInSubmissionTask_Click(sender As Object, e As EventArgs) Handles btnSubmitDocInSubmissionTask.Click
        Try
            Dim wsMethods As New List(Of NGCSDispatcherTool.WebServiceMethod)


            ' An empty template path skips the load, so the parameter box stays cleared and the
            ' request XML has to be typed or pasted before calling.
            wsMethods.Add(New NGCSDispatcherTool.WebServiceMethod() With {.MethodName = "SubmitDocInSubmissionTask", .MethodXMLPath = ""})

            webServices = New NGCSDispatcherTool.NgcsDTO() With {
                    .WebServiceName = "CaseSubmissionSI",
                    .WebServiceMethods = wsMethods
                }

            Me.txtWSParam.Clear()
            If Not String.IsNullOrEmpty(webServices.WebServiceMethods(0).MethodXMLPath) Then
                Dim XML As XDocument = XDocument.Load(webServices.WebServiceMethods(0).MethodXMLPath)
                Me.txtWSParam.Text = XML.ToString()
            End If

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub


    Private Sub btnGetDecisionList_Click(sender As Object, e As EventArgs) Handles btnGetDecisionList.Click
        Try
            Dim wsMethods As New List(Of NGCSDispatcherTool.WebServiceMethod)
            ' This preset and the GetProcessList preset both use the DecisionSI service name.
            wsMethods.Add(New NGCSDispatcherTool.WebServiceMethod() With {.MethodName = "GetDecisionList", .MethodXMLPath = "GetDecisionList.xml"})
            webServices = New NGCSDispatcherTool.NgcsDTO() With {
                    .WebServiceName = "DecisionSI",
                    .WebServiceMethods = wsMethods
                }


            Me.txtWSParam.Clear()
            If Not String.IsNullOrEmpty(webServices.WebServiceMethods(0).MethodXMLPath) Then
                Dim XML As XDocument = XDocument.Load(webServices.WebServiceMethods(0).MethodXMLPath)
                Me.txtWSParam.Text = XML.ToString()
            End If

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub


    Private Sub btnGetProcessList_Click(sender As Object, e As EventArgs) Handles btnGetProcessList.Click
        Try
            Dim wsMethods As New List(Of NGCSDispatcherTool.WebServiceMethod)
            ' Follows the same pattern with its own template, dispatched to GetProcessList in
            ' btnWSCall_Click.
            wsMethods.Add(New NGCSDispatcherTool.WebServiceMethod() With {.MethodName = "GetProcessList", .MethodXMLPath = "GetProcessList.xml"})
            webServices = New NGCSDispatcherTool.NgcsDTO() With {
                    .WebServiceName = "DecisionSI",
                    .WebServiceMethods = wsMethods
                }
            Me.txtWSParam.Clear()
            If Not String.IsNullOrEmpty(webServices.WebServiceMethods(0).MethodXMLPath) Then
                Dim XML As XDocument = XDocument.Load(webServices.WebServiceMethods(0).MethodXMLPath)
                Me.txtWSParam.Text = XML.ToString()
            End If


        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub


    Private Sub btnGetDocument_Click(sender As Object, e As EventArgs) Handles btnGetDocument.Click
        Try
            Dim wsMethods As New List(Of NGCSDispatcherTool.WebServiceMethod)
            ' The matching call branch passes a file path rather than the folder as its second
            ' argument.
            wsMethods.Add(New NGCSDispatcherTool.WebServiceMethod() With {.MethodName = "GetDocument", .MethodXMLPath = "GetDocument.xml"})
            webServices = New NGCSDispatcherTool.NgcsDTO() With {
                    .WebServiceName = "DocumentSI",
                    .WebServiceMethods = wsMethods
                }
            Me.txtWSParam.Clear()
            If Not String.IsNullOrEmpty(webServices.WebServiceMethods(0).MethodXMLPath) Then
                Dim XML As XDocument = XDocument.Load(webServices.WebServiceMethods(0).MethodXMLPath)
                Me.txtWSParam.Text = XML.ToString()
            End If


        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub btnCalcMotionFee_Click(sender As Object, e As EventArgs) Handles btnCalcMotionFee.Click
        Try
            Dim wsMethods As New List(Of NGCSDispatcherTool.WebServiceMethod)


            ' This preset and the CalcOpenCaseFee preset share the FinancialSI service name.
            wsMethods.Add(New NGCSDispatcherTool.WebServiceMethod() With {.MethodName = "CalcMotionFee", .MethodXMLPath = "MotionFeeCalculate.xml"})
            webServices = New NGCSDispatcherTool.NgcsDTO() With {
                    .WebServiceName = "FinancialSI",
                    .WebServiceMethods = wsMethods
                }

            Me.txtWSParam.Clear()
            If Not String.IsNullOrEmpty(webServices.WebServiceMethods(0).MethodXMLPath) Then
                Dim XML As XDocument = XDocument.Load(webServices.WebServiceMethods(0).MethodXMLPath)
                Me.txtWSParam.Text = XML.ToString()
            End If


        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub


    Private Sub btnCalcOpenCaseFee_Click(sender As Object, e As EventArgs) Handles btnCalcOpenCaseFee.Click
        Try
            Dim wsMethods As New List(Of NGCSDispatcherTool.WebServiceMethod)


            ' Dispatched to calcOpenCaseFee; the case label and the stored name must both read
            ' CalcOpenCaseFee.
            wsMethods.Add(New NGCSDispatcherTool.WebServiceMethod() With {.MethodName = "CalcOpenCaseFee", .MethodXMLPath = "CalcOpenCaseFee.xml"})

            webServices = New NGCSDispatcherTool.NgcsDTO() With {
                    .WebServiceName = "FinancialSI",
                    .WebServiceMethods = wsMethods
                }

            Me.txtWSParam.Clear()
            If Not String.IsNullOrEmpty(webServices.WebServiceMethods(0).MethodXMLPath) Then
                Dim XML As XDocument = XDocument.Load(webServices.WebServiceMethods(0).MethodXMLPath)
                Me.txtWSParam.Text = XML.ToString()
            End If


        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub


    Private Sub btnCreateNewMotion_Click(sender As Object, e As EventArgs) Handles btnCreateNewMotion.Click
        Try
            Dim wsMethods As New List(Of NGCSDispatcherTool.WebServiceMethod)


            ' Uses the OpenMotion.xml template, which is loaded from the current directory like
            ' the others.
            wsMethods.Add(New NGCSDispatcherTool.WebServiceMethod() With {.MethodName = "CreateNewMotion", .MethodXMLPath = "OpenMotion.xml"})
            webServices = New NGCSDispatcherTool.NgcsDTO() With {
                    .WebServiceName = "MotionSI",
                    .WebServiceMethods = wsMethods
                }

            Me.txtWSParam.Clear()
            If Not String.IsNullOrEmpty(webServices.WebServiceMethods(0).MethodXMLPath) Then
                Dim XML As XDocument = XDocument.Load(webServices.WebServiceMethods(0).MethodXMLPath)
                Me.txtWSParam.Text = XML.ToString()
            End If

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub


    Private Sub btnGetOptionalSubmissions_Click(sender As Object, e As EventArgs) Handles btnGetOptionalSubmissions.Click
        Try
            Dim wsMethods As New List(Of NGCSDispatcherTool.WebServiceMethod)


            ' This preset and CreateOptionalSubmissions share one service name but use different
            ' templates.
            wsMethods.Add(New NGCSDispatcherTool.WebServiceMethod() With {.MethodName = "GetOptionalSubmissions", .MethodXMLPath = "GetOptionalSubmissions.xml"})
            webServices = New NGCSDispatcherTool.NgcsDTO() With {
                    .WebServiceName = "OptionalSubmissionsSI",
                    .WebServiceMethods = wsMethods
                }

            Me.txtWSParam.Clear()
            If Not String.IsNullOrEmpty(webServices.WebServiceMethods(0).MethodXMLPath) Then
                Dim XML As XDocument = XDocument.Load(webServices.WebServiceMethods(0).MethodXMLPath)
                Me.txtWSParam.Text = XML.ToString()
            End If


        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub


    Private Sub btnCreateOptionalSubmissions_Click(sender As Object, e As EventArgs) Handles btnCreateOptionalSubmissions.Click
        Try
            Dim wsMethods As New List(Of NGCSDispatcherTool.WebServiceMethod)


            ' Loads OptionalSubmission.xml as the starting request for CreateOptionalSubmissions.
            wsMethods.Add(New NGCSDispatcherTool.WebServiceMethod() With {.MethodName = "CreateOptionalSubmissions", .MethodXMLPath = "OptionalSubmission.xml"})
            webServices = New NGCSDispatcherTool.NgcsDTO() With {
                    .WebServiceName = "OptionalSubmissionsSI",
                    .WebServiceMethods = wsMethods
                }


            Me.txtWSParam.Clear()
            If Not String.IsNullOrEmpty(webServices.WebServiceMethods(0).MethodXMLPath) Then
                Dim XML As XDocument = XDocument.Load(webServices.WebServiceMethods(0).MethodXMLPath)
                Me.txtWSParam.Text = XML.ToString()
            End If


        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub


    Private Sub btnGetPleasList_Click(sender As Object, e As EventArgs) Handles btnGetPleasList.Click
        Try
            Dim wsMethods As New List(Of NGCSDispatcherTool.WebServiceMethod)
            ' Its template file name matches the method name, so GetPleasList.xml has to be
            ' present for the box to be filled.
            wsMethods.Add(New NGCSDispatcherTool.WebServiceMethod() With {.MethodName = "GetPleasList", .MethodXMLPath = "GetPleasList.xml"})
            webServices = New NGCSDispatcherTool.NgcsDTO() With {
                    .WebServiceName = "PleasListSI",
                    .WebServiceMethods = wsMethods
                }

            Me.txtWSParam.Clear()
            If Not String.IsNullOrEmpty(webServices.WebServiceMethods(0).MethodXMLPath) Then
                Dim XML As XDocument = XDocument.Load(webServices.WebServiceMethods(0).MethodXMLPath)
                Me.txtWSParam.Text = XML.ToString()
            End If

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub


    Private Sub btnGetPartiesPool_Click(sender As Object, e As EventArgs) Handles btnGetPartiesPool.Click
        Try
            Dim wsMethods As New List(Of NGCSDispatcherTool.WebServiceMethod)
            ' The template file name differs from the method name; the method name is what
            ' btnWSCall_Click matches on.
            wsMethods.Add(New NGCSDispatcherTool.WebServiceMethod() With {.MethodName = "GetPartiesPool", .MethodXMLPath = "GetInfoFromPartiesPool.xml"})
            webServices = New NGCSDispatcherTool.NgcsDTO() With {
                    .WebServiceName = "PartiesPoolSI",
                    .WebServiceMethods = wsMethods
                }

            Me.txtWSParam.Clear()
            If Not String.IsNullOrEmpty(webServices.WebServiceMethods(0).MethodXMLPath) Then
                Dim XML As XDocument = XDocument.Load(webServices.WebServiceMethods(0).MethodXMLPath)
                Me.txtWSParam.Text = XML.ToString()
            End If


        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub


    Private Sub btnSubmitPowerOfAttorney_Click(sender As Object, e As EventArgs) Handles btnSubmitPowerOfAttorney.Click
        Try
            Dim wsMethods As New List(Of NGCSDispatcherTool.WebServiceMethod)

            ' Like SubmitDocInSubmissionTask, it has no template, so the user supplies the whole
            ' request text.
            wsMethods.Add(New NGCSDispatcherTool.WebServiceMethod() With {.MethodName = "SubmitPowerOfAttorney", .MethodXMLPath = ""})

            webServices = New NGCSDispatcherTool.NgcsDTO() With {
                    .WebServiceName = "PowerOfAttorneySI",
                    .WebServiceMethods = wsMethods
                }

            Me.txtWSParam.Clear()
            If Not String.IsNullOrEmpty(webServices.WebServiceMethods(0).MethodXMLPath) Then
                Dim XML As XDocument = XDocument.Load(webServices.WebServiceMethods(0).MethodXMLPath)
                Me.txtWSParam.Text = XML.ToString()
            End If


        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub


    Private Sub btnCreatePowerOfAttorneyForBatch_Click(sender As Object, e As EventArgs) Handles btnCreatePowerOfAttorneyForBatch.Click
        Try
            Dim wsMethods As New List(Of NGCSDispatcherTool.WebServiceMethod)
            ' Also has no template, and it shares PowerOfAttorneySI with the previous preset.
            wsMethods.Add(New NGCSDispatcherTool.WebServiceMethod() With {.MethodName = "CreatePowerOfAttorneyForBatch", .MethodXMLPath = ""})
            webServices = New NGCSDispatcherTool.NgcsDTO() With {
                    .WebServiceName = "PowerOfAttorneySI",
                    .WebServiceMethods = wsMethods
                }

            Me.txtWSParam.Clear()
            If Not String.IsNullOrEmpty(webServices.WebServiceMethods(0).MethodXMLPath) Then
                Dim XML As XDocument = XDocument.Load(webServices.WebServiceMethods(0).MethodXMLPath)
                Me.txtWSParam.Text = XML.ToString()
            End If


        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub


    Private Sub btnGetSystemTable_Click(sender As Object, e As EventArgs) Handles btnGetSystemTable.Click
        Try
            Dim wsMethods As New List(Of NGCSDispatcherTool.WebServiceMethod)


            ' Only the template and the method name differ from the preset pattern above.
            wsMethods.Add(New NGCSDispatcherTool.WebServiceMethod() With {.MethodName = "GetSystemTable", .MethodXMLPath = "GetSystemTable.xml"})


            webServices = New NGCSDispatcherTool.NgcsDTO() With {
                    .WebServiceName = "SystemTableSI",
                    .WebServiceMethods = wsMethods
                }

            Me.txtWSParam.Clear()
            If Not String.IsNullOrEmpty(webServices.WebServiceMethods(0).MethodXMLPath) Then
                Dim XML As XDocument = XDocument.Load(webServices.WebServiceMethods(0).MethodXMLPath)
                Me.txtWSParam.Text = XML.ToString()
            End If

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Opens an Access database through COM automation, then, for each listed name in order, asks
    ''' the dispatcher for that system table and checks a marker in the reply. The database stays
    ''' open for the whole loop; it is closed and Access is quit after the loop.
    ''' </summary>
    Private Sub btnZalvinexTables_Click(sender As Object, e As EventArgs) Handles btnZalvinexTables.Click
        Dim str As String
        ' Fixed list processed in array order, one dispatcher call per entry; a table is requested
        ' only if its name appears here.
        Dim tables() As String = {"dt_Bank", "dt_BankBranch", "dt_LegalEntityTypeAuthenticationType", _
"rt_AccountType", "rt_ActivityStatus", "rt_AddressType", "rt_AssetRightsType", "rt_AssistantRole", _
"rt_AuthenticationType", "rt_CarModel", "rt_CarType", "rt_CaseCloseReason", "rt_CaseCourtNewType", _
"rt_CaseCourtOldType", "rt_CaseDocType", "rt_CaseStatus", "rt_CaseType", "rt_City", "rt_CityZipCodeRange", _
"rt_Country", "rt_Court", "rt_CourtInfoType", "rt_DebtFundChangeReason", "rt_DecisionType", _
"rt_DeliveryStatus", "rt_DeliveryType", "rt_DismentleOrderType", "rt_DistributionType", _
"rt_DocumentType", "rt_EventInitiatorType", "rt_EventLevel", "rt_ExecutionProceedingActivityState", _
"rt_ExecutionProceedingCarSeizureFailureReason", "rt_ExecutionProceedingState", "rt_ExecutionProceedingThirdPartyComments", _
"rt_ExecutionProceedingType", "rt_ExpenseType", "rt_FinancialAssetCurrencyType", "rt_FinancialCalculationRuleType", _
"rt_FinancialCurrencyType", "rt_FinancialDebtComponentType", "rt_FinancialDebtFundBeneficiaryType", "rt_FinancialDebtFundToCaseType", _
"rt_FinancialDebtFundType", "rt_FinancialFundsDelayType", "rt_FinancialGuaranteeReasonType", "rt_FinancialGuaranteeStatusType", _
"rt_FinancialIndexBaseType", "rt_FinancialIndexType", "rt_FinancialInterestType", "rt_FinancialReceiptPaymentMethod", "rt_FinancialReceiptType", _
"rt_FinancialRegistrationActivityType", "rt_FinancialRegistrationDebtEntryType", "rt_FinancialRegistrationTransactionType", _
"rt_HypothecationPromissoryNoteType", "rt_InfoEntityType", "rt_InfoOrderStatusType", "rt_InformationSource", "rt_LegalEntityAddressSource", _
"rt_LegalEntityType", "rt_LimitationType", "rt_MotionType", "rt_MotionTypePermittedByCaseType", "rt_OccupetinalState", "rt_OldCourt", "rt_OldUnit", _
"rt_OrderType", "rt_Party", "rt_PartyAlias", "rt_PartyHierarchyType", "rt_PartyProperty", "rt_PartyType", "rt_PhoneType", "rt_Privilege", _
"rt_PropertyRegistrationPlace", "rt_PropertyType", "rt_RenewableSeizureType", "rt_SeizureEffect", "rt_JobType", "rt_SeizureHolders", _
"rt_SeizurePropertyType", "rt_SeizureType", "rt_SittingType", "rt_SoftwareCompany", "rt_StipendType", "rt_ThirdPartyEntityType", _
"dt_OrganizationUnit", "rt_SettingUpLawyerRetrievalType", "rt_MotionDocType"}
        Dim name As String
        Dim type As String
        ' Absolute path; OpenCurrentDatabase needs the file to exist at this location.
        Dim path As String = "C:\workdir\Zalvinex\Zalvinex Net\TABLES\TABLES.mdb"
        ' Late-bound COM: because obj is typed Object, the member calls below are resolved at run
        ' time, which requires Option Strict Off and an installed Access.
        Dim obj As Object = CreateObject("Access.Application")

        obj.OpenCurrentDatabase(path)

        For Each item In tables
            ' Each table is requested separately, with the table name as the first argument and a
            ' fixed folder as the second.
            str = ngcsDispatcher.getZalvinexSystemTable(item, "C:\masig\hozlaptablexml")

            ' Mid is 1-based, so this compares characters 11 through 17 of the reply. A reply
            ' shorter than that yields a shorter or empty substring and fails the comparison
            ' instead of throwing.
            If Mid(str, 11, 7) = "dt_Data" Then

                type = "dt_Data"

            ElseIf Mid(str, 11, 5) = "Table" Then

                ' Tested only after the dt_Data check fails; compares five characters starting at
                ' position 11.
                type = "Table"

            ElseIf Mid(str, 11, 4) = "טבלה" Then
                ' The third marker is a non-Latin literal compared over four characters from
                ' position 11.
                type = "טבלה"
            Else
                ' A reply that matches none of the three markers raises a modal box, pausing the
                ' loop until it is dismissed, once for each such table.
                MsgBox("New table name")
            End If

        Next

        ' Reached after every table has been requested; closes the database and then quits the
        ' Access instance started above.
        obj.CloseCurrentDatabase()
        obj.Quit
        ' Dropping the reference lets the COM object be released.
        obj = Nothing
        ' Shown once after the loop, with a fixed completion message.
        MsgBox("פעולה הסתיימה בהצלחה")
    End Sub

    ''' <summary>
    ''' Preset for GetSittingsByCaseID under MeetingSI, following the same pattern; its template
    ''' file has to exist relative to the current directory for the parameter box to be filled.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim wsMethods As New List(Of NGCSDispatcherTool.WebServiceMethod)
            wsMethods.Add(New NGCSDispatcherTool.WebServiceMethod() With {.MethodName = "GetSittingsByCaseID", .MethodXMLPath = "GetSittingsByCase_GOOD.xml"})
            webServices = New NGCSDispatcherTool.NgcsDTO() With {
                    .WebServiceName = "MeetingSI",
                    .WebServiceMethods = wsMethods
                }
            Me.txtWSParam.Clear()
            If Not String.IsNullOrEmpty(webServices.WebServiceMethods(0).MethodXMLPath) Then
                Dim XML As XDocument = XDocument.Load(webServices.WebServiceMethods(0).MethodXMLPath)
                Me.txtWSParam.Text = XML.ToString()
            End If


        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

End Class
