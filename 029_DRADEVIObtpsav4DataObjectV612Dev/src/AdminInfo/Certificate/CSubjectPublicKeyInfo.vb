' Holds a certificate's public key details as five plain strings: the algorithm identifier, the
' key itself, the issuer and subject unique IDs, and the extension text. None of them is decoded
' or checked. The constructor sets all five to empty strings. Copy and Equals depend on that,
' because they call String methods on each property without checking for Nothing. Copy moves every
' field into a new instance. Equals compares the fields one by one in declaration order and stops
' at the first difference.
Namespace AdminInfo.Certificate

    ''' <summary>
    ''' 公開鍵情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo

        ''' <summary>
        ''' 公開鍵アルゴリズム識別子
        ''' </summary>
        Private myAlgorithm As String
        ''' <summary>
        ''' 公開鍵情報
        ''' </summary>
        Private mySubjectPublicKey As String
        ''' <summary>
        ''' 発行者固有ID
        ''' </summary>
        Private myIssuerUniqueID As String
        ''' <summary>
        ''' 所有者固有ID
        ''' </summary>
        Private mySubjectUniqueID As String
        ''' <summary>
        ''' 機関拡張情報
        ''' </summary>
        Private myExtension As String

        ''' <summary>
        ''' 公開鍵アルゴリズム識別子の取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Algorithm() As String
            Get
                Return myAlgorithm
            End Get
            Set(ByVal Value As String)
                ' None of these setters checks format or Nothing. The constructor's empty-string
                ' defaults are what let Copy and Equals call methods on the values.
                myAlgorithm = Value
            End Set
        End Property
        ''' <summary>
        ''' 公開鍵情報の取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SubjectPublicKey() As String
            Get
                Return mySubjectPublicKey
            End Get
            Set(ByVal Value As String)
                ' The key is kept as whatever text the caller supplies. No encoding is applied
                ' here, so two encodings of the same key compare as different.
                mySubjectPublicKey = Value
            End Set
        End Property
        ''' <summary>
        ''' 発行者固有ID取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IssuerUniqueID() As String
            Get
                Return myIssuerUniqueID
            End Get
            Set(ByVal Value As String)
                myIssuerUniqueID = Value
            End Set
        End Property
        ''' <summary>
        ''' 所有者固有ID取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SubjectUniqueID() As String
            Get
                Return mySubjectUniqueID
            End Get
            Set(ByVal Value As String)
                mySubjectUniqueID = Value
            End Set
        End Property
        ''' <summary>
        ''' 機関拡張情報取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Extension() As String
            Get
                Return myExtension
            End Get
            Set(ByVal Value As String)
                myExtension = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every field starts as an empty string. A new instance can therefore be copied and
            ' compared straight away, and two new instances are equal.
            myAlgorithm = ""
            mySubjectPublicKey = ""
            myIssuerUniqueID = ""
            mySubjectUniqueID = ""
            myExtension = ""
        End Sub

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CSubjectPublicKeyInfo
            ' The copy gets the same string references. Because strings are immutable, later
            ' assignments on either object do not affect the other.
            Dim objCopy As New CSubjectPublicKeyInfo

            With objCopy
                .Algorithm = Me.Algorithm
                .SubjectPublicKey = Me.SubjectPublicKey
                .IssuerUniqueID = Me.IssuerUniqueID
                .SubjectUniqueID = Me.SubjectUniqueID
                .Extension = Me.Extension
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 同値比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            ' objInfo must not be Nothing; the first property read on it would throw
            ' NullReferenceException.
            With objInfo

                ' Each check uses ordinal, case-sensitive String.Equals. For example, an algorithm
                ' of "rsa" does not match "RSA".
                If Me.Algorithm.Equals(.Algorithm) = False Then Return False
                If Me.SubjectPublicKey.Equals(.SubjectPublicKey) = False Then Return False
                If Me.IssuerUniqueID.Equals(.IssuerUniqueID) = False Then Return False
                If Me.SubjectUniqueID.Equals(.SubjectUniqueID) = False Then Return False
                ' Extension is checked last. A difference only here still makes the result False,
                ' but only after the four earlier fields have matched.
                If Me.Extension.Equals(.Extension) = False Then Return False

            End With
            ' Reached only when all five strings match exactly.
            Return True
        End Function
    End Class

End Namespace
