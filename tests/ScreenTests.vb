Imports LorroDor.NGCSDispatcherTool

''' <summary>
''' Opens the library's screens as the host does, clicks their buttons and reads their text boxes,
''' while the collection's fixture answers service calls by echoing each request's operation.
''' Message boxes are closed and collected through MessagesOf, so a click that should show none is
''' checked by an empty list. Dispose closes every form still open after each test.
''' </summary>
<Collection("stand-in")>
Public Class ScreenTests
    Implements IDisposable

    ''' <summary>
    ''' Opens Form3 as the host does, through MyLib.
    ''' </summary>
    Private Shared Function OpenForm3() As Form
        ' openForm1 shows Form3, which is then looked up by name among the open forms; Nothing
        ' comes back if it is not open.
        MyLib.openForm1()
        Return Application.OpenForms("Form3")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The open forms are copied to a list first, because closing a form removes it from
        ' Application.OpenForms during the loop.
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Close()
        Next
    End Sub

    <Fact>
    Public Sub Form3RequestButtonsLoadTheirSamplesAndCallMethodShowsTheIndentedReply()
        Dim form As Form = OpenForm3()
        Dim request = Find(Of TextBox)(form, "txtWSParam"), reply = Find(Of TextBox)(form, "txtWSResult")
        ' Each entry is a button, the sample file it loads and the operation its request names; an
        ' empty file name marks a button that leaves the request box empty.
        Dim buttons = {
            ("btnCreateCase", "OpenCase.xml", "CreateCase"), ("btnGetCaseParties", "GetPartiesByCase.xml", "GetCaseParties"),
            ("btnGetCaseSubmission", "GetSubbmissionsByCase.xml", "GetCaseSubmission"), ("btnSubmitDocInSubmissionTask", "", ""),
            ("btnGetDecisionList", "GetDecisionList.xml", "GetDecisionList"), ("btnGetProcessList", "GetProcessList.xml", "GetProcessList"),
            ("btnGetDocument", "GetDocument.xml", "GetDocument"), ("btnCalcMotionFee", "MotionFeeCalculate.xml", "CalcMotionFee"),
            ("btnCalcOpenCaseFee", "CalcOpenCaseFee.xml", "CalcOpenCaseFee"), ("btnCreateNewMotion", "OpenMotion.xml", "CreateNewMotion"),
            ("btnGetOptionalSubmissions", "GetOptionalSubmissions.xml", "GetOptionalSubmissions"),
            ("btnCreateOptionalSubmissions", "OptionalSubmission.xml", "CreateOptionalSubmissions"),
            ("btnGetPleasList", "GetPleasList.xml", "GetPleaList"), ("btnGetPartiesPool", "GetInfoFromPartiesPool.xml", "GetPartiesPool"),
            ("btnSubmitPowerOfAttorney", "", ""), ("btnCreatePowerOfAttorneyForBatch", "", ""),
            ("btnGetSystemTable", "GetSystemTable.xml", "GetSystemTable"), ("Button1", "GetSittingsByCase_GOOD.xml", "GetSittingsByCaseID")}

        For Each button In buttons
            Find(Of Button)(form, button.Item1).PerformClick()
            If button.Item2 = "" Then
                Assert.Equal("", request.Text)
                Continue For
            End If
            ' The box must match the sample as XDocument formats it.
            Assert.Equal(XDocument.Load(button.Item2).ToString(), request.Text)
            Assert.Empty(MessagesOf(Sub() Find(Of Button)(form, "btnWSCall").PerformClick()))
            Assert.Contains("<Operation>" & button.Item3 & "</Operation>", reply.Text)
            ' The reply is shown indented: parsing and formatting it again changes nothing.
            Assert.Equal(XDocument.Parse(reply.Text).ToString(), reply.Text)
        Next
    End Sub

    <Fact>
    Public Sub Form3ShowsTheErrorOfACallThatThrowsAndDoesNothingBeforeARequestButton()
        Dim form As Form = OpenForm3()
        Dim reply = Find(Of TextBox)(form, "txtWSResult")

        ' Before any request button has been clicked, calling leaves the reply box empty.
        Find(Of Button)(form, "btnWSCall").PerformClick()
        Assert.Equal("", reply.Text)

        ' The box stays empty, and the service refuses a request that is not XML.
        Find(Of Button)(form, "btnSubmitDocInSubmissionTask").PerformClick()
        Find(Of Button)(form, "btnWSCall").PerformClick()
        ' The empty request reaches the server, whose parser fails with Root element is missing,
        ' and the form shows that error in the reply box.
        Assert.Contains("Root element is missing", reply.Text)
    End Sub

    <Fact>
    Public Sub Form3ShowsAReadingErrorForAReplyThatIsNotXml()
        ' The court's replies may carry one character before the XML, which the dispatcher
        ' passes on as it came.
        Dim court As New Net.HttpListener
        ' A second listener on the fixture's port with a longer prefix receives the court's
        ' requests ahead of the fixture's server, and answers one request.
        court.Prefixes.Add(StandIn.Prefix & "NGCS.SoftwareCompaniesInterfaces.SI/")
        court.Start()
        Try
            Dim answer = Threading.Tasks.Task.Run(
                Sub()
                    Dim context = court.GetContext()
                    ' The result is x followed by <Message/>, so the reply is not XML from its
                    ' first character.
                    Dim bytes = Text.Encoding.UTF8.GetBytes("<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" &
                        "<GetDecisionListResponse xmlns=""http://tempuri.org/""><GetDecisionListResult>x&lt;Message/&gt;</GetDecisionListResult>" &
                        "</GetDecisionListResponse></soap:Body></soap:Envelope>")
                    context.Response.ContentType = "text/xml; charset=utf-8"
                    context.Response.OutputStream.Write(bytes, 0, bytes.Length)
                    context.Response.Close()
                End Sub)
            Dim form As Form = OpenForm3()
            Find(Of Button)(form, "btnGetDecisionList").PerformClick()
            Assert.Empty(MessagesOf(Sub() Find(Of Button)(form, "btnWSCall").PerformClick()))

            ' No message box is shown; the form writes the reading error into the reply box.
            Assert.StartsWith("Reading XML Error: ", Find(Of TextBox)(form, "txtWSResult").Text)
            ' Waiting surfaces any exception from the answering task; the Finally closes the
            ' listener so later tests reach the fixture's server again.
            answer.Wait()
        Finally
            court.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Form3ZalvinexTablesSavesEveryTableThroughAccessAndEndsWithItsMessage()
        Dim form As Form = OpenForm3()

        ' The click shows exactly one message and saves each table as
        ' C:\masig\hozlaptablexml\<name>.xml; three are checked by their echoed TableName.
        Dim messages = MessagesOf(Sub() Find(Of Button)(form, "btnZalvinexTables").PerformClick())

        Assert.Equal({"פעולה הסתיימה בהצלחה"}, messages)
        For Each table In {"dt_Bank", "rt_Court", "rt_MotionDocType"}
            Dim saved = XDocument.Parse(File.ReadAllText("C:\masig\hozlaptablexml\" & table & ".xml"))
            Assert.Equal(table, saved.Root.Element("Table").Element("TableName").Value)
        Next
    End Sub

    <Fact>
    Public Sub DispatcherFormListsServicesLoadsSamplesAndCallsTheChosenMethod()
        Dim form As New NGCSDispatcherTool.Form1()
        form.Show()
        Dim services = Find(Of ComboBox)(form, "cbxWSNames"), methods = Find(Of ComboBox)(form, "cbxWSMethods")
        Dim request = Find(Of TextBox)(form, "txtWSParam")
        ' The service list holds 12 entries; entry 3 offers the two methods below, and choosing a
        ' method loads its sample into the request box.
        Assert.Equal(12, services.Items.Count)

        services.SelectedIndex = 3
        Assert.Equal({"GetDecisionList", "GetProcessList"}, methods.Items.Cast(Of WebServiceMethod)().Select(Function(m) m.MethodName))
        Assert.Equal(XDocument.Load("GetDecisionList.xml").ToString(), request.Text)
        methods.SelectedIndex = 1
        Assert.Equal(XDocument.Load("GetProcessList.xml").ToString(), request.Text)

        Find(Of Button)(form, "btnWSCall").PerformClick()
        Assert.Contains("<Operation>GetProcessList</Operation>", Find(Of TextBox)(form, "txtWSResult").Text)

        ' From a folder without the samples, choosing a method shows the missing file.
        Directory.SetCurrentDirectory(Directory.CreateDirectory("elsewhere").FullName)
        Try
            ' The missing sample is reported in a single message box naming the file.
            Assert.Contains("GetDecisionList.xml", MessagesOf(Sub() methods.SelectedIndex = 0).Single())
        Finally
            Directory.SetCurrentDirectory("..")
        End Try
    End Sub

    <Fact>
    Public Sub FormTestButtonShowsItsMessage()
        MyLib.openFormTest()
        Dim form As Form = Application.OpenForms("FormTest")

        ' The button shows one message box with the text aaaaa.
        Assert.Equal({"aaaaa"}, MessagesOf(Sub() Find(Of Button)(form, "Button1").PerformClick()))
    End Sub

End Class
