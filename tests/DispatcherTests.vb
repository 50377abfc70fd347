Imports System.Security.Cryptography
Imports LorroDor.NGCSDispatcherTool

<Collection("stand-in")>
Public Class DispatcherTests

    <Fact>
    Public Sub GetSHA1HashIsTheBase64Sha1OfTheFile()
        Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes("a document to sign")
        File.WriteAllBytes("hash.pdf", bytes)

        Dim hash As String = New NgcsDispacher().GetSHA1Hash("hash.pdf")

        Assert.Equal(Convert.ToBase64String(SHA1.Create().ComputeHash(bytes)), hash)
    End Sub

End Class
