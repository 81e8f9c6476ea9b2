' Models the to-be-signed part of a certificate as strings plus two nested objects, in the shape
' the XML serializer writes under the AdminInfo namespace. The Imports brings in the Certificate
' types used for the validity and public-key parts. Every field starts non-Nothing, and Copy and
' Equals rely on that because they call methods on each field. Copy clones the two nested objects
' through their own Copy, and Equals compares the nine properties one by one in declaration order.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo.Certificate
Namespace AdminInfo
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.AdminInfo")> _
    Public Class CTbsCertificateInf

#Region " Member "
        ''' <summary>
        ''' Strings default to empty rather than Nothing, so Equals can call String.Equals on a
        ''' fresh instance. A property set to Nothing would make that call throw.
        ''' </summary>
        Private myVersion As String = ""
        Private mySerialNumber As String = ""
        Private mySignature As String = ""
        Private myIssuer As String = ""
        ''' <summary>
        ''' Created in the initializer so that Validity.Copy and Validity.Equals have an instance to
        ''' work on; SubjectPublicKeyInfo below follows the same rule.
        ''' </summary>
        Private myValidity As New CCertificateInfValidity()
        Private mySubject As String = ""
        Private mySubjectPublicKeyInfo As New CSubjectPublicKeyInfo()
        Private mySignatureAlgorithm As String = ""
        Private mySignatureValue As String = ""
#End Region

#Region " Property "
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal value As String)
                myVersion = value
            End Set
        End Property
        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal value As String)
                mySerialNumber = value
            End Set
        End Property
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal value As String)
                mySignature = value
            End Set
        End Property
        Public Property Issuer() As String
            Get
                Return myIssuer
            End Get
            Set(ByVal value As String)
                myIssuer = value
            End Set
        End Property
        Public Property Validity() As CCertificateInfValidity
            Get
                Return myValidity
            End Get
            Set(ByVal value As CCertificateInfValidity)
                myValidity = value
            End Set
        End Property
        Public Property Subject() As String
            Get
                Return mySubject
            End Get
            Set(ByVal value As String)
                mySubject = value
            End Set
        End Property
        Public Property SubjectPublicKeyInfo() As CSubjectPublicKeyInfo
            Get
                Return mySubjectPublicKeyInfo
            End Get
            Set(ByVal value As CSubjectPublicKeyInfo)
                mySubjectPublicKeyInfo = value
            End Set
        End Property
        Public Property SignatureAlgorithm() As String
            Get
                Return mySignatureAlgorithm
            End Get
            Set(ByVal value As String)
                mySignatureAlgorithm = value
            End Set
        End Property
        Public Property SignatureValue() As String
            Get
                Return mySignatureValue
            End Get
            Set(ByVal value As String)
                mySignatureValue = value
            End Set
        End Property
#End Region

#Region " Constructor "
        ''' <summary>
        ''' Left empty because every field is already initialized at declaration. The XML serializer
        ''' needs this public parameterless constructor.
        ''' </summary>
        Public Sub New()
            'IGNORED
        End Sub
#End Region

#Region " Method "
        Public Function Copy() As CTbsCertificateInf
            Dim objworkInfo As New CTbsCertificateInf
            With objworkInfo
                ' Strings are immutable in .NET, so sharing them with the clone is enough. Only
                ' the two object-valued parts need their own Copy.
                .Version = Version
                .SerialNumber = SerialNumber
                .Signature = Signature
                .Issuer = Issuer
                .Validity = Validity.Copy
                .Subject = Subject
                .SubjectPublicKeyInfo = SubjectPublicKeyInfo.Copy
                .SignatureAlgorithm = SignatureAlgorithm
                .SignatureValue = SignatureValue
            End With
            Return objworkInfo
        End Function
        Public Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            ' objInfo must not be Nothing. Each string comparison is ordinal and case-sensitive,
            ' so an Issuer of "CN=A" does not equal "cn=a". The first differing field returns
            ' False and the remaining fields are skipped.
            With objInfo
                If Not Version.Equals(.Version) Then Return False
                If Not SerialNumber.Equals(.SerialNumber) Then Return False
                If Not Signature.Equals(.Signature) Then Return False
                If Not Issuer.Equals(.Issuer) Then Return False
                If Not Validity.Equals(.Validity) Then Return False
                If Not Subject.Equals(.Subject) Then Return False
                If Not SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) Then Return False
                If Not SignatureAlgorithm.Equals(.SignatureAlgorithm) Then Return False
                If Not SignatureValue.Equals(.SignatureValue) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
