' Holds the LDAP send settings as data for XmlSerializer, written under the type name Ldap: an
' enable flag stored as "True"/"False" text, which server is the default, and the server list.
' DefaultServer holds one of the five codes "1" to "5" from the LdapServer constants and starts at
' "1"; its setter accepts any string. Copy and Equals cover the same three properties, with the
' server list duplicated through its own Copy.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' LDAP送信クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="Ldap")> _
    Public Class CLdap
        ''' <summary>
        ''' Starts as "False" so IsEnable can convert it with CType; text that is neither a Boolean
        ''' word nor a number would make IsEnable throw.
        ''' </summary>
        Private myEnable As String = False.ToString
        ''' <summary>
        ''' Holds a server code as text, not a number, so "1" and "01" are different values to
        ''' Equals.
        ''' </summary>
        Private myDefaultServer As String = LdapServer1

        ''' <summary>
        ''' LDAPの最大数
        ''' </summary>
        Public Const LDAPServerList_MAX As Integer = 5
        ''' <summary>
        ''' サーバー1(Default)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LdapServer1 As String = "1"
        ''' <summary>
        ''' サーバー2
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LdapServer2 As String = "2"
        ''' <summary>
        ''' サーバー3
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LdapServer3 As String = "3"
        ''' <summary>
        ''' サーバー4
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LdapServer4 As String = "4"
        ''' <summary>
        ''' サーバー5
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LdapServer5 As String = "5"

        ''' <summary>
        ''' LDAP送信設定
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' デフォルトサーバー
        ''' </summary>
        Public Property DefaultServer() As String
            Get
                Return myDefaultServer
            End Get
            Set(ByVal value As String)
                myDefaultServer = value
            End Set
        End Property
        ''' <summary>
        ''' LDAPサーバーリスト
        ''' </summary>
        <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        <XmlArrayItem(Type:=GetType(Parameter.CLdapServer), ElementName:="Server", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ServerList() As Parameter.CLDAPServerList
            Get
                Return myServerList
            End Get
            Set(ByVal value As Parameter.CLDAPServerList)
                myServerList = value
            End Set
        End Property
        ''' <summary>
        ''' Created with the instance so ServerList is not Nothing by default; the XmlArray
        ''' attributes on ServerList make the serializer write a wrapper element holding one
        ''' unqualified Server element per CLdapServer item.
        ''' </summary>
        Dim myServerList As New Parameter.CLDAPServerList

        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLdap
            ' Enable and DefaultServer are immutable strings and are assigned directly; the server
            ' list goes through its own Copy so the new instance does not get the same list
            ' reference.
            Dim ret As New CLdap()
            With ret
                .Enable = Me.Enable
                .DefaultServer = Me.DefaultServer
                .ServerList = Me.ServerList.Copy
            End With
            Return ret
        End Function

        ''' <summary>
        ''' 比較処理の実装。
        ''' </summary>
        ''' <param name="objInfo">比較対象の情報</param>
        ''' <returns>True：同値、False：非同値</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CLdap) As Boolean
            ' Ordinal, case-sensitive comparison that stops at the first difference; a Nothing
            ' objInfo throws NullReferenceException, and so does a Nothing property on this side.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.DefaultServer.Equals(.DefaultServer) Then Return False
                If Not Me.ServerList.Equals(.ServerList) Then Return False
                Return True
            End With
        End Function

        ''' <summary>
        ''' LDAP送信設定
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' CType reads "True"/"False" in any case and numeric text by zero or non-zero;
                ' other text throws InvalidCastException. The setter stores "True" or "False".
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property

    End Class
End Namespace
