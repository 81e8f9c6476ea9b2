' Carries the fields of an X.509 certificate's to-be-signed part: seven of them as strings, plus
' two nested objects for the validity period and the subject public key info. Every string field
' starts as an empty string, and both nested objects are created with the instance. Copy and
' Equals handle the seven strings directly and pass the two nested objects to their own Copy and
' Equals.
Imports System.Xml.Serialization

Namespace AdminInfo


'
'   TBS 証明書情報
'   (/EQUIPMENT/MOP/get/response)
'
<XmlType(Namespace:="DataObjectV613.Device.AdminInfo")> Public Class CTbsCertificateInf

    Private myVersion As String = ""   ' X509 証明書のバージョン番号
    Private mySerialNumber As String = ""   ' X509 証明書のシリアル番号
    Private mySignature As String = ""   ' X509 証明書のシグネチャ識別子
    Private myIssuer As String = ""   ' X509 証明書のissuer-CA の識別名
    Private myValidity As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Certificate.CCertificateInfValidity   ' 証明書の有効期間情報
    Private mySubject As String = ""   ' X509 証明書の subject の識別名
    Private mySubjectPublicKeyInfo As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Certificate.CSubjectPublicKeyInfo   ' 証明書の公開鍵
    Private mySignatureAlgorithm As String = ""   ' X509 証明書のデジタルシグネチャに使われたアルゴリズム識別子
    Private mySignatureValue As String = ""   ' X509 証明書の発行者（証明書本文の ASN.1 表記を秘密鍵から暗号化）

    Public Property [Version]() As String
        Get
            Return myVersion
        End Get
        Set(ByVal Value As String)
            myVersion = Value
        End Set
    End Property

    Public Property [SerialNumber]() As String
        Get
            Return mySerialNumber
        End Get
        Set(ByVal Value As String)
            mySerialNumber = Value
        End Set
    End Property

    Public Property [Signature]() As String
        Get
            Return mySignature
        End Get
        Set(ByVal Value As String)
            mySignature = Value
        End Set
    End Property

    Public Property [Issuer]() As String
        Get
            Return myIssuer
        End Get
        Set(ByVal Value As String)
            myIssuer = Value
        End Set
    End Property

    ''' <summary>
    ''' Validity is created with the instance, so it is not Nothing unless a caller sets it so; Copy
    ''' and Equals both call members on it and depend on that.
    ''' </summary>
    Public Property [Validity]() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Certificate.CCertificateInfValidity
        Get
            Return myValidity
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Certificate.CCertificateInfValidity)
            myValidity = Value
        End Set
    End Property

    Public Property [Subject]() As String
        Get
            Return mySubject
        End Get
        Set(ByVal Value As String)
            mySubject = Value
        End Set
    End Property

    Public Property [SubjectPublicKeyInfo]() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Certificate.CSubjectPublicKeyInfo
        Get
            Return mySubjectPublicKeyInfo
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Certificate.CSubjectPublicKeyInfo)
            mySubjectPublicKeyInfo = Value
        End Set
    End Property

    Public Property [SignatureAlgorithm]() As String
        Get
            Return mySignatureAlgorithm
        End Get
        Set(ByVal Value As String)
            mySignatureAlgorithm = Value
        End Set
    End Property

    Public Property [SignatureValue]() As String
        Get
            Return mySignatureValue
        End Get
        Set(ByVal Value As String)
            mySignatureValue = Value
        End Set
    End Property

    ''' <summary>
    ''' The body is empty because the field initializers already give each string field an empty
    ''' value and create the two nested objects; XmlSerializer needs this public parameterless
    ''' constructor to create instances.
    ''' </summary>
    Public Sub New()
    End Sub

    '**************************************************************************
    '* ｺﾋﾟｰ ｺﾝｽﾄﾗｸﾀ
    '**************************************************************************
    Public Overloads Function Copy() As CTbsCertificateInf

        ' Strings are assigned, not duplicated, which is enough because .NET strings cannot
        ' change. Validity and SubjectPublicKeyInfo go through their own Copy instead of being
        ' shared by reference here, and either one being Nothing makes its Copy call throw.
        Return New CTbsCertificateInf() With {.Version = Me.Version, .SerialNumber = SerialNumber, .Signature = Signature, .Issuer = Issuer, .Validity = Validity.Copy(), .Subject = Subject, .SubjectPublicKeyInfo = SubjectPublicKeyInfo.Copy(), .SignatureAlgorithm = SignatureAlgorithm, .SignatureValue = SignatureValue}

    End Function

    '**************************************************************************
    '* 等価関数
    '**************************************************************************
    Public Overloads Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
        ' Fields are compared in declaration order, and the first difference returns False. For
        ' example, two certificates that differ only in SignatureValue pass eight checks and fail
        ' the ninth. String.Equals is ordinal and case-sensitive, so serial numbers 0A and 0a
        ' count as different. objInfo must not be Nothing, and each string property of this
        ' instance must be non-Nothing, because Equals is called on it.
        With objInfo
            If (Me.Version.Equals(.Version) = False) Then Return False
            If (SerialNumber.Equals(.SerialNumber) = False) Then Return False
            If (Signature.Equals(.Signature) = False) Then Return False
            If (Issuer.Equals(.Issuer) = False) Then Return False
            If (Validity.Equals(.Validity) = False) Then Return False
            If (Subject.Equals(.Subject) = False) Then Return False
            If (SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) = False) Then Return False
            If (SignatureAlgorithm.Equals(.SignatureAlgorithm) = False) Then Return False
            If (SignatureValue.Equals(.SignatureValue) = False) Then Return False
        End With

        Return True
    End Function

End Class

End Namespace
