Imports System.Text
Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml

Namespace NGCSDispatcherTool
''' <summary>
''' Keeps one selected certificate in fields and attaches it to each court service proxy it creates,
''' so NCCTools or ImportCertificate has to run before the Court Services methods that use it.
''' FindCert and FindCertTEST pick their own certificate from the store and leave these fields
''' alone. AutoDual exposes the public members to COM clients through a dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class NgcsDispacher

    ''' <summary>
    ''' Certificate chosen by NCCTools or loaded by ImportCertificate. The service methods below add
    ''' it to their proxy's ClientCertificates, and ExportCertificate exports it. It is Nothing
    ''' after a failed NCCTools search.
    ''' </summary>
    Private certificate As X509Certificate2
    ''' <summary>
    ''' Serial number of the certificate NCCTools kept, as the hex string from
    ''' GetSerialNumberString. It is set only when a certificate is accepted.
    ''' </summary>
    Private certificateSN As String
    ''' <summary>
    ''' Nine characters taken after "ID_" in a certificate subject by NCCTools, or the caller's ID
    ''' exactly as passed to ImportCertificate.
    ''' </summary>
    Private lawyerPersonalID As String

#Region "Certificate"


    ''' <summary>
    ''' Searches the current user's personal store for the first certificate whose subject ID equals
    ''' lawerID and that CertSelect.CheckID_Checked accepts, and keeps it in the certificate field.
    ''' Returns "" when one is found. Any failure, including no match, shows a message box and
    ''' returns "Error".
    ''' </summary>
    Public Function NCCTools(lawerID As String) As String
        Try
            ' CurrentUser with StoreName.My is the personal store of the user running the process,
            ' so the search sees only that user's certificates.
            Dim store As X509Store = New X509Store(StoreName.My, StoreLocation.CurrentUser)
            store.Open(OpenFlags.ReadOnly)
            Dim n As Integer = store.Certificates.Count
            Me.certificate = Nothing
            ' Certificates are tried in store order. The first accepted one wins, because Exit For
            ' leaves the loop before the reset below can run.
            For i = 0 To n - 1
                Me.certificate = store.Certificates(i)
                ' Takes the 9 characters starting 3 past "ID_". For the subject "CN=X
                ' ID_123456789", IndexOf gives 5, so Substring(8, 9) returns "123456789". Without
                ' "ID_", IndexOf is -1 and the read starts at index 2. A subject too short for the
                ' range throws, and the whole search ends in the Catch.
                Me.lawyerPersonalID = certificate.Subject.Substring(certificate.Subject.IndexOf("ID_") + 3, 9)
                If lawyerPersonalID = lawerID Then
                    Dim cs As New CertSelect
                    ' Only certificates this check accepts are kept; a matching ID alone is not
                    ' enough.
                    If cs.CheckID_Checked(certificate) Then
                        certificateSN = certificate.GetSerialNumberString
                        Exit For
                    End If
                End If
                ' Reached for every certificate that was not kept, so after the loop the field is
                ' Nothing exactly when no certificate passed both tests.
                Me.certificate = Nothing
            Next
            store.Close()
            ' Turns an unsuccessful search into an exception, so it is reported through the same
            ' message box as other errors.
            If certificate Is Nothing Then
                Throw New CryptographicException("The X.509 certificate could not be found.")
            End If
            Return ""
        Catch ex As Exception
            MsgBox("Certificate Error: " + ex.Message)
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' Loads the certificate file named after lawerID from the fixed folder c:\masig into the
    ''' certificate field and returns whether the load succeeded. lawyerPersonalID is set to lawerID
    ''' even when the load fails.
    ''' </summary>
    Public Function ImportCertificate(lawerID As String) As Boolean
        Dim b As Boolean = False
        Dim pathName As String = "c:\masig\" & lawerID & ".cer"
        Me.lawyerPersonalID = lawerID
        ' Gives the field a blank certificate first, so a failed load below leaves this blank
        ' object in the field rather than the previously selected certificate.
        Me.certificate = New X509Certificate2

        Try
            Me.certificate = New X509Certificate2(pathName)
            ' True only when the constructor above returned without throwing.
            b = True
        Catch ex As Exception
            b = False
        End Try

        ' Prints the verbose and then the short text description of whatever certificate ended up
        ' in the field.
        Dim data As String = certificate.ToString(True)
        Console.WriteLine(data)

        Dim data2 As String = certificate.ToString(False)
        Console.WriteLine(data2)
        Return b
    End Function

    ''' <summary>
    ''' Exports the certificate field as a PFX blob protected by a password string, reloads that
    ''' blob into a new X509Certificate and prints its descriptions. Nothing here is caught, so a
    ''' refused export raises to the caller.
    ''' </summary>
    Public Sub ExportCertificate()
        'Create Certificate
        Dim pathName As String = "C:\masig\psd\test.pfx"

        ' Reads the file at the fixed path first. If it cannot be read as a certificate, the
        ' method throws here, before anything is exported.
        Dim xteste As New X509Certificate(pathName)

        Dim bytes As Byte() = certificate.Export(X509ContentType.Pfx, "PFX_PASSWORD_PLACEHOLDER")

        ' The reload must use the same password string as the export, or the blob will not open.
        Dim xCert As New X509Certificate(bytes, "PFX_PASSWORD_PLACEHOLDER")

        Dim data As String = xCert.ToString(True)
        Console.WriteLine(data)

        Dim data2 As String = xCert.ToString(False)
        Console.WriteLine(data2)
    End Sub

    ''' <summary>
    ''' Writes a signed XML envelope for the file at FullPDFPath to SignDocPath. It uses the first
    ''' certificate in the current user's store whose subject ID matches lawerID and whose private
    ''' key can sign. Returns Nothing on success. On an error inside the main Try it prints the
    ''' message, closes the writer and the store, deletes the output and returns "Error". The return
    ''' type is undeclared, so callers receive an Object.
    ''' </summary>
    Public Function FindCert(ByVal lawerID As String, FullPDFPath As String, SignDocPath As String, DocumentOriginNameWithoutExt As String, DocumentExtension As String)
        Try
            ' Removes an earlier output so the writer below starts a fresh file. Errors while
            ' deleting are ignored.
            If File.Exists(SignDocPath) Then
                File.Delete(SignDocPath)
            End If
        Catch

        End Try
        ' Opening the writer creates the output file right away, before any certificate has been
        ' found, which is why the failure path below deletes it.
        Dim cxmlTextWriter As New XmlTextWriter(SignDocPath, System.Text.Encoding.UTF8)
        Dim cStore As New X509Store(StoreName.My, StoreLocation.CurrentUser)
        cStore.Open(OpenFlags.ReadOnly)
        Dim cCerts As X509Certificate2Collection = cStore.Certificates
        Dim mycert As X509Certificate2 = Nothing
        Dim strToSign As String
        Dim rsaProvider As RSACryptoServiceProvider
        Dim bytToSign(), signature() As Byte

        Dim cFileStr As FileStream
        Dim cbytFile() As Byte
        ' Reads the whole document into memory. The array is sized with Length - 1 because VB
        ' upper bounds are inclusive: a 1000-byte file gives indexes 0 to 999.
        cFileStr = New FileStream(FullPDFPath, IO.FileMode.Open)
        ReDim cbytFile(cFileStr.Length - 1)
        cFileStr.Read(cbytFile, 0, cFileStr.Length)
        cFileStr.Close()

        ' Base64 turns every 3 bytes into 4 characters, so that 1000-byte file becomes 1336
        ' characters.
        strToSign = Convert.ToBase64String(cbytFile)

        Try
            ' The first certificate whose subject ID matches and whose key signs without error
            ' becomes mycert. Signing here serves as the check that the key is usable; the
            ' signature written out is computed again further down.
            For Each cert As X509Certificate2 In cCerts
                Try
                    ' Same nine-character extraction after "ID_" as in NCCTools. A subject too
                    ' short throws, and the inner Catch moves on to the next certificate.
                    If cert.Subject.Substring(cert.Subject.IndexOf("ID_") + 3, 9) <> lawerID Then Continue For
                    ' Implicit conversion to RSACryptoServiceProvider. A certificate without a
                    ' private key, or with a key of another type, fails here or on the next lines
                    ' and is skipped by the empty Catch.
                    rsaProvider = cert.PrivateKey
                    bytToSign = System.Text.Encoding.Default.GetBytes(strToSign)
                    signature = rsaProvider.SignData(bytToSign, New SHA1Managed)
                    mycert = cert
                    Exit For
                Catch

                End Try
            Next cert
            ' No usable certificate: the exception jumps to the Catch, which deletes the output
            ' file that holds nothing yet.
            If mycert Is Nothing Then
                Throw New CryptographicException("The X.509 certificate could not be found.")
            End If

            cStore.Close()
            ' Two spaces of indentation per nesting level of the envelope.
            cxmlTextWriter.Formatting = Formatting.Indented
            cxmlTextWriter.Indentation = 2

            ' The nesting written below is DocumentEnvelope > SignaturePackage > Signature
            ' (SignedInfo, SignatureValue, KeyInfo, Object), then Certificate. Each
            ' WriteEndElement closes the most recently opened element, so the calls must stay
            ' matched when elements are added.
            cxmlTextWriter.WriteStartElement("DocumentEnvelope")
            cxmlTextWriter.WriteStartElement("SignaturePackage")
            cxmlTextWriter.WriteStartElement("Signature")
            ' Declares the XML-DSig namespace as the default, so Signature and the nested elements
            ' that carry no xmlns of their own belong to it.
            cxmlTextWriter.WriteAttributeString("xmlns", "http://www.w3.org/2000/09/xmldsig#")
            cxmlTextWriter.WriteStartElement("SignedInfo")

            cxmlTextWriter.WriteStartElement("CanonicalizationMethod")
            cxmlTextWriter.WriteAttributeString("Algorithm", "http://www.w3.org/TR/2001/REC-xml-c14n-20010315")
            cxmlTextWriter.WriteEndElement()

            cxmlTextWriter.WriteStartElement("SignatureMethod")
            cxmlTextWriter.WriteAttributeString("Algorithm", "http://www.w3.org/2000/09/xmldsig#rsa-sha1")
            cxmlTextWriter.WriteEndElement()

            cxmlTextWriter.WriteStartElement("Reference")
            ' Points at the Object element written later with Id SignedDoc; the two strings must
            ' stay equal.
            cxmlTextWriter.WriteAttributeString("URI", "#SignedDoc")
            cxmlTextWriter.WriteStartElement("DigestMethod")
            cxmlTextWriter.WriteAttributeString("Algorithm", "http://www.w3.org/2000/09/xmldsig#sha1")
            cxmlTextWriter.WriteEndElement()

            cxmlTextWriter.WriteStartElement("DigestValue")
            ' Base64 SHA-1 digest of the raw file bytes, computed by GetSHA1Hash from a separate
            ' read of the file.
            cxmlTextWriter.WriteString(GetSHA1Hash(FullPDFPath))
            cxmlTextWriter.WriteEndElement()

            cxmlTextWriter.WriteEndElement() '"Reference"
            cxmlTextWriter.WriteEndElement() '"SignedInfo"


            Dim cFileStr2 As FileStream
            Dim cbytFile2() As Byte
            ' The file is read a second time. Both the content written into DocumentContent and
            ' the bytes signed below come from this read.
            cFileStr2 = New FileStream(FullPDFPath, IO.FileMode.Open)
            ReDim cbytFile2(cFileStr2.Length - 1)
            cFileStr2.Read(cbytFile2, 0, cFileStr2.Length)
            cFileStr2.Close()

            Dim strToSign2 As String
            strToSign2 = Convert.ToBase64String(cbytFile2)

            'sign
            Dim rsaProvider2 As RSACryptoServiceProvider
            ' DirectCast requires the private key to be an RSACryptoServiceProvider. The
            ' conversion in the loop above already succeeded for mycert.
            rsaProvider2 = DirectCast(mycert.PrivateKey, RSACryptoServiceProvider)
            Dim bytToSign2 = System.Text.Encoding.Default.GetBytes(strToSign2)
            ' PKCS#1 RSA signature with SHA-1 over the bytes of the base64 text, not over the raw
            ' file bytes that DigestValue covers. A verifier must rebuild the same base64 text to
            ' check it.
            Dim signature2 = rsaProvider2.SignData(bytToSign2, New SHA1Managed)
            'check
            Dim rsaPublic = DirectCast(mycert.PublicKey.Key, RSACryptoServiceProvider)
            Dim sc As Boolean = rsaPublic.VerifyData(bytToSign2, New SHA1Managed, signature2)
            Dim sign2 As String = Convert.ToBase64String(signature2)

            'Create a parameter object to hold the public key information
            Dim param As RSAParameters = rsaPublic.ExportParameters(False)
            Dim modulus As String = Convert.ToBase64String(param.Modulus)
            Dim exponent As String = Convert.ToBase64String(param.Exponent)

            cxmlTextWriter.WriteStartElement("SignatureValue")
            cxmlTextWriter.WriteString(sign2)
            cxmlTextWriter.WriteEndElement()
            cxmlTextWriter.WriteStartElement("KeyInfo")
            cxmlTextWriter.WriteStartElement("KeyValue")
            cxmlTextWriter.WriteStartElement("RSAKeyValue")
            cxmlTextWriter.WriteStartElement("Modulus")
            cxmlTextWriter.WriteString(modulus)
            cxmlTextWriter.WriteEndElement()
            cxmlTextWriter.WriteStartElement("Exponent")
            cxmlTextWriter.WriteString(exponent)
            cxmlTextWriter.WriteEndElement()
            ' Closes RSAKeyValue, then KeyValue and KeyInfo on the next two lines.
            cxmlTextWriter.WriteEndElement()
            cxmlTextWriter.WriteEndElement()
            cxmlTextWriter.WriteEndElement()


            'Object
            cxmlTextWriter.WriteStartElement("Object")
            ' This Id is what the Reference URI "#SignedDoc" above refers to.
            cxmlTextWriter.WriteAttributeString("Id", "SignedDoc")
            'DocumentOriginName
            cxmlTextWriter.WriteStartElement("DocumentOriginName")
            ' An empty xmlns undeclares the default namespace. These document fields sit in no
            ' namespace, while the surrounding Signature elements stay in the XML-DSig namespace.
            cxmlTextWriter.WriteAttributeString("xmlns", "")
            cxmlTextWriter.WriteString(DocumentOriginNameWithoutExt)
            cxmlTextWriter.WriteEndElement()
            'DocumentExtension
            cxmlTextWriter.WriteStartElement("DocumentExtension")
            cxmlTextWriter.WriteAttributeString("xmlns", "")
            cxmlTextWriter.WriteString(DocumentExtension)
            cxmlTextWriter.WriteEndElement()
            'DocumentCreationDate
            cxmlTextWriter.WriteStartElement("DocumentCreationDate")
            cxmlTextWriter.WriteAttributeString("xmlns", "")
            ' Local time with its UTC offset: year-month-day, a literal T, 24-hour time, then an
            ' offset such as +02:00. The quoted separators stop culture settings from replacing
            ' them.
            cxmlTextWriter.WriteString(Now.ToString("yyyy'-'MM'-'dd'T'HH':'mm':'sszzz"))
            cxmlTextWriter.WriteEndElement()
            'DocumentContent
            cxmlTextWriter.WriteStartElement("DocumentContent")
            cxmlTextWriter.WriteAttributeString("xmlns", "")
            cxmlTextWriter.WriteString(strToSign2) 'document base64 - same as was signed
            cxmlTextWriter.WriteEndElement()

            ' Closes Object. The next call closes Signature, leaving SignaturePackage open for the
            ' certificate.
            cxmlTextWriter.WriteEndElement()
            '"Object" id
            cxmlTextWriter.WriteEndElement()
            '"Signature"

            cxmlTextWriter.WriteStartElement("Certificate")
            cxmlTextWriter.WriteStartElement("CertBase64")
            ' RawData is the DER encoding of the certificate, written here as base64.
            cxmlTextWriter.WriteString(Convert.ToBase64String(mycert.RawData))
            cxmlTextWriter.WriteEndElement()
            cxmlTextWriter.WriteEndElement()
            ' Closes SignaturePackage; the next call closes the root DocumentEnvelope.
            cxmlTextWriter.WriteEndElement()
            cxmlTextWriter.WriteEndElement()
            ' Close flushes and releases the file, which is complete only from here on.
            cxmlTextWriter.Close()

        Catch Ex As Exception
            Console.WriteLine(Ex.Message)
            cxmlTextWriter.Close()
            cStore.Close()
            ' Removes the partial output, so a failed run leaves no file at SignDocPath.
            File.Delete(SignDocPath)
            Return "Error"
        End Try
        ' Nothing signals success to the caller; "Error" is the only other value returned.
        Return Nothing
    End Function

    ''' <summary>
    ''' Produces the same envelope as FindCert, with the same file reads, certificate selection and
    ''' error handling. The one change is that the signing check inside the certificate loop reuses
    ''' a single SHA1Managed instance created up front.
    ''' </summary>
    Public Function FindCertTEST(ByVal lawerID As String, FullPDFPath As String, SignDocPath As String, DocumentOriginNameWithoutExt As String, DocumentExtension As String)
        Try
            If File.Exists(SignDocPath) Then
                File.Delete(SignDocPath)
            End If
        Catch

        End Try
        Dim cxmlTextWriter As New XmlTextWriter(SignDocPath, System.Text.Encoding.UTF8)
        Dim cStore As New X509Store(StoreName.My, StoreLocation.CurrentUser)
        cStore.Open(OpenFlags.ReadOnly)
        Dim cCerts As X509Certificate2Collection = cStore.Certificates
        Dim mycert As X509Certificate2 = Nothing
        ' Shared by every pass of the loop below. The final signature still uses its own new
        ' instance.
        Dim sha1Algorithm = New SHA1Managed()
        Dim strToSign As String
        Dim rsaProvider As RSACryptoServiceProvider
        Dim bytToSign(), signature() As Byte

        Dim cFileStr As FileStream
        Dim cbytFile() As Byte
        cFileStr = New FileStream(FullPDFPath, IO.FileMode.Open)
        ReDim cbytFile(cFileStr.Length - 1)
        cFileStr.Read(cbytFile, 0, cFileStr.Length)
        cFileStr.Close()

        strToSign = Convert.ToBase64String(cbytFile)

        Try
            For Each cert As X509Certificate2 In cCerts
                Try
                    ' Matches on the nine characters after "ID_", as in FindCert.
                    If cert.Subject.Substring(cert.Subject.IndexOf("ID_") + 3, 9) <> lawerID Then Continue For
                    rsaProvider = cert.PrivateKey
                    bytToSign = System.Text.Encoding.Default.GetBytes(strToSign)
                    signature = rsaProvider.SignData(bytToSign, sha1Algorithm)
                    mycert = cert
                    Exit For
                Catch

                End Try
            Next cert
            ' Ends in the Catch, which deletes the output file and returns "Error".
            If mycert Is Nothing Then
                Throw New CryptographicException("The X.509 certificate could not be found.")
            End If

            cStore.Close()
            cxmlTextWriter.Formatting = Formatting.Indented
            cxmlTextWriter.Indentation = 2

            cxmlTextWriter.WriteStartElement("DocumentEnvelope")
            cxmlTextWriter.WriteStartElement("SignaturePackage")
            cxmlTextWriter.WriteStartElement("Signature")
            cxmlTextWriter.WriteAttributeString("xmlns", "http://www.w3.org/2000/09/xmldsig#")
            cxmlTextWriter.WriteStartElement("SignedInfo")

            cxmlTextWriter.WriteStartElement("CanonicalizationMethod")
            cxmlTextWriter.WriteAttributeString("Algorithm", "http://www.w3.org/TR/2001/REC-xml-c14n-20010315")
            cxmlTextWriter.WriteEndElement()

            cxmlTextWriter.WriteStartElement("SignatureMethod")
            cxmlTextWriter.WriteAttributeString("Algorithm", "http://www.w3.org/2000/09/xmldsig#rsa-sha1")
            cxmlTextWriter.WriteEndElement()

            cxmlTextWriter.WriteStartElement("Reference")
            cxmlTextWriter.WriteAttributeString("URI", "#SignedDoc")
            cxmlTextWriter.WriteStartElement("DigestMethod")
            cxmlTextWriter.WriteAttributeString("Algorithm", "http://www.w3.org/2000/09/xmldsig#sha1")
            cxmlTextWriter.WriteEndElement()

            cxmlTextWriter.WriteStartElement("DigestValue")
            ' Digest of the raw file bytes, as in FindCert.
            cxmlTextWriter.WriteString(GetSHA1Hash(FullPDFPath))
            cxmlTextWriter.WriteEndElement()

            cxmlTextWriter.WriteEndElement() '"Reference"
            cxmlTextWriter.WriteEndElement() '"SignedInfo"


            Dim cFileStr2 As FileStream
            Dim cbytFile2() As Byte
            cFileStr2 = New FileStream(FullPDFPath, IO.FileMode.Open)
            ReDim cbytFile2(cFileStr2.Length - 1)
            cFileStr2.Read(cbytFile2, 0, cFileStr2.Length)
            cFileStr2.Close()

            Dim strToSign2 As String
            strToSign2 = Convert.ToBase64String(cbytFile2)

            'sign
            Dim rsaProvider2 As RSACryptoServiceProvider
            rsaProvider2 = DirectCast(mycert.PrivateKey, RSACryptoServiceProvider)
            Dim bytToSign2 = System.Text.Encoding.Default.GetBytes(strToSign2)
            ' Signed over the base64 text bytes, as in FindCert, so DigestValue and SignatureValue
            ' cover different byte sequences.
            Dim signature2 = rsaProvider2.SignData(bytToSign2, New SHA1Managed)
            'check
            Dim rsaPublic = DirectCast(mycert.PublicKey.Key, RSACryptoServiceProvider)
            Dim sc As Boolean = rsaPublic.VerifyData(bytToSign2, New SHA1Managed, signature2)
            Dim sign2 As String = Convert.ToBase64String(signature2)

            'Create a parameter object to hold the public key information
            Dim param As RSAParameters = rsaPublic.ExportParameters(False)
            Dim modulus As String = Convert.ToBase64String(param.Modulus)
            Dim exponent As String = Convert.ToBase64String(param.Exponent)

            cxmlTextWriter.WriteStartElement("SignatureValue")
            cxmlTextWriter.WriteString(sign2)
            cxmlTextWriter.WriteEndElement()
            cxmlTextWriter.WriteStartElement("KeyInfo")
            cxmlTextWriter.WriteStartElement("KeyValue")
            cxmlTextWriter.WriteStartElement("RSAKeyValue")
            cxmlTextWriter.WriteStartElement("Modulus")
            cxmlTextWriter.WriteString(modulus)
            cxmlTextWriter.WriteEndElement()
            cxmlTextWriter.WriteStartElement("Exponent")
            cxmlTextWriter.WriteString(exponent)
            cxmlTextWriter.WriteEndElement()
            cxmlTextWriter.WriteEndElement()
            cxmlTextWriter.WriteEndElement()
            cxmlTextWriter.WriteEndElement()


            'Object
            cxmlTextWriter.WriteStartElement("Object")
            cxmlTextWriter.WriteAttributeString("Id", "SignedDoc")
            'DocumentOriginName
            cxmlTextWriter.WriteStartElement("DocumentOriginName")
            cxmlTextWriter.WriteAttributeString("xmlns", "")
            cxmlTextWriter.WriteString(DocumentOriginNameWithoutExt)
            cxmlTextWriter.WriteEndElement()
            'DocumentExtension
            cxmlTextWriter.WriteStartElement("DocumentExtension")
            cxmlTextWriter.WriteAttributeString("xmlns", "")
            cxmlTextWriter.WriteString(DocumentExtension)
            cxmlTextWriter.WriteEndElement()
            'DocumentCreationDate
            cxmlTextWriter.WriteStartElement("DocumentCreationDate")
            cxmlTextWriter.WriteAttributeString("xmlns", "")
            ' Same local-time-with-offset timestamp as in FindCert.
            cxmlTextWriter.WriteString(Now.ToString("yyyy'-'MM'-'dd'T'HH':'mm':'sszzz"))
            cxmlTextWriter.WriteEndElement()
            'DocumentContent
            cxmlTextWriter.WriteStartElement("DocumentContent")
            cxmlTextWriter.WriteAttributeString("xmlns", "")
            cxmlTextWriter.WriteString(strToSign2) 'document base64 - same as was signed
            cxmlTextWriter.WriteEndElement()

            cxmlTextWriter.WriteEndElement()
            '"Object" id
            cxmlTextWriter.WriteEndElement()
            '"Signature"

            cxmlTextWriter.WriteStartElement("Certificate")
            cxmlTextWriter.WriteStartElement("CertBase64")
            cxmlTextWriter.WriteString(Convert.ToBase64String(mycert.RawData))
            cxmlTextWriter.WriteEndElement()
            cxmlTextWriter.WriteEndElement()
            cxmlTextWriter.WriteEndElement()
            cxmlTextWriter.WriteEndElement()
            cxmlTextWriter.Close()

        Catch Ex As Exception
            Console.WriteLine(Ex.Message)
            cxmlTextWriter.Close()
            cStore.Close()
            ' Deletes the partial output, as in FindCert.
            File.Delete(SignDocPath)
            Return "Error"
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' UTF-16 little-endian bytes, two per character for most characters: "AB" yields the 4 bytes
    ''' 41 00 42 00.
    ''' </summary>
    Private Function ConvertStringToByteArray(data As String) As Byte()
        Dim unicodeEnc As New UnicodeEncoding
        Return unicodeEnc.GetBytes(data)
    End Function

    ''' <summary>
    ''' Opens read-only but lets other processes keep reading and writing the file, so a document
    ''' still open elsewhere can be hashed.
    ''' </summary>
    Private Function GetFileStream(ByVal pathName As String) As FileStream
        Dim stream As New FileStream(pathName,
          FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Return stream
    End Function

    ''' <summary>
    ''' SHA-1 of the file's raw bytes, read as a stream so the file is not loaded whole. The result
    ''' is base64: the 20-byte digest becomes 28 characters ending in one "=".
    ''' </summary>
    Function GetSHA1Hash(ByVal pathName As String) As String
        Dim hashValue() As Byte
        Dim stream As FileStream = Nothing
        Dim sha1Provider As New SHA1CryptoServiceProvider
        stream = GetFileStream(pathName)
        hashValue = sha1Provider.ComputeHash(stream)
        stream.Close()

        Return Convert.ToBase64String(hashValue)
    End Function

#End Region

#Region "Court Services"

    ''' <summary>
    ''' Sends createCaseXML to the case creation service with the certificate field attached, saves
    ''' the reply as an XML file at xmlPath and returns the reply text. Nothing is caught, so a
    ''' failed call, an unparsable reply or a failed save raises to the caller.
    ''' </summary>
    Public Function createCase(createCaseXML As String, xmlPath As String) As String
        Dim cs As New CaseSI
        Dim result As String

        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
        ' The proxy must carry the earlier chosen certificate before the request is sent. Each
        ' service method below repeats this step and then its SetURL call, in that order.
        cs.ClientCertificates.Add(certificate)
        cs.CaseSISetURL()
        result = cs.CreateCase(createCaseXML)
        ' LoadXml checks that the reply is well formed before Save writes it out.
        xmlDoc.LoadXml(result)
        xmlDoc.Save(xmlPath)
        Return result

    End Function

    ''' <summary>
    ''' Same flow as createCase for the case parties service, except that parse and save errors make
    ''' it return "" instead of raising. Errors from the service call itself still reach the caller.
    ''' </summary>
    Public Function getCaseParties(requestXML As String, xmlPath As String) As String
        Dim result As String
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()

        Dim caseParties As New CasePartiesSI
        caseParties.ClientCertificates.Add(certificate)
        caseParties.CasePartiesSISetURL()

        result = caseParties.GetCaseParties(requestXML)
        Try
            Try
                xmlDoc.LoadXml(result)
            Catch ex As Exception
                ' Retries without the first character of the reply, for replies with one stray
                ' character before the markup. If this also fails, the outer Catch returns "". The
                ' returned text keeps that first character either way.
                xmlDoc.LoadXml(result.Substring(1))
            End Try
            xmlDoc.Save(xmlPath)
            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Fetches a case submission, saving and returning the reply. An unparsable reply or a failed
    ''' save returns "", while a failed service call raises.
    ''' </summary>
    Public Function GetCaseSubmission(requestXML As String, xmlPath As String) As String
        Dim result As String
        Dim casesubmission As New CaseSubmissionSI
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
        casesubmission.ClientCertificates.Add(certificate)
        casesubmission.CaseSubmissionSISetURL()

        result = casesubmission.GetCaseSubmission(requestXML)
        Try
            xmlDoc.LoadXml(result)
            xmlDoc.Save(xmlPath)
            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Sends a document submission through the same case submission proxy as GetCaseSubmission,
    ''' with the same save and error rules.
    ''' </summary>
    Public Function submitDocInSubmissionTask(requestXML As String, xmlPath As String) As String
        Dim result As String

        Dim casesubmission As New CaseSubmissionSI
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
        casesubmission.ClientCertificates.Add(certificate)
        casesubmission.CaseSubmissionSISetURL()
        result = casesubmission.SubmitDocInSubmissionTask(requestXML)
        Try
            xmlDoc.LoadXml(result)
            xmlDoc.Save(xmlPath)
            Return result
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Unlike most methods here, this one puts every step from attaching the certificate onwards,
    ''' including the service call, inside a Try. Those errors show a message box and return ""
    ''' instead of raising.
    ''' </summary>
    Public Function GetDecisionList(requestXML As String, xmlPath As String) As String
        Dim result As String
        Dim decision As New DecisionSI
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
        Dim ii As Integer
        Try
            ' ii records the last step reached, and the message shows it: "i=3--..." means the
            ' service call failed, and "i=6--..." means the save failed.
            ii = 1
            decision.ClientCertificates.Add(certificate)
            ii = 2
            decision.DecisionSISetURL()
            ii = 3
            result = decision.GetDecisionList(requestXML)
            ii = 4
            Try
                ii = 5
                Try
                    xmlDoc.LoadXml(result)
                Catch ex As Exception
                    ' Second parse attempt without the first character, as in getCaseParties.
                    xmlDoc.LoadXml(result.Substring(1))
                End Try
                ii = 6
                xmlDoc.Save(xmlPath)
                ii = 7
                Return result
            Catch ex As Exception
                MsgBox("i=" & ii & "--" & ex.Message)
                Return ""
            End Try
        Catch ex As Exception
            MsgBox("i=" & ii & "--" & ex.Message)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Asks the decision service for its process list, with the same single-character retry, save
    ''' and error rules as getCaseParties.
    ''' </summary>
    Public Function GetProcessList(requestXML As String, xmlPath As String) As String
        Dim result As String
        Dim decision As New DecisionSI
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
        decision.ClientCertificates.Add(certificate)
        decision.DecisionSISetURL()
        result = decision.GetProcessList(requestXML)
        Try
            Try
                xmlDoc.LoadXml(result)
            Catch ex As Exception
                xmlDoc.LoadXml(result.Substring(1))
            End Try
            xmlDoc.Save(xmlPath)
            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Calls the meeting service with step tracking as in GetDecisionList. It parses the reply only
    ''' once, with no retry without the first character.
    ''' </summary>
    Public Function GetSittingsByCaseID(requestXML As String, xmlPath As String) As String
        Dim result As String
        Dim meeting As New MeetingSI
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
        Dim i As Integer
        Try
            i = 1

            meeting.ClientCertificates.Add(certificate)
            i = 2

            meeting.MeetingSISetURL()
            i = 3

            result = meeting.GetSittingsByCaseID(requestXML)
            i = 4

            Try
                i = 5

                xmlDoc.LoadXml(result)
                i = 6

                xmlDoc.Save(xmlPath)
                i = 7

                Return result
            Catch ex As Exception
                MsgBox("i=" & i & "--" & ex.Message)
                Return ""
            End Try
        Catch ex As Exception
            MsgBox("i=" & i & "--" & ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Fetches a document from the document service, rewrites the start of the reply before
    ''' parsing, saves it and returns the rewritten text.
    ''' </summary>
    Public Function GetDocument(requestXML As String, xmlPath As String) As String
        Dim result As String

        Dim docSI As New DocumentSI
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
        docSI.ClientCertificates.Add(certificate)
        docSI.DocumentSISetURL()
        result = docSI.GetDocument(requestXML)
        ' Keeps everything after the first 39 characters and puts a 38-character UTF-8 declaration
        ' in their place. A reply starting with <?xml version="1.0" encoding="utf-16"?>, exactly
        ' 39 characters, comes out declaring utf-8, so Save writes a UTF-8 file. A reply shorter
        ' than 39 characters makes Right throw, outside the Try.
        result = "<?xml version=""1.0"" encoding=""utf-8""?>" & Right(result, Len(result) - 39)
        Try
            Try
                xmlDoc.LoadXml(result)
            Catch ex As Exception
                ' Retry without the first character, as in getCaseParties.
                xmlDoc.LoadXml(result.Substring(1))
            End Try
            xmlDoc.Save(xmlPath)
            Return result
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Asks the financial service to calculate a motion fee. Saves and returns the reply, or
    ''' returns "" when the reply cannot be parsed or saved.
    ''' </summary>
    Public Function CalcMotionFee(requestXML As String, xmlPath As String) As String
        Dim result As String
        Dim financial As New FinancialSI
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
        financial.ClientCertificates.Add(certificate)
        financial.FinancialSISetURL()
        result = financial.CalcMotionFee(requestXML)
        Try
            xmlDoc.LoadXml(result)
            xmlDoc.Save(xmlPath)
            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Same as CalcMotionFee but for the case-opening fee, on its own FinancialSI instance.
    ''' </summary>
    Public Function calcOpenCaseFee(requestXML As String, xmlPath As String) As String
        Dim result As String
        Dim financial As New FinancialSI
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
        financial.ClientCertificates.Add(certificate)
        financial.FinancialSISetURL()
        result = financial.CalcOpenCaseFee(requestXML)
        Try
            xmlDoc.LoadXml(result)
            xmlDoc.Save(xmlPath)
            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Creates a motion through the motion service. A parse or save failure returns "", while a
    ''' failed service call raises.
    ''' </summary>
    Public Function createNewMotion(requestXML As String, xmlPath As String) As String
        Dim result As String
        Dim motion As New MotionSI
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
        motion.ClientCertificates.Add(certificate)
        motion.MotionSISetURL()
        result = motion.CreateNewMotion(requestXML)
        Try
            xmlDoc.LoadXml(result)
            xmlDoc.Save(xmlPath)
            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Creates optional submissions through their service, with the same single-parse save and
    ''' error rules as createNewMotion.
    ''' </summary>
    Public Function createOptionalSubmissions(requestXML As String, xmlPath As String) As String
        Dim result As String
        Dim optionalsubmissions As New OptionalSubmissionsSI
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
        optionalsubmissions.ClientCertificates.Add(certificate)
        optionalsubmissions.OptionalSubmissionsSISetURL()

        result = optionalsubmissions.CreateOptionalSubmissions(requestXML)
        Try
            xmlDoc.LoadXml(result)
            xmlDoc.Save(xmlPath)
            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads optional submissions back from the same service, with the same rules.
    ''' </summary>
    Public Function GetOptionalSubmissions(requestXML As String, xmlPath As String) As String
        Dim result As String
        Dim optionalsubmissions As New OptionalSubmissionsSI
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
        optionalsubmissions.ClientCertificates.Add(certificate)
        optionalsubmissions.OptionalSubmissionsSISetURL()
        result = optionalsubmissions.GetOptionalSubmissions(requestXML)
        Try
            xmlDoc.LoadXml(result)
            xmlDoc.Save(xmlPath)
            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Fetches the parties pool, with the same single-parse save and error rules.
    ''' </summary>
    Public Function getPartiesPool(requestXML As String, xmlPath As String) As String
        Dim result As String
        Dim partiespool As New PartiesPoolSI
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
        partiespool.ClientCertificates.Add(certificate)
        partiespool.PartiesPoolSISetURL()
        result = partiespool.GetPartiesPool(requestXML)
        Try
            xmlDoc.LoadXml(result)
            xmlDoc.Save(xmlPath)
            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Calls the proxy's GetPleaList (singular) and parses with the same retry without the first
    ''' character as getCaseParties. Save errors return "".
    ''' </summary>
    Public Function GetPleasList(requestXML As String, xmlPath As String) As String
        Dim result As String

        Dim pleasList As New PleasListSI
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
        pleasList.ClientCertificates.Add(certificate)
        pleasList.PleasListSISetURL()
        result = pleasList.GetPleaList(requestXML)

        Try
            Try
                Try
                    xmlDoc.LoadXml(result)
                Catch ex As Exception
                    xmlDoc.LoadXml(result.Substring(1))
                End Try
            Finally

            End Try
            xmlDoc.Save(xmlPath)
            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Creates a power of attorney through the proxy's CreatePowerOfAttorney. Saves and returns the
    ''' reply, or returns "" on a parse or save failure.
    ''' </summary>
    Public Function submitPowerOfAttorney(requestXML As String, xmlPath As String) As String
        Dim result As String
        Dim powerOfAttorney As New PowerOfAttorneySI
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()

        powerOfAttorney.ClientCertificates.Add(certificate)
        powerOfAttorney.PowerOfAttorneySISetURL()
        result = powerOfAttorney.CreatePowerOfAttorney(requestXML)

        Try
            xmlDoc.LoadXml(result)
            xmlDoc.Save(xmlPath)
            Return result
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Batch variant: passes requestXML with a fixed second argument of 0 to
    ''' CreatePowerOfAttorneyForBatch, under the same save and error rules.
    ''' </summary>
    Public Function createPowerOfAttorneyForBatch(requestXML As String, xmlPath As String) As String
        Dim result As String
        Dim powerOfAttorney As New PowerOfAttorneySI
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()

        powerOfAttorney.ClientCertificates.Add(certificate)
        powerOfAttorney.PowerOfAttorneySISetURL()
        result = powerOfAttorney.CreatePowerOfAttorneyForBatch(requestXML, 0)

        Try
            xmlDoc.LoadXml(result)
            xmlDoc.Save(xmlPath)
            Return result
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Fetches a system table through SystemTableSI using the certificate field. The file goes to
    ''' xmlPath itself, unlike getZalvinexSystemTable, which treats xmlPath as a folder.
    ''' </summary>
    Public Function getSystemTable(requestXML As String, xmlPath As String) As String
        Dim result As String
        Dim systemTableService As New SystemTableSI
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
        systemTableService.ClientCertificates.Add(certificate)
        systemTableService.SystemTableSISetURL()
        result = systemTableService.GetSystemTable(requestXML)
        Try
            xmlDoc.LoadXml(result)
            xmlDoc.Save(xmlPath)
            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Requests a named system table from a separate SystemTableInterfaceService proxy without
    ''' attaching any certificate. The request is built here with fixed header values, and the reply
    ''' is saved as TableName.xml inside the folder xmlPath.
    ''' </summary>
    Public Function getZalvinexSystemTable(TableName As String, xmlPath As String) As String
        Dim ser As New LorroDor.ZalvinexSystemTableProduction.SystemTableInterfaceService
        Dim result As String
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()

        Dim strToSend As String
        ' TableName is inserted as text with no escaping, so it must not contain XML markup
        ' characters such as < or &. The header's RequestId, UserType and UserId are fixed
        ' literals.
        strToSend = "<?xml version=""1.0"" encoding=""utf-8""?>" &
        "<GetSystemTable xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" >" &
        "        <Message Type=""SystemTable"">" &
        "            <RequestHeader>" &
        "                <RequestId>1</RequestId>" &
        "                <UserType>תז</UserType>" &
        "                <UserId>123456782</UserId>" &
        "            </RequestHeader>" &
        "            <RequestData> " &
        "                <TableName>" & TableName & "</TableName>" &
        "            </RequestData>" &
        "        </Message></GetSystemTable>"


        Try
            ' Sends the request with the fixed extra arguments "" and 1, then parses and saves the
            ' reply. TableName "T1" with xmlPath "D:\out" gives D:\out\T1.xml.
            result = ser.GetResponse(strToSend, "", 1)
            xmlDoc.LoadXml(result)
            xmlDoc.Save(xmlPath & "\" & TableName & ".xml")
        Catch ex As Exception
            MsgBox("לא התקבלה תגובה")
            ' If GetResponse itself threw, result was never assigned and is Nothing, which VB
            ' compares equal to "", so Nothing is returned. If parsing or saving failed, the reply
            ' text is cleared and "" is returned.
            If result <> "" Then
                result = ""
            End If
        End Try
        Return result
    End Function


#End Region


End Class
End Namespace
