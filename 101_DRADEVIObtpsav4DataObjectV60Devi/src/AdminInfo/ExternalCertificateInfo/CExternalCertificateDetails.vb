' Describes an external certificate by its identifier text and a nested CIssuer, serialized under
' the XML type name ExternalCertificateDetails. CertId starts as "" and Issuer starts as a new
' CIssuer. Copy can therefore duplicate the issuer through its own Copy, and Equals can compare it
' through its own Equals.
Namespace AdminInfo.ExternalCertificateInfo

    <System.Xml.Serialization.XmlType("ExternalCertificateDetails")>
    Public Class CExternalCertificateDetails
        ''' <summary> CertId 取得　設定 </summary>
        Public Property CertId() As String
            Get
                Return myCertId
            End Get
            Set(ByVal value As String)
                myCertId = value
            End Set
        End Property
        Private myCertId As String

        ''' <summary> Issuer </summary>
        Public Property Issuer() As CIssuer
            Get
                Return myIssuer
            End Get
            Set(ByVal value As CIssuer)
                myIssuer = value
            End Set
        End Property
        Private myIssuer As New CIssuer

        '初期化
        Public Sub New()
            CertId = ""
        End Sub

        'Copy関数
        Public Function Copy() As CExternalCertificateDetails
            Dim objInfo As New CExternalCertificateDetails
            With objInfo
                .CertId = CertId
                .Issuer = Issuer.Copy
            End With
            Return objInfo
        End Function

        'Equals関数
        Public Function Equals(ByVal objInfo As CExternalCertificateDetails) As Boolean
            With objInfo
                If CertId.Equals(.CertId) = False Then Return False
                If Issuer.Equals(.Issuer) = False Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
