Namespace UserAuth.Parameter
''' <summary>
''' ディレクトリサーバーユーザークラス
''' </summary>
<Xml.Serialization.XmlType(TypeName:="LdapUser")> _
Public Class CLdapUser
#Region "constants"
    Private Const COMMON_ON As String = "On"
    Private Const COMMON_OFF As String = "Off"
#End Region

#Region "variable"
    ''' <summary>ユーザー</summary>
    Private myUser As String
    ''' <summary>パスワード</summary>
    Private myPassword As String
    ''' <summary>ドメイン名</summary>
    Private myDomainName As String
#End Region

#Region "public property"
    ''' <summary>ユーザー</summary>
    Public Property User() As String
        Get
            Return myUser
        End Get
        Set(ByVal Value As String)
            myUser = Value
        End Set
    End Property
    ''' <summary>パスワード</summary>
    Public Property Password() As String
        Get
            Return myPassword
        End Get
        Set(ByVal Value As String)
            myPassword = Value
        End Set
    End Property
    ''' <summary>ドメイン名</summary>
    Public Property DomainName() As String
        Get
            Return myDomainName
        End Get
        Set(ByVal Value As String)
            myDomainName = Value
        End Set
    End Property
#End Region

#Region "constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' All three start empty, not Nothing, because Equals calls String.Equals on each.
        myUser = ""
        myPassword = ""
        myDomainName = ""
    End Sub
#End Region

#Region "public methods"
    ''' <summary>
    ''' 複製を作成する
    ''' </summary>
    ''' <returns>複製</returns>
    Public Function Copy() As CLdapUser
        Dim target As New CLdapUser
        With target
            .User = User
            ' The password string goes into the duplicate unchanged.
            .Password = Password
            .DomainName = DomainName
        End With
        Return target
    End Function

    ''' <summary>
    ''' オブジェクトの値比較
    ''' </summary>
    Public Function Equals(ByVal objInfo As CLdapUser) As Boolean
        ' objInfo must not be Nothing. Matching is exact and case-sensitive, so "Admin" differs
        ' from "admin". It includes Password, so the same user and domain with another password is
        ' unequal.
        With objInfo
            If Not User.Equals(.User) Then Return False
            If Not Password.Equals(.Password) Then Return False
            If Not DomainName.Equals(.DomainName) Then Return False
        End With
        Return True
    End Function
#End Region
End Class
End Namespace
