' Accepts a server certificate only when an equal certificate is already in the shared CertCol
' collection. The problem code passed in is ignored, so a listed certificate passes even with
' errors and an unlisted one fails even with none.
Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Net
Imports System.Security.Cryptography.X509Certificates 
Namespace Global.DRADEVIO.WELRATIX.OpenAPI.SOAP
''' <summary> 
''' 사용자가 승인한 인증서들만을 승인한다.(기밀)
''' </summary> 
Public Class CAcceptConfirmPolicy
    Implements System.Net.ICertificatePolicy

    Public Overloads Function CheckValidationResult(ByVal srvPoint As ServicePoint, _
                                                    ByVal certificate As X509Certificate, _
                                    ByVal request As WebRequest, _
                                                    ByVal certificateProblem As Integer) _
                                                    As Boolean Implements ICertificatePolicy.CheckValidationResult

        ' The result comes entirely from AlreadyAllowed.
        If (AlreadyAllowed(certificate)) Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Function AlreadyAllowed(ByVal certificate As X509Certificate) As Boolean
        ' Membership is decided by the collection's Contains, which uses the certificate's Equals
        ' rather than reference identity.
        Return CertCol.Contains(certificate)
    End Function

    ''' <summary>
    ''' Shared, so every instance and caller sees one list. It must be filled before connections are
    ''' validated, and while it is empty every certificate is rejected.
    ''' </summary>
    Public Shared CertCol As X509CertificateCollection = New X509CertificateCollection

End Class
End Namespace
