' Holds LDAP settings: an enable flag, which of up to five servers is the default, and a nested
' Parameter.CLDAPServerList. The default server is kept as the text "1" to "5", matching the
' LdapServer constants. Copy and Equals treat it as plain text alongside the list.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
    'DataObjectV30.Device.AdminSetting.Network.CLdap()
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
Public Class CLdap
        '必須情報＊＊＊
        'Enable
        'DefaultServer          Unknown
        'ServerList	Parameter.CLDAPServerList
        Private myEnable As String = "False"                ' string (Unknown)
        ''' <summary>
        ''' Any string is accepted. Nothing here checks that it is one of the LdapServer values or
        ''' within the list size, so DefaultServer = "6" is stored as is.
        ''' </summary>
        Private myDefaultServer As String = "1"             '1～5	Unknown
        Private myServerList As New Parameter.CLDAPServerList

        ''' <summary>
        ''' Setting DefaultServer = LdapServer3 stores "3". Using these constants rather than
        ''' literals avoids spellings such as "03", which Equals would treat as a different server.
        ''' </summary>
        Public Const LDAPServerList_MAX As Integer = 5
        Public Const LdapServer1 As String = "1"
        Public Const LdapServer2 As String = "2"
        Public Const LdapServer3 As String = "3"
        Public Const LdapServer4 As String = "4"
        Public Const LdapServer5 As String = "5"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property DefaultServer() As String
            Get
                Return myDefaultServer
            End Get
            Set(ByVal Value As String)
                myDefaultServer = Value
            End Set
        End Property
        Public Property ServerList() As Parameter.CLDAPServerList
            Get
                Return myServerList
            End Get
            Set(ByVal Value As Parameter.CLDAPServerList)
                myServerList = Value
            End Set
        End Property

        Public Function Copy() As CLdap
            Dim ld As New CLdap
            With ld
                .Enable = Enable
                .DefaultServer = DefaultServer
                .ServerList = ServerList.Copy
            End With
            Return ld
        End Function

        Public Function Equals(ByVal objInfo As CLdap) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not DefaultServer.Equals(.DefaultServer) Then Return False
                If Not ServerList.Equals(.ServerList) Then Return False
            End With
            Return True
        End Function
        ''' <summary>
        ''' Kept out of the XML. Reading it converts Enable with CType, so the default "False" gives
        ''' False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
