' Holds certificate data as XML-serializable string records: a validity period with a start and an
' end stamp, and the details of a subject public key. Every field in both classes is a string that
' starts empty. Each class has a Copy that moves every field to a new instance and an Equals
' overload that compares the fields one by one with ordinal string equality. The validity class
' also joins its two stamps into a single colon-separated term.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
    ''' <summary>
    ''' 証明書の適用期間
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity

        ''' <summary>
        ''' A public parameterless constructor lets XmlSerializer create the instance while it reads
        ''' XML.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Starts as an empty string, so a fresh instance can be compared in Equals and joined in
        ''' GetTerm with no Nothing check; mynotAfter follows the same rule.
        ''' </summary>
        Private mynotBefore As String = ""

        ''' <summary>
        ''' 証明書の有効期限開始(YYMMDDHHMMSSZの形で表記)
        ''' </summary>
        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal Value As String)
                mynotBefore = Value
            End Set
        End Property

        Private mynotAfter As String = ""

        ''' <summary>
        ''' 証明書の有効期限終了(YYMMDDHHMMSSZの形で表記)
        ''' </summary>
        Public Property notAfter() As String
            Get
                Return mynotAfter
            End Get
            Set(ByVal Value As String)
                mynotAfter = Value
            End Set
        End Property

        ''' <summary>
        '''   コピーメソッド
        ''' </summary>
        Public Function Copy() As CCertificateInfValidity
            'CertificateInfoの複写を作成

            Dim vd As New CCertificateInfValidity

            ' Strings are immutable, so copying the references gives the new instance independent
            ' values for both stamps.
            With vd
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With

            Copy = vd
        End Function

        ''' <summary>
        '''   比較メソッド
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            'オブジェクトが等しいかどうか調べる

            With objInfo
                ' String.Equals is ordinal and case-sensitive, so two stamps match only when their
                ' text is identical. The argument must not be Nothing.
                If Not Me.notBefore.Equals(.notBefore) Then Return False
                If Not Me.notAfter.Equals(.notAfter) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' 証明書期間を取得
        ''' </summary>
        Public Function GetTerm() As String

            ' Reads the backing fields and joins them with a colon; for example, notBefore "A" and
            ' notAfter "B" give "A:B".
            GetTerm = Me.mynotBefore & ":" & Me.mynotAfter
        End Function
    End Class

    ''' <summary>
    ''' 公開鍵情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo

        ''' <summary>
        ''' The parameterless constructor is there for XmlSerializer, as in the validity class.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' All five fields of this class start as empty strings, so Copy and Equals can use them
        ''' with no Nothing check.
        ''' </summary>
        Private myAlgorithm As String = ""

        ''' <summary>
        ''' 公開鍵で使用する暗号アルゴリズム
        ''' </summary>
        Public Property Algorithm() As String
            Get
                Return myAlgorithm
            End Get
            Set(ByVal Value As String)
                myAlgorithm = Value
            End Set
        End Property

        Private mySubjectPublicKey As String = ""

        ''' <summary>
        ''' 公開鍵(Base64エンコード)
        ''' </summary>
        Public Property SubjectPublicKey() As String
            Get
                Return mySubjectPublicKey
            End Get
            Set(ByVal Value As String)
                mySubjectPublicKey = Value
            End Set
        End Property

        Private myIssuerUniqueID As String = ""

        ''' <summary>
        ''' X.509準拠の発行者固有の識別子
        ''' </summary>
        Public Property IssuerUniqueID() As String
            Get
                Return myIssuerUniqueID
            End Get
            Set(ByVal Value As String)
                myIssuerUniqueID = Value
            End Set
        End Property

        Private mySubjectUniqueID As String = ""

        ''' <summary>
        ''' X.509準拠のサブジェクト固有の識別子
        ''' </summary>
        Public Property SubjectUniqueID() As String
            Get
                Return mySubjectUniqueID
            End Get
            Set(ByVal Value As String)
                mySubjectUniqueID = Value
            End Set
        End Property

        Private myExtension As String = ""

        ''' <summary>
        ''' X.509準拠の拡張領域(収納する情報は定義されていないため未定)
        ''' </summary>
        Public Property Extension() As String
            Get
                Return myExtension
            End Get
            Set(ByVal Value As String)
                myExtension = Value
            End Set
        End Property

        ''' <summary>
        '''   コピーメソッド
        ''' </summary>
        Public Function Copy() As CSubjectPublicKeyInfo
            'CertificateInfoの複写を作成

            Dim pk As New CSubjectPublicKeyInfo

            ' All five values are strings, so plain assignment gives the new instance its own
            ' values, and the order of the assignments does not matter.
            With pk
                .Algorithm = Me.Algorithm
                .SubjectPublicKey = Me.SubjectPublicKey
                .IssuerUniqueID = Me.IssuerUniqueID
                .SubjectUniqueID = Me.SubjectUniqueID
                .Extension = Me.Extension
            End With

            Copy = pk
        End Function

        ''' <summary>
        '''   比較メソッド
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            'オブジェクトが等しいかどうか調べる

            With objInfo
                ' Fields are checked in declaration order and the first mismatch returns False, so
                ' the key text is compared only after the algorithm names match.
                If Not Me.Algorithm.Equals(.Algorithm) Then Return False
                If Not Me.SubjectPublicKey.Equals(.SubjectPublicKey) Then Return False
                If Not Me.IssuerUniqueID.Equals(.IssuerUniqueID) Then Return False
                If Not Me.SubjectUniqueID.Equals(.SubjectUniqueID) Then Return False
                If Not Me.Extension.Equals(.Extension) Then Return False
            End With

            Return True
        End Function

    End Class
End Namespace
