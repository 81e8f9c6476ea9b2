' Holds the public-key part of a certificate and the unique IDs and extension text as five
' strings. The constructor sets each to an empty string, and Copy transfers all five to a new
' instance. Equals compares them one by one in declaration order and returns False at the first
' difference. Nothing here parses or validates the key or algorithm text.
Namespace AdminInfo.Certificate

' CSubjectPublicKeyInfo クラス定義
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Certificate")> Public Class CSubjectPublicKeyInfo

#Region "プライベート変数"
    ''' <summary>
    ''' All five fields must stay non-Nothing on the instance whose Equals is called, because each
    ''' comparison calls String.Equals on this side.
    ''' </summary>
    Private myAlgorithm As String
    Private mySubjectPublicKey As String
    Private myIssuerUniqueID As String
    Private mySubjectUniqueID As String
    Private myExtension As String
#End Region

#Region "プロパティ"
    ''' <summary>SubjectPublicKeyInfo Algorithm</summary>
    Public Property Algorithm() As String
        Get
            Return myAlgorithm
        End Get
        Set(ByVal Value As String)
            myAlgorithm = Value
        End Set
    End Property

    ''' <summary>SubjectPublicKeyInfo SubjectPublicKey</summary>
    Public Property SubjectPublicKey() As String
        Get
            Return mySubjectPublicKey
        End Get
        Set(ByVal Value As String)
            mySubjectPublicKey = Value
        End Set
    End Property

    ''' <summary>IssuerUniqueID</summary>
    Public Property IssuerUniqueID() As String
        Get
            Return myIssuerUniqueID
        End Get
        Set(ByVal Value As String)
            myIssuerUniqueID = Value
        End Set
    End Property

    ''' <summary>SubjectUniqueID</summary>
    Public Property SubjectUniqueID() As String
        Get
            Return mySubjectUniqueID
        End Get
        Set(ByVal Value As String)
            mySubjectUniqueID = Value
        End Set
    End Property

    ''' <summary>Extension</summary>
    Public Property Extension() As String
        Get
            Return myExtension
        End Get
        Set(ByVal Value As String)
            myExtension = Value
        End Set
    End Property
#End Region

#Region "コンストラクター(CSubjectPublicKeyInfo)"
    ''' <summary>コンストラクター</summary>
    Public Sub New()
        myAlgorithm = ""
        mySubjectPublicKey = ""
        myIssuerUniqueID = ""
        mySubjectUniqueID = ""
        myExtension = ""
    End Sub
#End Region

#Region "パブリックメソッド"
    ' オペレータ＝のオーバーロードをできないのでメソッドとして代用 
    ''' <summary>インスタンスが保有するデータをコピーしたインスタンスを生成します</summary>
    ''' <returns>コピーが生成したインスタンス</returns>
    Public Function Copy() As CSubjectPublicKeyInfo
        ' Copying string references is enough because strings are immutable, so changing one
        ' object's field later does not affect the other.
        Dim objCopy As New CSubjectPublicKeyInfo()
        With objCopy
            .Algorithm = Algorithm
            .SubjectPublicKey = SubjectPublicKey
            .IssuerUniqueID = IssuerUniqueID
            .SubjectUniqueID = SubjectUniqueID
            .Extension = Extension
        End With
        Return objCopy
    End Function

    ''' <summary>比較用イコールメソッド</summary>
    ''' <returns>True==一致、False==不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean

        With objInfo
            ' The match is ordinal and case sensitive, so keys that differ only in letter case or
            ' whitespace compare as different. objInfo itself must not be Nothing, while a Nothing
            ' field on objInfo makes that check return False.
            If Not Algorithm.Equals(.Algorithm) Then Return False
            If Not SubjectPublicKey.Equals(.SubjectPublicKey) Then Return False
            If Not IssuerUniqueID.Equals(.IssuerUniqueID) Then Return False
            If Not SubjectUniqueID.Equals(.SubjectUniqueID) Then Return False
            If Not Extension.Equals(.Extension) Then Return False
        End With
        Return True
    End Function

#End Region

End Class

End Namespace
