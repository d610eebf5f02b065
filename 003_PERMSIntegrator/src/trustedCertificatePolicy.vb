' Implements the ICertificatePolicy check for web requests: a server certificate is accepted only
' when the reported problem code is zero, and any other code is rejected.
Imports System.Net
Imports System.Security.Cryptography.X509Certificates

Public Class trustedCertificatePolicy
    Implements ICertificatePolicy

    Public Function CheckValidationResult(ByVal srvPoint As ServicePoint, ByVal certificate As _
    X509Certificate, ByVal request As WebRequest, ByVal certificateProblem As Integer) As _
    Boolean Implements ICertificatePolicy.CheckValidationResult

        Return certificateProblem = 0

    End Function

End Class
