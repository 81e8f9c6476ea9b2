' Defines two string-only value holders for certificate data. One is a validity period with start
' and end values; the other is subject public-key info with algorithm, key, two unique IDs and an
' extension. Each constructor fills every string so that no member starts as Nothing. That keeps
' Copy's assignments and Equals' String.Equals calls working on freshly built instances. Copy
' returns a new instance that shares no mutable state with the source. Equals compares members in
' declaration order with ordinal, case-sensitive String.Equals and returns False at the first
' difference. GetTerm joins the two validity bounds into one display string.
Imports System.Xml.Serialization
Namespace AdminInfo.Certificate

    ''' <summary>
    '''  Certificate情報 Validity定義
    ''' </summary>
    <XmlType(Namespace:="DataObjectV42.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity
        'myVersion = (0からのシリアル番号：使用しない)
        'mySerial = (証明書シリアル番号：使用しない)
        'mySignature = (証明書署名アルゴリズム：使用しない)
        'myIssuer = (発行者：使用しない)

        ''' <summary>有効期限開始を取得または設定します</summary>
        Private mynotBefore As String
        ''' <summary>
        ''' The value is held as text only. Nothing here parses it or checks that it comes before
        ''' notAfter; Equals and GetTerm use the raw string.
        ''' </summary>
        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal Value As String)
                mynotBefore = Value
            End Set
        End Property

        ''' <summary>有効期限終了を取得または設定します</summary>
        Private mynotAfter As String
        Public Property notAfter() As String
            Get
                Return mynotAfter
            End Get
            Set(ByVal Value As String)
                mynotAfter = Value
            End Set
        End Property

        ''' <summary>
        '''　Sets Members and Instance
        ''' </summary>
        Public Sub New()
            ' Starting both bounds as strings rather than Nothing lets Equals call
            ' notBefore.Equals on a fresh instance without failing. It also supplies the
            ' parameterless constructor XmlSerializer needs.
            mynotBefore = ""
            mynotAfter = ""
        End Sub

        ''' <summary>
        ''' オブジェクトのデータをコピーした別オブジェクトを返す(新規に生成される)
        ''' </summary>
        ''' <returns>Copy Object</returns>
        Public Function Copy() As CCertificateInfValidity
            ' Both members are immutable strings, so plain assignment makes the result fully
            ' independent of Me.
            Dim retCCertificateInfValidity As CCertificateInfValidity = New CCertificateInfValidity()
            With retCCertificateInfValidity
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With
            Return retCCertificateInfValidity
        End Function

        ''' <summary>
        ''' 全てのデータが等しい場合、同じインスタンスで有ればTrue、異なればFalseを返す
        ''' </summary>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            With objInfo
                ' The comparison is ordinal, so a notBefore of "abc" against "ABC" returns False
                ' here, and notAfter is never read.
                If Not Me.notBefore.Equals(.notBefore) Then
                    Return False
                End If
                If Not Me.notAfter.Equals(.notAfter) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' 情報有効期限(日付)を文字列で取得します
        ''' </summary>
        Public Function GetTerm() As String
            ' Concatenates the raw strings around a spaced hyphen: notBefore "X" and notAfter "Y"
            ' give "X - Y". The & operator treats a Nothing member as an empty string, so this
            ' call does not throw.
            Return mynotBefore & " - " & mynotAfter
        End Function


    End Class

    ''' <summary>
    '''  Certificate情報 SubjectPublicKeyInfo定義
    ''' </summary>
    <XmlType(Namespace:="DataObjectV42.Device.AdminInfo.Certificate")> _
    Public Class CSubjectPublicKeyInfo

        ''' <summary>アルゴリズム情報を取得または設定します</summary>
        Private myAlgorithm As String
        Public Property Algorithm() As String
            Get
                Return myAlgorithm
            End Get
            Set(ByVal Value As String)
                myAlgorithm = Value
            End Set
        End Property

        ''' <summary>暗号鍵を取得または設定します</summary>
        Private mySubjectPublicKey As String
        Public Property SubjectPublicKey() As String
            Get
                Return mySubjectPublicKey
            End Get
            Set(ByVal Value As String)
                mySubjectPublicKey = Value
            End Set
        End Property

        ''' <summary>発行者IDを取得または設定します</summary>
        Private myIssuerUniqueID As String
        Public Property IssuerUniqueID() As String
            Get
                Return myIssuerUniqueID
            End Get
            Set(ByVal Value As String)
                myIssuerUniqueID = Value
            End Set
        End Property

        ''' <summary>公開鍵の所有者IDを取得または設定します</summary>
        Private mySubjectUniqueID As String
        Public Property SubjectUniqueID() As String
            Get
                Return mySubjectUniqueID
            End Get
            Set(ByVal Value As String)
                mySubjectUniqueID = Value
            End Set
        End Property

        ''' <summary>拡張領域を取得または設定します</summary>
        Private myExtension As String
        Public Property Extension() As String
            Get
                Return myExtension
            End Get
            Set(ByVal Value As String)
                myExtension = Value
            End Set
        End Property

        ''' <summary>
        '''　Sets Members and Instance
        ''' </summary>
        Public Sub New()
            ' All five members start as strings so that Equals can call String.Equals on each
            ' without a null check.
            myAlgorithm = ""
            mySubjectPublicKey = ""
            myIssuerUniqueID = ""
            mySubjectUniqueID = ""
            myExtension = ""
        End Sub

        ''' <summary>
        ''' オブジェクトのデータをコピーした別オブジェクトを返す(新規に生成される)
        ''' </summary>
        ''' <returns>Copy Object</returns>
        Public Function Copy() As CSubjectPublicKeyInfo
            ' Five string assignments are enough for a full copy, because strings cannot be
            ' changed in place.
            Dim retCSubjectPublicKeyInfo As CSubjectPublicKeyInfo = New CSubjectPublicKeyInfo()
            With retCSubjectPublicKeyInfo
                .Algorithm = Me.Algorithm
                .SubjectPublicKey = Me.SubjectPublicKey
                .IssuerUniqueID = Me.IssuerUniqueID
                .SubjectUniqueID = Me.SubjectUniqueID
                .Extension = Me.Extension
            End With
            Return retCSubjectPublicKeyInfo
        End Function

        ''' <summary>
        ''' 全てのデータが等しい場合、同じインスタンスで有ればTrue、異なればFalseを返す
        ''' </summary>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
            ' objInfo must not be Nothing. The members are compared from Algorithm through
            ' Extension, stopping at the first mismatch. For example, differing SubjectPublicKey
            ' values return False before either unique ID is read.
            With objInfo
                If Not Me.Algorithm.Equals(.Algorithm) Then
                    Return False
                End If
                If Not Me.SubjectPublicKey.Equals(.SubjectPublicKey) Then
                    Return False
                End If
                If Not Me.IssuerUniqueID.Equals(.IssuerUniqueID) Then
                    Return False
                End If
                If Not Me.SubjectUniqueID.Equals(.SubjectUniqueID) Then
                    Return False
                End If
                If Not Me.Extension.Equals(.Extension) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
