' Carries the fields of a client certificate's to-be-signed portion. Seven of them are strings,
' while the validity period and the public-key information are Certificate sub-objects. Plain
' read/write properties let XmlSerializer map the class under the DataObjectV34.Device.AdminInfo
' namespace. The constructor sets every string to an empty string and creates both sub-objects, so
' Copy and Equals can call members on every field of a fresh or deserialized instance. Copy
' assigns the strings directly and duplicates the two sub-objects through their own Copy. Equals
' compares the nine fields in declaration order and stops at the first difference.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>クライアント証明書情報クラス</summary>
    <XmlTypeAttribute(Namespace:="DataObjectV34.Device.AdminInfo")> _
    Public Class CTbsCertificateInf

#Region " Declarations "
        ''' <summary>バージョン番号</summary>
        Private myVersion As String
        ''' <summary>シリアル番号</summary>
        Private mySerialNumber As String
        ''' <summary>署名情報</summary>
        Private mySignature As String
        ''' <summary>Issuer</summary>
        Private myIssuer As String
        ''' <summary>有効期間</summary>
        Private myValidity As Certificate.CCertificateInfValidity
        ''' <summary>Subject</summary>
        Private mySubject As String
        ''' <summary>公開鍵格納情報</summary>
        Private mySubjectPublicKeyInfo As Certificate.CSubjectPublicKeyInfo
        ''' <summary>署名アルゴリズム</summary>
        Private mySignatureAlgorithm As String
        ''' <summary>署名値</summary>
        Private mySignatureValue As String
#End Region

#Region " Public Properties "
        ''' <summary>バージョン番号を取得または設定します。</summary>
        ''' <value>バージョン番号(Version)</value>
        ''' <returns>バージョン番号を返します。</returns>
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal Value As String)
                myVersion = Value
            End Set
        End Property

        ''' <summary>シリアル番号を取得または設定します。</summary>
        ''' <value>シリアル番号(SerialNumber)</value>
        ''' <returns>シリアル番号を返します。</returns>
        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal Value As String)
                mySerialNumber = Value
            End Set
        End Property

        ''' <summary>署名情報を取得または設定します。</summary>
        ''' <value>署名情報(Signature)</value>
        ''' <returns>署名情報を返します。</returns>
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal Value As String)
                mySignature = Value
            End Set
        End Property

        ''' <summary>Issuerを取得または設定します。</summary>
        ''' <value>Issuer(Issuer)</value>
        ''' <returns>Issuerを返します。</returns>
        Public Property Issuer() As String
            Get
                Return myIssuer
            End Get
            Set(ByVal Value As String)
                myIssuer = Value
            End Set
        End Property

        ''' <summary>有効期間を取得または設定します。</summary>
        ''' <value>有効期間(Validity)</value>
        ''' <returns>有効期間を返します。</returns>
        Public Property Validity() As Certificate.CCertificateInfValidity
            Get
                Return myValidity
            End Get
            Set(ByVal Value As Certificate.CCertificateInfValidity)
                myValidity = Value
            End Set
        End Property

        ''' <summary>Subjectを取得または設定します。</summary>
        ''' <value>Subject(Subject)</value>
        ''' <returns>Subjectを返します。</returns>
        Public Property Subject() As String
            Get
                Return mySubject
            End Get
            Set(ByVal Value As String)
                mySubject = Value
            End Set
        End Property

        ''' <summary>公開鍵格納情報を取得または設定します。</summary>
        ''' <value>公開鍵格納情報(SubjectPublicKeyInfo)</value>
        ''' <returns>公開鍵格納情報を返します。</returns>
        Public Property SubjectPublicKeyInfo() As Certificate.CSubjectPublicKeyInfo
            Get
                Return mySubjectPublicKeyInfo
            End Get
            Set(ByVal Value As Certificate.CSubjectPublicKeyInfo)
                mySubjectPublicKeyInfo = Value
            End Set
        End Property

        ''' <summary>署名アルゴリズムを取得または設定します。</summary>
        ''' <value>署名アルゴリズム(SignatureAlgorithm)</value>
        ''' <returns>署名アルゴリズムを返します。</returns>
        Public Property SignatureAlgorithm() As String
            Get
                Return mySignatureAlgorithm
            End Get
            Set(ByVal Value As String)
                mySignatureAlgorithm = Value
            End Set
        End Property

        ''' <summary>署名値を取得または設定します。</summary>
        ''' <value>署名値(SignatureValue)</value>
        ''' <returns>署名値を返します。</returns>
        Public Property SignatureValue() As String
            Get
                Return mySignatureValue
            End Get
            Set(ByVal Value As String)
                mySignatureValue = Value
            End Set
        End Property
#End Region

#Region " Constructor "
        ''' <summary>
        ''' クライアント証明書情報のインスタンスを初期化します。
        ''' </summary>
        Public Sub New()
            'メンバの初期化
            myVersion = ""
            ' Strings start as empty strings rather than Nothing, because Equals calls
            ' String.Equals on each of this instance's fields and would throw on Nothing. When
            ' XmlSerializer builds the object, an element missing from the XML keeps this empty
            ' value.
            mySerialNumber = ""
            mySignature = ""
            myIssuer = ""
            ' Unlike the strings, the two object-typed fields need real instances, because Copy
            ' calls their Copy and Equals calls their Equals with no Nothing check.
            myValidity = New Certificate.CCertificateInfValidity
            mySubject = ""
            ' If a caller later assigns Nothing to SubjectPublicKeyInfo or Validity, the next Copy
            ' or Equals on this instance throws NullReferenceException.
            mySubjectPublicKeyInfo = New Certificate.CSubjectPublicKeyInfo
            mySignatureAlgorithm = ""
            mySignatureValue = ""
        End Sub
#End Region

#Region " Public Methods "
        ''' <summary>クライアント証明書情報のコピーを作成します。</summary>
        ''' <returns>クライアント証明書情報</returns>
        Public Function Copy() As CTbsCertificateInf
            ' The fresh instance already holds empty strings and new sub-objects, and the With
            ' block overwrites every one of them.
            Dim retInfo As New CTbsCertificateInf    'コピー先オブジェクト

            With retInfo
                'プロパティの値をコピー
                .Version = Me.Version
                ' Strings are immutable, so sharing the reference is enough. Setting a property on
                ' the copy later replaces its reference without touching the original.
                .SerialNumber = Me.SerialNumber
                .Signature = Me.Signature
                .Issuer = Me.Issuer
                ' The two object-typed fields go through their own Copy methods instead of sharing
                ' the original's instances.
                .Validity = Me.Validity.Copy
                .Subject = Me.Subject
                .SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy
                .SignatureAlgorithm = Me.SignatureAlgorithm
                .SignatureValue = Me.SignatureValue
            End With

            ' The result has the same nine values as this instance, so Equals between the two
            ' returns True as long as the sub-objects' Copy and Equals agree.
            Return retInfo
        End Function

        ''' <summary>
        ''' 同一オブジェクトかを判定する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        Public Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            ' objInfo must not be Nothing, because the With block reads its properties directly.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "abc" and "ABC" do not match. A
                ' Nothing on this instance's side throws, while a Nothing in objInfo only compares
                ' unequal.
                If Me.Version.Equals(.Version) = False Then
                    Return False
                End If
                If Me.SerialNumber.Equals(.SerialNumber) = False Then
                    Return False
                End If
                If Me.Signature.Equals(.Signature) = False Then
                    Return False
                End If
                If Me.Issuer.Equals(.Issuer) = False Then
                    Return False
                End If
                ' What counts as a matching validity period is decided by the Validity class's own
                ' Equals, not by string comparison.
                If Me.Validity.Equals(.Validity) = False Then
                    Return False
                End If
                If Me.Subject.Equals(.Subject) = False Then
                    Return False
                End If
                ' The public-key information is compared the same way, through its own Equals.
                If Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) = False Then
                    Return False
                End If
                If Me.SignatureAlgorithm.Equals(.SignatureAlgorithm) = False Then
                    Return False
                End If
                ' Fields are checked in declaration order. Once an earlier field differs, later
                ' ones are never read, so a Nothing in a later field cannot throw in that case.
                If Me.SignatureValue.Equals(.SignatureValue) = False Then
                    Return False
                End If
            End With
            ' Reached only when all nine fields matched.
            Return True
        End Function
#End Region
    End Class
End Namespace
