' Carries the to-be-signed part of a certificate for XML serialization: plain text fields plus two
' nested objects, the validity period and the subject public key info. Copy builds a new instance
' field by field and hands the nested objects to their own Copy. Equals compares every field in
' declaration order and stops at the first mismatch. All text fields start as empty strings and
' the nested objects start as new instances, so both methods work on a freshly constructed object.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo

<Xml.Serialization.XmlType(Namespace:=("DataObjectV515s.Device.AdminInfo"))> _
Public Class CTbsCertificateInf
    ''' <summary>
    ''' Text fields start as the empty string rather than Nothing because Equals calls String.Equals
    ''' on them directly; a property set to Nothing makes Equals raise an exception.
    ''' </summary>
    Private myVersion As String = ""
    Private mySerialNumber As String = ""
    Private mySignature As String = ""
    Private myIssuer As String = ""
    ''' <summary>
    ''' The nested objects are created up front so that a new instance has something for Copy and
    ''' Equals to call.
    ''' </summary>
    Private myValidity As New Certificate.CCertificateInfValidity
    Private mySubject As String = ""
    Private mySubjectPublicKeyInfo As New Certificate.CSubjectPublicKeyInfo
    Private mySignatureAlgorithm As String = ""
    Private mySignatureValue As String = ""
    ''' <summary>
    ''' プロパティ
    ''' </summary>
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
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    Public Function Copy() As CTbsCertificateInf
        ' Strings cannot be changed in place, so assigning them shares nothing mutable; only
        ' Validity and SubjectPublicKeyInfo are passed through their own Copy, and how independent
        ' they are depends on those methods.
        Dim strCopy As New CTbsCertificateInf
        With strCopy
            ' The unqualified names on the right read this instance's properties, not strCopy's,
            ' because With only applies to members written with a leading dot.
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
        Return strCopy
    End Function

    ''' <summary>
    ''' 構成要素の比較を行う.
    ''' </summary>
    ''' <returns>True:一致  False:不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
        Dim info As CTbsCertificateInf
        info = CType(objInfo, CTbsCertificateInf)
        ' 各プロパティの比較を行う
        If Not (Version.Equals(info.Version)) Then
            Return False
        End If
        If Not (Me.SerialNumber.Equals(info.SerialNumber)) Then
            Return False
        End If
        If Not (Me.Signature.Equals(info.Signature)) Then
            Return False
        End If
        If Not (Me.Issuer.Equals(info.Issuer)) Then
            Return False
        End If
        If Not (Me.Validity.Equals(info.Validity)) Then
            Return False
        End If
        If Not (Me.Subject.Equals(info.Subject)) Then
            Return False
        End If
        If Not (Me.SubjectPublicKeyInfo.Equals(info.SubjectPublicKeyInfo)) Then
            Return False
        End If
        If Not (Me.SignatureAlgorithm.Equals(info.SignatureAlgorithm)) Then
            Return False
        End If
        If Not (Me.SignatureValue.Equals(info.SignatureValue)) Then
            Return False
        End If
        Return True
    End Function
End Class

End Namespace
