' Supplies a certificate policy for the SOAP client that accepts every server certificate,
' whatever the connection, the request or the reported problem.
Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Net
Imports System.Security.Cryptography.X509Certificates 

Namespace Global.DRADEVIO.WELRATIX.OpenAPI.SOAP
''' <summary> 
''' 모든 인증서를 허가한다. 
''' </summary> 
Public Class CAcceptAllCertificatesPolicy
    Implements System.Net.ICertificatePolicy

    Public Overloads Function CheckValidationResult(ByVal srvPoint As ServicePoint, _
                                                    ByVal certificate As X509Certificate, _
                                    ByVal request As WebRequest, _
                                                    ByVal certificateProblem As Integer) _
                                                    As Boolean Implements ICertificatePolicy.CheckValidationResult
        ' The certificateProblem code is not examined, so a certificate flagged with a nonzero
        ' problem is accepted the same as one with none.
        Return True
    End Function

End Class

End Namespace
