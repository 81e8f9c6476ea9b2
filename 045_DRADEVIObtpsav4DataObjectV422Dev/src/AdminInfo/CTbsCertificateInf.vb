' Holds a group of certificate fields as a record that XmlSerializer can read and write: seven
' strings plus two nested objects, one for validity and one for subject public key information.
' The constructor gives every field a non-Nothing value, and Copy and Equals depend on that
' because both call members of Me's fields without checks. Copy reuses the string references,
' which is enough because .NET strings are immutable, and hands the two nested objects to their
' own Copy. Equals visits the same nine fields in declaration order and stops at the first
' difference.
Namespace AdminInfo
    ''' <summary>
    ''' CTbsCertificateInf
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminInfo")> _
    Public Class CTbsCertificateInf

#Region " フィールド "

        Private myVersion As String
        Private mySerialNumber As String
        Private mySignature As String
        Private myIssuer As String
        ''' <summary>
        ''' Validity and SubjectPublicKeyInfo are the only fields that hold objects rather than
        ''' strings. They are also the only ones Copy duplicates through a method call instead of
        ''' assigning directly.
        ''' </summary>
        Private myValidity As Certificate.CCertificateInfValidity
        Private mySubject As String
        Private mySubjectPublicKeyInfo As Certificate.CSubjectPublicKeyInfo
        Private mySignatureAlgorithm As String
        Private mySignatureValue As String


#End Region

#Region " プロパティ "

        ''' <summary>
        ''' String型 Version
        ''' </summary>
        Public Property Version() As String
            Get
                Return Me.myVersion
            End Get
            Set(ByVal Value As String)
                Me.myVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' String型 SerialNumber
        ''' </summary>
        Public Property SerialNumber() As String
            Get
                Return Me.mySerialNumber
            End Get
            Set(ByVal Value As String)
                Me.mySerialNumber = Value
            End Set
        End Property
        ''' <summary>
        ''' String型 Signature
        ''' </summary>
        Public Property Signature() As String
            Get
                Return Me.mySignature
            End Get
            Set(ByVal Value As String)
                Me.mySignature = Value
            End Set
        End Property

        ''' <summary>
        ''' String型 Issuer
        ''' </summary>
        Public Property Issuer() As String
            Get
                Return Me.myIssuer
            End Get
            Set(ByVal Value As String)
                Me.myIssuer = Value
            End Set
        End Property

        ''' <summary>
        ''' CCertificateInfValidity型 Validity
        ''' </summary>
        Public Property Validity() As Certificate.CCertificateInfValidity
            Get
                Return Me.myValidity
            End Get
            Set(ByVal Value As Certificate.CCertificateInfValidity)
                Me.myValidity = Value
            End Set
        End Property

        ''' <summary>
        ''' String型 Subject
        ''' </summary>
        Public Property Subject() As String
            Get
                Return Me.mySubject
            End Get
            Set(ByVal Value As String)
                Me.mySubject = Value
            End Set
        End Property

        ''' <summary>
        ''' CSubjectPublicKeyInfo型 SubjectPublicKeyInfo
        ''' </summary>
        Public Property SubjectPublicKeyInfo() As Certificate.CSubjectPublicKeyInfo
            Get
                Return Me.mySubjectPublicKeyInfo
            End Get
            Set(ByVal Value As Certificate.CSubjectPublicKeyInfo)
                Me.mySubjectPublicKeyInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' String型 SignatureAlgorithm
        ''' </summary>
        Public Property SignatureAlgorithm() As String
            Get
                Return Me.mySignatureAlgorithm
            End Get
            Set(ByVal Value As String)
                Me.mySignatureAlgorithm = Value
            End Set
        End Property

        ''' <summary>
        ''' String型 SignatureValue
        ''' </summary>
        Public Property SignatureValue() As String
            Get
                Return Me.mySignatureValue
            End Get
            Set(ByVal Value As String)
                Me.mySignatureValue = Value
            End Set
        End Property

#End Region

#Region " コンストラクタ "

        ''' <summary>
        ''' If a setter later assigns Nothing to any field, Equals raises NullReferenceException
        ''' when it reaches that field, since every comparison calls Equals on Me's value. Copy
        ''' fails the same way for the two nested objects.
        ''' </summary>
        Public Sub New()
            Me.myVersion = ""
            Me.mySerialNumber = ""
            Me.mySignature = ""
            Me.myIssuer = ""
            Me.myValidity = New Certificate.CCertificateInfValidity()
            Me.mySubject = ""
            Me.mySubjectPublicKeyInfo = New Certificate.CSubjectPublicKeyInfo()
            Me.mySignatureAlgorithm = ""
            Me.mySignatureValue = ""


        End Sub

#End Region
#Region " Copy() "
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>自クラスのインスタンス</returns>
        Public Function Copy() As CTbsCertificateInf

            'インスタンス生成
            Dim objInfo As New CTbsCertificateInf

            ' The fresh instance already holds nested objects made by its constructor. These
            ' assignments replace them with copies of Me's, so the constructor-made ones are
            ' discarded.
            With objInfo
                .Version = Me.Version
                .SerialNumber = Me.SerialNumber
                .Signature = Me.Signature
                .Issuer = Me.Issuer
                ' Copying instead of assigning Me.Validity keeps the two records from sharing one
                ' mutable object, so a change to the copy's Validity does not show through Me. How
                ' deep that copy goes is up to the nested type.
                .Validity = Me.Validity.Copy()
                .Subject = Me.Subject
                .SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy()
                .SignatureAlgorithm = Me.SignatureAlgorithm
                .SignatureValue = Me.SignatureValue

            End With
            Return objInfo
        End Function
#End Region
#Region " Equals() "
        ''' <summary>
        ''' Strings are compared with String.Equals, which is ordinal and case-sensitive, so "Abc"
        ''' against "abc" in any field makes the records unequal. objInfo must not be Nothing. This
        ''' overload does not override Object.Equals, so code that sees the record as Object, such
        ''' as ArrayList lookups, still compares references.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            With objInfo
                If Me.Version.Equals(.Version) = False Then Return False
                If Me.SerialNumber.Equals(.SerialNumber) = False Then Return False
                If Me.Signature.Equals(.Signature) = False Then Return False
                If Me.Issuer.Equals(.Issuer) = False Then Return False
                ' The nested objects are compared through whatever Equals their own types expose,
                ' so equality of Validity and SubjectPublicKeyInfo is decided there and not here.
                If Me.Validity.Equals(.Validity) = False Then Return False
                If Me.Subject.Equals(.Subject) = False Then Return False
                If Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) = False Then Return False
                If Me.SignatureAlgorithm.Equals(.SignatureAlgorithm) = False Then Return False
                If Me.SignatureValue.Equals(.SignatureValue) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
