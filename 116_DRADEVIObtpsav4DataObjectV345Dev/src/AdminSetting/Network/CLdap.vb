' Holds the LDAP client setting, serialized as type Ldap: an on/off string, the identifier of the
' default server and a list of server entries. Fields get their values from initializers, so the
' empty constructor still yields Enable "False", DefaultServer "1" and a new server list object.
' Copy clones the list through its own Copy. The typed Equals compares the three members in order.
Imports System
Imports System.Collections.Generic
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' LDAP server setting
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Ldap")> _
    Public Class CLdap

#Region " Const definitions "

        ''' <summary>
        ''' Maximum server count and the five identifier strings for DefaultServer; only LdapServer1
        ''' is used in this class, as the default, and nothing here rejects other values.
        ''' </summary>
        Public Const LDAPServerList_MAX As Integer = 5

        Public Const LdapServer1 As String = "1"
        Public Const LdapServer2 As String = "2"
        Public Const LdapServer3 As String = "3"
        Public Const LdapServer4 As String = "4"
        Public Const LdapServer5 As String = "5"

#End Region

#Region " Member Variables "

        'members
        Private myEnable As String = "False"
        Private myDefaultServer As String = LdapServer1

#End Region

#Region " Properties "

        ''' <summary>LDAP Server</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property DefaultServer() As String
            Get
                Return myDefaultServer
            End Get
            Set(ByVal value As String)
                myDefaultServer = value
            End Set
        End Property

        ''' <summary>
        ''' Created by its initializer, so even the empty constructor leaves a list for Copy and
        ''' Equals to use. The XmlArray attributes write it as an unqualified wrapper element whose
        ''' items are unqualified Server elements of type CLdapServer.
        ''' </summary>
        Private myServerList As New Parameter.CLDAPServerList
        ''' <summary>
        ''' List of servers
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlArray(Form:=XmlSchemaForm.Unqualified), _
            XmlArrayItem(ElementName:="Server", Type:=GetType(Parameter.CLdapServer), Form:=XmlSchemaForm.Unqualified)> _
        Public Property ServerList() As Parameter.CLDAPServerList
            Get
                Return myServerList
            End Get
            Set(ByVal value As Parameter.CLDAPServerList)
                myServerList = value
            End Set
        End Property

#End Region

#Region " Constructor "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CLdap
            Dim content As New CLdap
            With content
                'パラメータ
                .Enable = Enable
                .DefaultServer = DefaultServer
                ' The list goes through its own Copy so edits to the clone's servers do not reach
                ' the original.
                .ServerList = ServerList.Copy
            End With
            Return content
        End Function

        ''' <summary>
        ''' Overload chosen only for a CLdap-typed argument; DefaultServer compares as exact text,
        ''' so "1" and " 1" differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLdap) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If DefaultServer.Equals(.DefaultServer) = False Then Return False
                If ServerList.Equals(.ServerList) = False Then Return False
            End With
            Return True
        End Function
#End Region

#Region " Obsolete Property "

        ''' <summary>
        '''  LDAP Server
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

#End Region

    End Class

End Namespace
