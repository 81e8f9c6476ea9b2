' Models the to-be-signed part of a device certificate as a serializable record, most of it text
' fields plus two nested objects for the validity period and the subject's public key details.
' Every string starts out empty and both nested objects are created with the instance, so a fresh
' object never has a Nothing member. Copy assigns the strings directly and calls Copy on the two
' nested objects. Equals walks the members in declaration order and stops at the first mismatch,
' with the nested objects deciding their own equality.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminInfo.Certificate

Namespace AdminInfo
    ''' <summary>
    ''' デバイス証明書クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo")> _
    Public Class CTbsCertificateInf

#Region "プロパティ"

        ''' <summary>証明書版数情報</summary>
        Private myVersion As String = ""
        ''' <summary>証明書版数情報</summary>
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal value As String)
                myVersion = value
            End Set
        End Property

        ''' <summary>証明書シリアル番号情報</summary>
        Private mySerialNumber As String = ""
        ''' <summary>証明書シリアル番号情報</summary>
        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal value As String)
                mySerialNumber = value
            End Set
        End Property

        ''' <summary>署名アルゴリズム情報</summary>
        Private mySignature As String = ""
        ''' <summary>署名アルゴリズム情報</summary>
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal value As String)
                mySignature = value
            End Set
        End Property

        ''' <summary>証明書発行者情報</summary>
        Private myIssuer As String = ""
        ''' <summary>証明書発行者情報</summary>
        Public Property Issuer() As String
            Get
                Return myIssuer
            End Get
            Set(ByVal value As String)
                myIssuer = value
            End Set
        End Property

        ''' <summary>証明書有効期間</summary>
        Private myValidity As New CCertificateInfValidity
        ''' <summary>証明書有効期間</summary>
        Public Property Validity() As CCertificateInfValidity
            Get
                Return myValidity
            End Get
            Set(ByVal value As CCertificateInfValidity)
                myValidity = value
            End Set
        End Property

        ''' <summary>証明書固有情報</summary>
        Private mySubject As String = ""
        ''' <summary>証明書固有情報</summary>
        Public Property Subject() As String
            Get
                Return mySubject
            End Get
            Set(ByVal value As String)
                mySubject = value
            End Set
        End Property

        ''' <summary>サブジェクト固有の公開鍵アルゴリズム情報</summary>
        Private mySubjectPublicKeyInfo As New CSubjectPublicKeyInfo
        ''' <summary>サブジェクト固有の公開鍵アルゴリズム情報</summary>
        Public Property SubjectPublicKeyInfo() As CSubjectPublicKeyInfo
            Get
                Return mySubjectPublicKeyInfo
            End Get
            Set(ByVal value As CSubjectPublicKeyInfo)
                mySubjectPublicKeyInfo = value
            End Set
        End Property

        ''' <summary>証明書署名アルゴリズム情報</summary>
        Private mySignatureAlgorithm As String = ""
        ''' <summary>証明書署名アルゴリズム情報</summary>
        Public Property SignatureAlgorithm() As String
            Get
                Return mySignatureAlgorithm
            End Get
            Set(ByVal value As String)
                mySignatureAlgorithm = value
            End Set
        End Property

        ''' <summary>証明書署名値情報</summary>
        Private mySignatureValue As String = ""
        ''' <summary>証明書署名値情報</summary>
        Public Property SignatureValue() As String
            Get
                Return mySignatureValue
            End Get
            Set(ByVal value As String)
                mySignatureValue = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

#End Region

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTbsCertificateInf
            ' The new instance already owns its own Validity and SubjectPublicKeyInfo objects; the
            ' assignments below replace them with copies of the source's.
            Dim myObj As New CTbsCertificateInf
            With myObj
                ' String members are assigned directly: strings are immutable, so sharing the
                ' reference cannot let a later change to one certificate show up in the other.
                .Version = Me.Version
                .SerialNumber = Me.SerialNumber
                .Signature = Me.Signature
                .Issuer = Me.Issuer
                ' Validity and SubjectPublicKeyInfo are reference types, so they go through their
                ' own Copy; a plain assignment would leave both certificates pointing at one
                ' object. Both must be non-Nothing here.
                .Validity = Me.Validity.Copy
                .Subject = Me.Subject
                .SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy
                .SignatureAlgorithm = Me.SignatureAlgorithm
                .SignatureValue = Me.SignatureValue
            End With
            Copy = myObj
            myObj = Nothing
        End Function


        ''' <summary>
        ''' オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            ' objInfo must be set, since the With block dereferences it on the very first check.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "ABC" and "abc" count as
                ' different values; a Nothing on this object's side throws, while a Nothing on
                ' objInfo's side just yields False.
                If Me.Version.Equals(.Version) = False Then Return False
                If Me.SerialNumber.Equals(.SerialNumber) = False Then Return False
                If Me.Signature.Equals(.Signature) = False Then Return False
                If Me.Issuer.Equals(.Issuer) = False Then Return False
                ' The nested members are compared through their own Equals, so their rule for a
                ' match decides this step and the public key step below.
                If Me.Validity.Equals(.Validity) = False Then Return False
                If Me.Subject.Equals(.Subject) = False Then Return False
                If Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) = False Then Return False
                If Me.SignatureAlgorithm.Equals(.SignatureAlgorithm) = False Then Return False
                If Me.SignatureValue.Equals(.SignatureValue) = False Then Return False
            End With
            ' Reached only when all nine members matched; any mismatch above has already returned
            ' False.
            Equals = True
        End Function

#End Region

    End Class
End Namespace
