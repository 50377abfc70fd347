Imports System.Security.Cryptography.X509Certificates

Namespace NGCSDispatcherTool
''' <summary>
''' Decides whether a store certificate that carries the lawyer's ID is taken for signing.
''' </summary>
Public Class CertSelect

    ''' <summary>
    ''' True when the certificate can sign now: it holds a private key and today lies within its
    ''' validity dates.
    ''' </summary>
    Public Function CheckID_Checked(certificate As X509Certificate2) As Boolean
        Return certificate.HasPrivateKey AndAlso certificate.NotBefore <= Now AndAlso Now <= certificate.NotAfter
    End Function

End Class
End Namespace
