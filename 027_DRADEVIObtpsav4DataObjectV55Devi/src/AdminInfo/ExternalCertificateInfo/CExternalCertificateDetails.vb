' Bundles a certificate id with a nested CIssuer for XML serialization under the type name
' ExternalCertificateDetails. Copy and Equals follow the same shape: they handle the id string
' directly, then pass the issuer to its own Copy or Equals.
#Region "NameSpace"
Namespace AdminInfo.ExternalCertificateInfo
#End Region

<System.Xml.Serialization.XmlType(TypeName:="ExternalCertificateDetails")> _
Public Class CExternalCertificateDetails

#Region " Field Declarations "

    ''' <summary>CertId値の変数定義</summary>
    Private myCertId As [String]

#End Region

#Region " Property "

    ''' <summary>
    '''   Gets or sets the value of CertId attribute.
    ''' </summary>
    ''' <value>The XML property is an xs:string type.</value>
    Public Property CertId() As [String]

        Get
            Return Me.myCertId
        End Get
        Set(ByVal Value As [String])
            Me.myCertId = Value
        End Set

    End Property

    ''' <summary>Issuer値の変数定義</summary>
    Private myIssuer As CIssuer

    ''' <summary>
    '''   Gets or sets the value of Issuer attribute.
    ''' </summary>
    Public Property Issuer() As CIssuer
        Get
            Return Me.myIssuer
        End Get
        Set(ByVal Value As CIssuer)
            Me.myIssuer = Value
        End Set
    End Property

#End Region

#Region "Method"

    ''' <summary>
    ''' 初期コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Me.CertId = ""
        ' Creating the issuer here gives Copy and Equals a non-Nothing Issuer to call into;
        ' setting Issuer to Nothing later makes both throw.
        Me.Issuer = New CIssuer
    End Sub

    Public Function Copy() As CExternalCertificateDetails
        Dim objInfo As New CExternalCertificateDetails
        With objInfo
            .CertId = Me.CertId
            ' CIssuer.Copy builds a new issuer, so editing the copy's issuer fields leaves this
            ' instance unchanged.
            .Issuer = Me.Issuer.Copy()
        End With
        Return objInfo
    End Function

    Public Function Equals(ByVal objInfo As CExternalCertificateDetails) As Boolean
        With objInfo
            ' The id is compared ordinally first; the issuer is compared only when the ids match.
            If Not Me.CertId.Equals(.CertId) Then
                Return False
            ElseIf Not Me.Issuer.Equals(.Issuer) Then
                Return False
            End If
        End With
        Return True
    End Function

#End Region

End Class

End Namespace
