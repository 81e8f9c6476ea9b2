' Holds certificate data as plain strings plus two nested objects, one for validity and one for
' the subject public key, and can be serialized by XmlSerializer under the namespace set on the
' type. Every string field starts as an empty string and both nested objects are created at
' construction, so a default instance can be copied or compared without null checks. Copy produces
' a new instance, and Equals compares field by field in declared order, stopping at the first
' difference.
Namespace AdminInfo
#Region " CTbsCertificateInf "
''' <summary>
''' Class:CTbsCertificateInf
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.AdminInfo")> _
Public Class CTbsCertificateInf


    ''' <summary>
    ''' The empty-string defaults let Equals call String.Equals on this instance's fields. A field
    ''' later set to Nothing would make that call throw NullReferenceException.
    ''' </summary>
    Private myVersion As String = ""
    Private mySerialNumber As String = ""
    Private mySignature As String = ""
    Private myIssuer As String = ""
    Private myValidity As New Certificate.CCertificateInfValidity
    Private mySubject As String = ""
    Private mySubjectPublicKeyInfo As New Certificate.CSubjectPublicKeyInfo
    Private mySignatureAlgorithm As String = ""
    Private mySignatureValue As String = ""


    ' プロパティ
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


    ''' <summary>
    ''' This stays public and parameterless because XmlSerializer needs it to create instances when
    ''' reading XML. The field initializers run before its empty body.
    ''' </summary>
    Public Sub New()
    End Sub


    ' メソッド
    Public Function Copy() As CTbsCertificateInf
        ' Strings are assigned directly because .NET strings are immutable, so sharing them
        ' between instances is harmless. The two nested objects are instead passed through their
        ' own Copy methods rather than assigned by reference.
        Dim objTo As New CTbsCertificateInf
        With objTo
            .Version = Me.Version
            .SerialNumber = Me.SerialNumber
            .Signature = Me.Signature
            .Issuer = Me.Issuer
            .Validity = Me.Validity.Copy
            .Subject = Me.Subject
            .SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy
            .SignatureAlgorithm = Me.SignatureAlgorithm
            .SignatureValue = Me.SignatureValue
        End With
        Return objTo
    End Function
    ''' <summary>
    ''' The string checks use String.Equals, which is ordinal and case-sensitive, so "ABC" and "abc"
    ''' differ. A Nothing string on objInfo's side simply yields False, but objInfo itself must not
    ''' be Nothing because its members are read directly. Validity and SubjectPublicKeyInfo are
    ''' compared through their own Equals.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
        With objInfo
            If Me.Version.Equals(.Version) = False Then Return False
            If Me.SerialNumber.Equals(.SerialNumber) = False Then Return False
            If Me.Signature.Equals(.Signature) = False Then Return False
            If Me.Issuer.Equals(.Issuer) = False Then Return False
            If Me.Validity.Equals(.Validity) = False Then Return False
            If Me.Subject.Equals(.Subject) = False Then Return False
            If Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) = False Then Return False
            If Me.SignatureAlgorithm.Equals(.SignatureAlgorithm) = False Then Return False
            If Me.SignatureValue.Equals(.SignatureValue) = False Then Return False
        End With
        Return True
    End Function

End Class
#End Region
End Namespace
