' Describes an external certificate by its id and an issuer object. Copy clones the issuer through
' CIssuer.Copy, and Equals compares the id before the issuer.
Namespace AdminInfo.ExternalCertificateInfo
    <System.Xml.Serialization.XmlType(TypeName:="ExternalCertificateDetails")> _
    Public Class CExternalCertificateDetails
#Region " Member "
        Private myCertId As String = ""
        ''' <summary>
        ''' Created at declaration so that Copy and Equals, which both call methods on Issuer, work
        ''' on a new instance.
        ''' </summary>
        Private myIssuer As New CIssuer()
#End Region

#Region " Property "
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
#End Region

#Region " Constructor "
        Public Sub New()
            'IGNORED
        End Sub
#End Region

#Region " Method "
        Public Function Copy() As CExternalCertificateDetails
            Dim objworkInfo As New CExternalCertificateDetails
            With objworkInfo
                .CertId = CertId
                .Issuer = Issuer.Copy
            End With
            Return objworkInfo
        End Function
        Public Function Equals(ByVal objInfo As CExternalCertificateDetails) As Boolean
            ' objInfo must not be Nothing. The CertId comparison is ordinal and case-sensitive,
            ' and Issuer is compared only when the ids match.
            With objInfo
                If Not CertId.Equals(.CertId) Then Return False
                If Not Issuer.Equals(.Issuer) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
