' Holds the certificate members listed under the TBS certificate comment, plus the signature
' algorithm and signature value, as XML-serializable properties. Seven of them are strings that
' start empty, and two are nested certificate objects created up front. Copy and Equals walk the
' same nine members in the same order and hand the two nested ones to their own Copy and Equals. A
' member added to the class must therefore be added to both methods, or copies lose it and still
' compare equal.
Imports System.Xml.Serialization

Namespace AdminInfo
    ''' <summary>
    ''' Certificate構成
    ''' </summary>
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo")> _
    Public Class CTbsCertificateInf

#Region "Property"
        ' TBS certificate
        Private myVersion As String = ""
        Private mySerialNumber As String = ""
        Private mySignature As String = ""
        Private myIssuer As String = ""
        ''' <summary>
        ''' Created at construction, like mySubjectPublicKeyInfo below, so Copy and Equals on a
        ''' fresh instance can call into both nested objects without a null check.
        ''' </summary>
        Private myValidity As New Certificate.CCertificateInfValidity
        Private mySubject As String = ""
        Private mySubjectPublicKeyInfo As New Certificate.CSubjectPublicKeyInfo
        ' Signature algoritm
        Private mySignatureAlgorithm As String = ""
        ' Signature
        Private mySignatureValue As String = ""

        Public Property Version() As String
            Get
                Return Me.myVersion
            End Get
            Set(ByVal Value As String)
                Me.myVersion = Value
            End Set
        End Property

        Public Property SerialNumber() As String
            Get
                Return Me.mySerialNumber
            End Get
            Set(ByVal Value As String)
                Me.mySerialNumber = Value
            End Set
        End Property

        Public Property Signature() As String
            Get
                Return Me.mySignature
            End Get
            Set(ByVal Value As String)
                Me.mySignature = Value
            End Set
        End Property


        Public Property Issuer() As String
            Get
                Return Me.myIssuer
            End Get
            Set(ByVal Value As String)
                Me.myIssuer = Value
            End Set
        End Property

        Public Property Validity() As Certificate.CCertificateInfValidity
            Get
                Return Me.myValidity
            End Get
            Set(ByVal Value As Certificate.CCertificateInfValidity)
                Me.myValidity = Value
            End Set
        End Property

        Public Property Subject() As String
            Get
                Return Me.mySubject
            End Get
            Set(ByVal Value As String)
                Me.mySubject = Value
            End Set
        End Property

        Public Property SubjectPublicKeyInfo() As Certificate.CSubjectPublicKeyInfo
            Get
                Return Me.mySubjectPublicKeyInfo
            End Get
            Set(ByVal Value As Certificate.CSubjectPublicKeyInfo)
                Me.mySubjectPublicKeyInfo = Value
            End Set
        End Property

        Public Property SignatureAlgorithm() As String
            Get
                Return Me.mySignatureAlgorithm
            End Get
            Set(ByVal Value As String)
                Me.mySignatureAlgorithm = Value
            End Set
        End Property

        Public Property SignatureValue() As String
            Get
                Return Me.mySignatureValue
            End Get
            Set(ByVal Value As String)
                Me.mySignatureValue = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Strings are assigned directly; .NET strings are immutable, so sharing them cannot carry
        ''' later changes across. The two nested members are replaced by the result of their own
        ''' Copy rather than by the same reference.
        ''' </summary>
        Public Function Copy() As CTbsCertificateInf
            Dim objNewInstance As New CTbsCertificateInf
            With Me
                objNewInstance.Version = .Version
                objNewInstance.SerialNumber = .SerialNumber
                objNewInstance.Signature = .Signature
                objNewInstance.Issuer = .Issuer
                objNewInstance.Validity = .Validity.Copy
                objNewInstance.Subject = .Subject
                objNewInstance.SubjectPublicKeyInfo = .SubjectPublicKeyInfo.Copy
                objNewInstance.SignatureAlgorithm = .SignatureAlgorithm
                objNewInstance.SignatureValue = .SignatureValue
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' Compares with String.Equals, which is ordinal and case-sensitive, and returns False at
        ''' the first difference. For example, Issuer "CN=a" against "CN=A" gives False. A member of
        ''' this instance that is Nothing throws NullReferenceException, while a Nothing member on
        ''' the other side only yields False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            With objInfo
                If Me.Version.Equals(.Version) = False Then Return False
                If Me.SerialNumber.Equals(.SerialNumber) = False Then Return False
                If Me.Signature.Equals(.Signature) = False Then Return False
                If Me.Issuer.Equals(.Issuer) = False Then Return False
                ' Validity and SubjectPublicKeyInfo are compared through their own Equals, so what
                ' counts as equal for them is decided in those classes.
                If Me.Validity.Equals(.Validity) = False Then Return False
                If Me.Subject.Equals(.Subject) = False Then Return False
                If Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) = False Then Return False
                If Me.SignatureAlgorithm.Equals(.SignatureAlgorithm) = False Then Return False
                If Me.SignatureValue.Equals(.SignatureValue) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
