' LDAP settings as XML-serializable data: an enable flag and a default-server value kept as text,
' plus a nested server list. The string constants "1" to "5" name the five server-list entries,
' which matches LDAPServerList_MAX. Copy and Equals work field by field and handle the list
' through its own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
  ''' <summary>
  ''' LDAP
  ''' </summary>
  <XmlTypeAttribute([Namespace]:="DataObjectV30B.Device.AdminSetting.Network")> _
  Public Class CLdap
    '''<summary>Enable</summary>
    Private myEnable As String
    Public Property Enable() As String
      Get
        Return Me.myEnable
      End Get
      Set(ByVal value As String)
        Me.myEnable = value
      End Set
    End Property

    '''<summary>Default Server</summary>
    Private myDefaultServer As String
    Public Property DefaultServer() As String
      Get
        Return Me.myDefaultServer
      End Get
      Set(ByVal value As String)
        Me.myDefaultServer = value
      End Set
    End Property

    '''<summary>LDAP Server List</summary>
    Private myServerList As Parameter.CLDAPServerList
    Public Property ServerList() As Parameter.CLDAPServerList
      Get
        Return Me.myServerList
      End Get
      Set(ByVal value As Parameter.CLDAPServerList)
        Me.myServerList = value
      End Set
    End Property

    '''<summary>LDAPのリスト数</summary>
    Public Const LDAPServerList_MAX As Integer = 5
    '''<summary>LDAPServerList項目（LDAPサーバー1）</summary>
    Public Const LdapServer1 As String = "1"
    '''<summary>LDAPServerList項目（LDAPサーバー2）</summary>
    Public Const LdapServer2 As String = "2"
    '''<summary>LDAPServerList項目（LDAPサーバー3）</summary>
    Public Const LdapServer3 As String = "3"
    '''<summary>LDAPServerList項目（LDAPサーバー4）</summary>
    Public Const LdapServer4 As String = "4"
    '''<summary>LDAPServerList項目（LDAPサーバー5）</summary>
    Public Const LdapServer5 As String = "5"

    '''<summary>コンストラクタ</summary>
    Public Sub New()
      myEnable = "False"
      ' The text "1" is the same value as LdapServer1; DefaultServer is not checked against the
      ' list or the constants when it is set.
      myDefaultServer = "1"
      ' The list is created here so that Copy and Equals can call ServerList members without a
      ' Nothing check.
      myServerList = New Parameter.CLDAPServerList
    End Sub

    '''<summary>ディープコピー用メソッド</summary>
    Public Function Copy() As CLdap
      Dim objCopy As New CLdap
      With objCopy
        .Enable = Me.Enable
        .DefaultServer = Me.DefaultServer
        ' The clone gets its server list from ServerList.Copy, not from this instance's reference.
        .ServerList = Me.ServerList.Copy
      End With

      Return objCopy
    End Function

    '''<summary>デープコピーされたオブジェクトの比較用メソッド</summary>
    Public Overloads Function Equals(ByVal objInfo As CLdap) As Boolean
      With objInfo
        If Me.Enable.Equals(.Enable) = False Then Return False
        ' DefaultServer is compared as text, so "1" and "01" count as different.
        If Me.DefaultServer.Equals(.DefaultServer) = False Then Return False
        If Me.ServerList.Equals(.ServerList) = False Then Return False
      End With

      Return True
    End Function

    '''<summary>Booleanで返すEnableプロパティ</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
      Get
        ' CBool throws InvalidCastException for text it cannot parse, such as "".
        Return CBool(myEnable)
      End Get
      Set(ByVal value As Boolean)
        myEnable = CStr(value)
      End Set
    End Property

  End Class

End Namespace
