' Holds LDAP lookup settings as an XML-serializable object: an enable switch as text, the default
' server number, the kind of address shown first, and a list of servers. The DefaultServer and
' DefaultDisplay defaults come from the LdapServer1 and DefaultDisplay_Email constants, but
' neither property checks later assignments. The XmlIgnore Boolean properties are views over the
' Enable and DefaultDisplay text, and the three display views act as a radio group. Copy and
' Equals cover the four serialized members in the same order.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' Ldapクラス
    ''' </summary>
    <XmlType(TypeName:="Ldap")> _
    Public Class CLdap

        ''' <summary>
        ''' Enable
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' DefaultServer
        ''' </summary>
        Private myDefaultServer As String = "1"
        ''' <summary>
        ''' DefaultDisplay
        ''' </summary>
        Private myDefaultDisplay As String = DefaultDisplay_Email
        ''' <summary>
        ''' ServerList
        ''' </summary>
        Private myServerList As CLDAPServerList = New CLDAPServerList

        ''' <summary>
        ''' LDAP 最大件数
        ''' </summary>
        Public Const LDAPServerList_MAX As Integer = 5

        ''' <summary>
        ''' LDAP サーバー 1
        ''' </summary>
        Public Const LdapServer1 As String = "1"
        ''' <summary>
        ''' LDAP サーバー 2
        ''' </summary>
        Public Const LdapServer2 As String = "2"
        ''' <summary>
        ''' LDAP サーバー 3
        ''' </summary>
        Public Const LdapServer3 As String = "3"
        ''' <summary>
        ''' LDAP サーバー 4
        ''' </summary>
        Public Const LdapServer4 As String = "4"
        ''' <summary>
        ''' LDAP サーバー 5
        ''' </summary>
        Public Const LdapServer5 As String = "5"

        ''' <summary>
        ''' FAX優先
        ''' </summary>
        Public Const DefaultDisplay_Fax As String = "Fax"
        ''' <summary>
        ''' Address優先
        ''' </summary>
        Public Const DefaultDisplay_Email As String = "Email"
        ''' <summary>
        ''' IFax優先
        ''' </summary>
        Public Const DefaultDisplay_Ifax As String = "Ifax"

        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                ' Returns the text unchanged; IsEnable reads it through CBool, so text such as
                ' "Yes" stored here makes IsEnable throw.
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' DefaultServer
        ''' </summary>
        Public Property DefaultServer() As String
            Get
                ' The default "1" equals LdapServer1. Any text is stored as given, with no check
                ' against LDAPServerList_MAX (5) or against the number of servers in ServerList.
                Return myDefaultServer
            End Get
            Set(ByVal value As String)
                myDefaultServer = value
            End Set
        End Property

        ''' <summary>
        ''' DefaultDisplay
        ''' </summary>
        Public Property DefaultDisplay() As String
            Get
                ' The stored text drives all three IsDefaultDisp* views, which compare it
                ' case-sensitively.
                Return myDefaultDisplay
            End Get
            Set(ByVal value As String)
                myDefaultDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' ServerList
        ''' </summary>
        <XmlArrayItem(ElementName:="Server", Type:=GetType(DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter.CLdapServer),
            Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        <XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ServerList() As CLDAPServerList
            Get
                ' Because of the XmlArray and XmlArrayItem attributes, XmlSerializer writes this
                ' list as a ServerList element whose items are Server elements of type
                ' CLdapServer, both without a namespace qualifier.
                Return myServerList
            End Get
            Set(ByVal value As CLDAPServerList)
                myServerList = value
            End Set
        End Property

        ''' <summary>
        ''' CLdap
        ''' </summary>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' オブジェクトの複製を作成する
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CLdap

            ' The new instance starts from the field defaults, and all four members are
            ' overwritten below.
            Dim objNew As New CLdap

            With objNew
                .Enable = Me.Enable
                .DefaultServer = Me.DefaultServer
                .DefaultDisplay = Me.DefaultDisplay
                ' The server list comes from its own Copy, so a Nothing list throws
                ' NullReferenceException here.
                .ServerList = Me.ServerList.Copy()
            End With

            Return objNew

        End Function

        ''' <summary>
        ''' このオブジェクトと比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致 False:不一致</returns>
        Public Function Equals(ByVal objInfo As CLdap) As Boolean

            ' objInfo and this instance's four members must not be Nothing. String comparisons are
            ' ordinal, and the first mismatch returns False.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.DefaultServer.Equals(.DefaultServer) Then
                    Return False
                End If
                If Not Me.DefaultDisplay.Equals(.DefaultDisplay) Then
                    Return False
                End If
                If Not Me.ServerList.Equals(.ServerList) Then
                    Return False
                End If
            End With

            Return True

        End Function

        ''' <summary>
        ''' Boolean値
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, or numeric text; empty or other
                ' text throws InvalidCastException. The setter writes "True" or "False" through
                ' CStr.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean値 FAX優先
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDefaultDispFax() As Boolean
            Get
                ' Throws NullReferenceException if DefaultDisplay was set to Nothing. The match is
                ' case-sensitive, so "fax" makes all three display views read False.
                Return myDefaultDisplay.Equals(DefaultDisplay_Fax)
            End Get
            Set(ByVal value As Boolean)
                ' Setting False is ignored, so clearing one option never leaves DefaultDisplay
                ' without a value; to switch, another option must be set True. For example, with
                ' "Email", setting IsDefaultDispFax to False keeps "Email", while setting it to
                ' True makes the text "Fax" and IsDefaultDispEmail then reads False.
                If value Then
                    myDefaultDisplay = DefaultDisplay_Fax
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean値 Address優先
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDefaultDispEmail() As Boolean
            Get
                Return myDefaultDisplay.Equals(DefaultDisplay_Email)
            End Get
            Set(ByVal value As Boolean)
                ' As with the Fax view, only True takes effect, by writing DefaultDisplay_Email.
                If value Then
                    myDefaultDisplay = DefaultDisplay_Email
                End If
            End Set
        End Property

        ''' <summary>
        ''' Boolean値 IFax優先
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDefaultDispIfax() As Boolean
            Get
                Return myDefaultDisplay.Equals(DefaultDisplay_Ifax)
            End Get
            Set(ByVal value As Boolean)
                ' Only True takes effect, by writing DefaultDisplay_Ifax.
                If value Then
                    myDefaultDisplay = DefaultDisplay_Ifax
                End If
            End Set
        End Property

    End Class

End Namespace
