' Pairs a certificate id with a structured issuer held in a CIssuer, serialized as
' ExternalCertificateDetails. It has a deep Copy and a member-wise Equals.
Imports System.Xml.Serialization


Namespace AdminInfo.ExternalCertificateInfo

    <XmlType(TypeName:="ExternalCertificateDetails")> _
    Public Class CExternalCertificateDetails
        Private myCertId As String = ""
        ''' <summary>
        ''' Created with the instance so Copy and Equals can call into the issuer without a Nothing
        ''' check.
        ''' </summary>
        Private myIssuer As CIssuer = New CIssuer

        Public Property CertId() As String
            Get
                Return myCertId
            End Get
            Set(ByVal value As String)
                myCertId = value
            End Set
        End Property

        Public Property Issuer() As CIssuer
            Get
                Return myIssuer
            End Get
            Set(ByVal value As CIssuer)
                myIssuer = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer creates instances through this public parameterless constructor.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' The issuer goes through CIssuer.Copy, so editing the copy's issuer does not change this
        ''' one.
        ''' </summary>
        Public Function Copy() As CExternalCertificateDetails
            Dim objNewInfo As New CExternalCertificateDetails

            With objNewInfo
                .CertId = Me.CertId
                .Issuer = Me.Issuer.Copy
            End With

            Return objNewInfo
        End Function

        ''' <summary>
        ''' CertId is compared as exact text first. The issuer's six-part comparison runs only when
        ''' the ids match.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CExternalCertificateDetails) As Boolean

            With objInfo

                'CertId
                If Me.CertId.Equals(.CertId) = False Then Return False

                'Issuer
                If Me.Issuer.Equals(.Issuer) = False Then Return False

            End With

            Return True
        End Function

    End Class

End Namespace
