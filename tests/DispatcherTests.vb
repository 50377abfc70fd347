Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Web.Services.Protocols
Imports LorroDor.NGCSDispatcherTool

''' <summary>
''' Drives the dispatcher's hashing, certificate, signing and service calls against the local SOAP
''' server that the collection fixture starts. That server builds each reply from the request: it
''' names the operation and echoes RequestId and RequestData. Service calls need NCCTools to have
''' picked a certificate first, which the Dispatcher helper does. Saved files and signed envelopes
''' are read back from the working folder and checked against what the dispatcher returned.
''' </summary>
<Collection("stand-in")>
Public Class DispatcherTests

    ''' <summary>
    ''' The server copies RequestId and the children of RequestData into its reply, so CreateCase
    ''' with this request answers with Operation CreateCase, RequestId 42 and CaseID 1001.
    ''' </summary>
    Private Const Request As String = "<Message><RequestHeader><RequestId>42</RequestId></RequestHeader><RequestData><CaseID>1001</CaseID></RequestData></Message>"

    ''' <summary>
    ''' The dispatcher as the host makes it, with the lawyer's certificate picked.
    ''' </summary>
    Private Shared Function Dispatcher() As NgcsDispacher
        ' NCCTools returns an empty string when it finds the certificate of the given ID; until it
        ' has, a service call throws ArgumentNullException, as
        ' NCCToolsPicksTheCertificateThatTheCallsSend shows.
        Dim created As New NgcsDispacher()
        Assert.Equal("", created.NCCTools("000000000"))
        Return created
    End Function

    ''' <summary>
    ''' Returns what the action printed.
    ''' </summary>
    Private Shared Function Printed(action As Action) As String
        Dim output As New StringWriter()
        Dim console As TextWriter = System.Console.Out
        ' Console.Out is swapped for the writer; the Finally restores it even when the action
        ' throws, so later output is not captured here.
        System.Console.SetOut(output)
        Try
            action()
        Finally
            System.Console.SetOut(console)
        End Try
        Return output.ToString()
    End Function

    <Fact>
    Public Sub GetSHA1HashIsTheBase64Sha1OfTheFile()
        Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes("a document to sign")
        File.WriteAllBytes("hash.pdf", bytes)

        Dim hash As String = New NgcsDispacher().GetSHA1Hash("hash.pdf")

        Assert.Equal(Convert.ToBase64String(SHA1.Create().ComputeHash(bytes)), hash)
    End Sub

    <Fact>
    Public Sub CreateCaseReturnsTheCourtsReplyAndSavesIt()
        Dim reply As String = CallByName(Dispatcher(), "createCase", CallType.Method, Request, "case.xml")

        Dim answer = XElement.Parse(reply).Element("Response")
        Assert.Equal("CreateCase", answer.Element("Operation").Value)
        Assert.Equal("42", answer.Element("RequestId").Value)
        Assert.Equal("1001", answer.Element("CaseID").Value)
        ' The saved file must hold the same XML as the returned reply, compared after both are
        ' parsed so that formatting does not count.
        Assert.Equal(XDocument.Parse(reply).ToString(), XDocument.Load("case.xml").ToString())
    End Sub

    <Fact>
    Public Sub GetDocumentReplacesTheCourtsUtf16DeclarationBeforeSaving()
        Dim reply As String = Dispatcher().GetDocument(Request, "document.xml")

        ' The server puts a utf-16 declaration in front of GetDocument's reply; the dispatcher
        ' returns the reply with a utf-8 declaration in its place.
        Assert.StartsWith("<?xml version=""1.0"" encoding=""utf-8""?><Message><Response><Operation>GetDocument</Operation>", reply)
        Assert.Equal("GetDocument", XDocument.Load("document.xml").Root.Element("Response").Element("Operation").Value)
    End Sub

    <Fact>
    Public Sub ARefusedRequestThrowsFromCreateCaseAndFromEveryFormOfGetCaseParties()
        ' The server cannot parse a request that is not XML and answers with a fault whose
        ' faultstring is the parser's message; the proxy raises it as a SoapException.
        Dim refused = Assert.Throws(Of SoapException)(Sub() Dispatcher().createCase("not xml", "case.xml"))
        Assert.Contains("Data at the root level is invalid", refused.Message)
        Assert.Throws(Of SoapException)(Sub() Dispatcher().getCaseParties("not xml", "parties.xml"))

        Dim parties As New LorroDor.CasePartiesSI()
        ' Until CasePartiesSISetURL runs, the proxy refuses to begin a call.
        Assert.Throws(Of InvalidOperationException)(Sub() parties.BeginGetCaseParties(Request, Nothing, Nothing))
        parties.CasePartiesSISetURL()
        ' With the URL set, Begin returns at once and the fault surfaces only from
        ' EndGetCaseParties.
        Dim started As IAsyncResult = parties.BeginGetCaseParties("not xml", Nothing, Nothing)
        Assert.Throws(Of SoapException)(Sub() parties.EndGetCaseParties(started))
        Dim completed As New Threading.Tasks.TaskCompletionSource(Of LorroDor.GetCasePartiesCompletedEventArgs)
        AddHandler parties.GetCasePartiesCompleted, Sub(sender, e) completed.SetResult(e)
        parties.GetCasePartiesAsync("not xml")
        ' The completed event's arguments carry the fault; reading Result rethrows it wrapped in
        ' TargetInvocationException, and Task.Result first waits for the event.
        Dim raised = Assert.Throws(Of Reflection.TargetInvocationException)(Function() completed.Task.Result.Result)
        Assert.IsType(Of SoapException)(raised.InnerException)
    End Sub

    <Fact>
    Public Sub GetZalvinexSystemTableSavesTheTableUnderTheFolder()
        ' GetResponse replies hold a Table row; the table is saved as tables\rt_City.xml, named
        ' after the table, and its TableName comes back from the request data.
        Dim reply As String = Dispatcher().getZalvinexSystemTable("rt_City", "tables")

        Assert.StartsWith("<Message><Table>", reply)
        Assert.Equal("rt_City", XDocument.Parse(File.ReadAllText("tables\rt_City.xml")).Root.Element("Table").Element("TableName").Value)
    End Sub

    <Fact>
    Public Sub NCCToolsPicksTheCertificateThatTheCallsSend()
        Dim dispatcher As New NgcsDispacher()
        ' No certificate has been picked yet, so the call throws.
        Assert.Throws(Of ArgumentNullException)(Sub() dispatcher.createCase(Request, "case.xml"))

        Assert.Equal("", dispatcher.NCCTools("000000000"))

        Assert.Contains("<Operation>CreateCase</Operation>", dispatcher.createCase(Request, "case.xml"))

        ' A lawyer whose card is not in the store: no certificate is left for the calls.
        Dim result As String = Nothing
        ' A failed lookup shows one message box, returns Error and drops the certificate picked
        ' before, so the next call throws again.
        Assert.Equal({"Certificate Error: The X.509 certificate could not be found."}, MessagesOf(Sub() result = dispatcher.NCCTools("111111111")))
        Assert.Equal("Error", result)
        Assert.Throws(Of ArgumentNullException)(Sub() dispatcher.createCase(Request, "case.xml"))
    End Sub

    <Fact>
    Public Sub CertSelectTakesOnlyACertificateThatCanSignToday()
        Dim store As New X509Store(StoreName.My, StoreLocation.CurrentUser)
        store.Open(OpenFlags.ReadOnly)
        ' Single fails the test unless the current user's store holds exactly one certificate
        ' whose subject contains ID_000000000.
        Dim card As X509Certificate2 = store.Certificates.Cast(Of X509Certificate2)().Single(Function(c) c.Subject.Contains("ID_000000000"))
        Dim selector As New CertSelect()

        Assert.True(selector.CheckID_Checked(card))
        ' A copy made from RawData holds only the public certificate, without the private key, and
        ' is refused; so are certificates outside their validity period on either side.
        Assert.False(selector.CheckID_Checked(New X509Certificate2(card.RawData)))
        Assert.False(selector.CheckID_Checked(New X509Certificate2("expired.pfx", "test")))
        Assert.False(selector.CheckID_Checked(New X509Certificate2("not-yet-valid.pfx", "test")))
    End Sub

    <Theory>
    <InlineData("FindCert")>
    <InlineData("FindCertTEST")>
    Public Sub FindCertWritesAnEnvelopeThatVerifies(method As String)
        Dim document As Byte() = Text.Encoding.UTF8.GetBytes("%PDF a court document")
        File.WriteAllBytes("claim.pdf", document)
        Dim host As Object = Dispatcher()

        ' Both methods take the same arguments and are called by name; their console output is
        ' captured and discarded.
        Printed(Sub() CallByName(host, method, CallType.Method, "000000000", "claim.pdf", "claim.xml", "claim", "pdf"))

        Dim envelope = XDocument.Load("claim.xml")
        Dim ds As XNamespace = "http://www.w3.org/2000/09/xmldsig#"
        Dim content As String = envelope.Descendants("DocumentContent").Single().Value
        Dim certificate As New X509Certificate2(Convert.FromBase64String(envelope.Descendants("CertBase64").Single().Value))
        ' DigestValue must equal GetSHA1Hash of the same file, DocumentContent the file in Base64,
        ' and the signature must verify with SHA-1 over the content string's bytes in the default
        ' encoding, using the embedded certificate's public key.
        Assert.Equal(New NgcsDispacher().GetSHA1Hash("claim.pdf"), envelope.Descendants(ds + "DigestValue").Single().Value)
        Assert.Equal(document, Convert.FromBase64String(content))
        Assert.Contains("ID_000000000", certificate.Subject)
        Assert.True(DirectCast(certificate.PublicKey.Key, RSACryptoServiceProvider).VerifyData(
            Text.Encoding.Default.GetBytes(content), New SHA1Managed(), Convert.FromBase64String(envelope.Descendants(ds + "SignatureValue").Single().Value)))
    End Sub

    <Fact>
    Public Sub FindCertForALawyerWhoseCardIsNotInTheStoreReturnsErrorAndLeavesNoFile()
        File.WriteAllText("unsigned.pdf", "a document")
        Dim result As Object = Nothing

        ' The missing certificate is reported on the console, the result is Error and no envelope
        ' file is written.
        Assert.Contains("The X.509 certificate could not be found.", Printed(Sub() result = Dispatcher().FindCert("111111111", "unsigned.pdf", "unsigned.xml", "unsigned", "pdf")))
        Assert.Equal("Error", result)
        Assert.False(File.Exists("unsigned.xml"))
    End Sub

    <Fact>
    Public Sub ImportCertificateReadsTheLawyersCerFile()
        Dim dispatcher As New NgcsDispacher()
        Dim imported, missing As Boolean

        ' On success the certificate's subject is printed and True returned; an ID with nothing to
        ' import gives False.
        Assert.Contains("ID_000000000", Printed(Sub() imported = dispatcher.ImportCertificate("000000000")))
        Printed(Sub() missing = dispatcher.ImportCertificate("999999999"))

        Assert.True(imported)
        Assert.False(missing)
    End Sub

    <Fact>
    Public Sub ExportCertificatePrintsTheExportedCertificate()
        Dim host As Object = Dispatcher()

        Assert.Contains("ID_000000000", Printed(Sub() host.ExportCertificate()))
    End Sub

End Class
