' Holds LDAP settings: an enable flag kept as text that defaults to "False", the number of the
' preferred server kept as text that defaults to "1", and a nested server list. The constants name
' the preferred-server values "1" to "5", which match the maximum of 5 list entries. Copy assigns
' the two strings and takes the list from its own Copy. The typed Equals compares enable,
' preferred server and list in that order. IsEnable is a Boolean view of the enable text and is
' excluded from XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' [Ldap]プロトコール情報
    ''' </summary>
    ''' <remarks>[Ldap]機種能力用</remarks>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CLdap

#Region "Define"
        ''' <summary>[Ldap]設定リスト</summary>
        Private myServerList As Parameter.CLDAPServerList

        ''' <summary>[Ldap]設定 最大数</summary>
        Public Const LDAPServerList_MAX As Integer = 5
        ''' <summary>優先LDAPサーバ 1</summary>
        Public Const LdapServer1 As String = "1"
        ''' <summary>優先LDAPサーバ 2</summary>
        Public Const LdapServer2 As String = "2"
        ''' <summary>優先LDAPサーバ 3</summary>
        Public Const LdapServer3 As String = "3"
        ''' <summary>優先LDAPサーバ 4</summary>
        Public Const LdapServer4 As String = "4"
        ''' <summary>優先LDAPサーバ 5</summary>
        Public Const LdapServer5 As String = "5"
#End Region

#Region "Constructor"
        Public Sub New()
            ' Creates the server list so that Copy and Equals can call into it on a new instance.
            myServerList = New Parameter.CLDAPServerList
        End Sub
#End Region
#Region "Method"
        ''' <summary>
        ''' The returned instance has its own server list, made by the list's Copy, so entries are
        ''' not shared with this instance.
        ''' </summary>
        Public Function Copy() As CLdap
            Dim newObj As New CLdap
            With newObj
                .Enable = Me.Enable
                ' The preferred server is copied as text, so a value outside "1" to "5" carries
                ' over unchanged.
                .DefaultServer = Me.DefaultServer
                .ServerList = Me.ServerList.Copy()
            End With
            Copy = newObj
        End Function

        ''' <summary>
        ''' Typed overload for CLdap arguments; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLdap) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                ' Compared as text: "1" and "01" are treated as different preferred servers.
                If Not DefaultServer.Equals(.DefaultServer) Then Return False
                ' The list comparison is delegated to the server-list type's Equals.
                If Not ServerList.Equals(.ServerList) Then Return False
            End With
            Equals = True
        End Function
#End Region

#Region "Property"
        ''' <summary>[Ldap]プロトコーの有効状態を設定</summary>
        Private myEnable As String = "False"

        ''' <summary>[Ldap]優先LDAPサーバの設定</summary>
        Private myDefaultServer As String = "1"

        ''' <summary>
        ''' [Ldap]プロトコーの有効状態を設定
        ''' </summary>
        ''' <value>有効状態</value>
        ''' <returns>有効状態</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>[Ldap]優先LDAPサーバを設定</summary>
        ''' <value>[Ldap]優先LDAPサーバを設定</value>
        ''' <returns>[Ldap]優先LDAPサーバを取得</returns>
        Public Property DefaultServer() As String
            Get
                ' Holds one of the values named by LdapServer1 to LdapServer5 by convention; the
                ' setter stores any text without checking it against those constants or the list
                ' size.
                Return myDefaultServer
            End Get
            Set(ByVal Value As String)
                myDefaultServer = Value
            End Set
        End Property

        ''' <summary>[Ldap]設定を設定</summary>
        ''' <value>[Ldap]設定リスト</value>
        ''' <returns>[Ldap]設定リスト</returns>
        Public Property ServerList() As Parameter.CLDAPServerList
            Get
                Return myServerList
            End Get
            Set(ByVal Value As Parameter.CLDAPServerList)
                myServerList = Value
            End Set
        End Property
#End Region

#Region "非公開プロパティ"
        ''' <summary>
        ''' [Ldap]プロトコーの有効状態を設定
        ''' </summary>
        ''' <value>有効状態</value>
        ''' <returns>有効状態</returns>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' Accepts the Boolean words in any case or numeric text; other text raises
                ' InvalidCastException, while the default "False" returns False.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CType(Value, String)
            End Set
        End Property
#End Region

    End Class
End Namespace
