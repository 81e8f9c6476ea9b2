' Holds the fields of a certificate record as strings, plus two nested objects for validity and
' subject public key info, so it can travel inside the device admin data and be written by
' XmlSerializer. Copy builds a new instance and takes the two nested objects through their own
' Copy methods. Equals compares all nine values in declaration order and returns at the first
' mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminInfo.Certificate


Namespace AdminInfo

    ''' <summary>
    ''' XmlSerializer writes this type under the given XML namespace, and each public read/write
    ''' property below becomes a serialized element.
    ''' </summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV40.Device.AdminInfo")> _
    Public Class CTbsCertificateInf

#Region " メンバ変数 "

        ''' <summary>
        ''' The string fields start as empty strings rather than Nothing because Copy and Equals
        ''' call members on them with no null check. Equals only works while every field on this
        ''' instance is non-Nothing.
        ''' </summary>
        Private myVersion As String = ""
        Private mySerialNumber As String = ""
        Private mySignature As String = ""
        Private myIssuer As String = ""
        ''' <summary>
        ''' The nested objects are created with the record for the same reason: Copy calls
        ''' Validity.Copy and SubjectPublicKeyInfo.Copy directly, and Equals calls their Equals
        ''' directly. Assigning Nothing through either property makes both calls fail.
        ''' </summary>
        Private myValidity As New CCertificateInfValidity
        Private mySubject As String = ""
        Private mySubjectPublicKeyInfo As New CSubjectPublicKeyInfo
        Private mySignatureAlgorithm As String = ""
        Private mySignatureValue As String = ""

#End Region

#Region " プロパティ "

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

        Public Property Validity() As CCertificateInfValidity
            Get
                Return Me.myValidity
            End Get
            Set(ByVal Value As CCertificateInfValidity)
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

        Public Property SubjectPublicKeyInfo() As CSubjectPublicKeyInfo
            Get
                Return Me.mySubjectPublicKeyInfo
            End Get
            Set(ByVal Value As CSubjectPublicKeyInfo)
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

#Region " メソッド "

        ''' <summary>
        ''' Strings are assigned by reference. That is enough because .NET strings are immutable and
        ''' a later set on either object only replaces its own reference.
        ''' </summary>
        Public Function Copy() As CTbsCertificateInf
            Dim retObj As New CTbsCertificateInf
            With retObj
                .Version = Version
                .SerialNumber = SerialNumber
                .Signature = Signature
                .Issuer = Issuer
                ' The nested objects are taken through their own Copy instead of being assigned,
                ' so this record does not hand its Validity and SubjectPublicKeyInfo instances to
                ' the new one.
                .Validity = Validity.Copy
                .Subject = Subject
                .SubjectPublicKeyInfo = SubjectPublicKeyInfo.Copy
                .SignatureAlgorithm = SignatureAlgorithm
                .SignatureValue = SignatureValue
            End With

            Return retObj

        End Function

        ''' <summary>
        ''' Uses ordinal, case-sensitive String.Equals, so an Issuer of "ABC" against "abc" returns
        ''' False. objInfo must not be Nothing because the With block reads its members at once.
        ''' This is an overload and not an override of Object.Equals, so hashing and list lookups
        ''' still compare by reference.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean

            With objInfo
                If Not Version.Equals(.Version) Then
                    Return False
                End If
                If Not SerialNumber.Equals(.SerialNumber) Then
                    Return False
                End If
                If Not Signature.Equals(.Signature) Then
                    Return False
                End If
                If Not Issuer.Equals(.Issuer) Then
                    Return False
                End If
                ' What counts as equal for the two nested objects is decided by their own Equals
                ' methods, not here.
                If Not Validity.Equals(.Validity) Then
                    Return False
                End If
                If Not Subject.Equals(.Subject) Then
                    Return False
                End If
                If Not SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) Then
                    Return False
                End If
                If Not SignatureAlgorithm.Equals(.SignatureAlgorithm) Then
                    Return False
                End If
                If Not SignatureValue.Equals(.SignatureValue) Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class

End Namespace
