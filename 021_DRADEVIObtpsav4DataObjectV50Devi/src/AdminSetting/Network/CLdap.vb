' Holds the LDAP network settings as one XML type: an enable flag kept as text, the number of the
' default server, and a server list written as unqualified Server elements. Copy builds a new
' instance and takes a copy of the server list from the list itself, so the copy does not share
' the list with the source. Equals compares the two text fields with String.Equals, then leaves
' the list comparison to the list's own Equals. IsEnable is a Boolean view over the same text as
' Enable and is left out of the XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlType(TypeName:="Ldap")> _
    Public Class CLdap

        ''' <summary>
        ''' This class does not check it, so nothing here limits how many entries ServerList holds.
        ''' </summary>
        Public Const LDAPServerList_MAX As Integer = 5 ' Number of servers to be registered.

        ''' <summary>
        ''' Server numbers are text, in the same form as DefaultServer, whose default "1" equals
        ''' LdapServer1.
        ''' </summary>
        Public Const LdapServer1 As String = "1" 'Ldap Server No.1
        Public Const LdapServer2 As String = "2" 'Ldap Server No.2
        Public Const LdapServer3 As String = "3" 'Ldap Server No.3
        Public Const LdapServer4 As String = "4" 'Ldap Server No.4
        Public Const LdapServer5 As String = "5" 'Ldap Server No.5

        ''' <summary>
        ''' Kept as text so the XML carries it as written. IsEnable reads it with CBool, so text
        ''' other than a Boolean literal such as "True" or "False" makes that getter throw.
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Private myDefaultServer As String = "1"
        Public Property DefaultServer() As String
            Get
                Return Me.myDefaultServer
            End Get
            Set(ByVal Value As String)
                Me.myDefaultServer = Value
            End Set
        End Property
        Private myServerList As New CLDAPServerList
        <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        <XmlArrayItem("Server", GetType(CLdapServer), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ServerList() As CLDAPServerList
            Get
                Return Me.myServerList
            End Get
            Set(ByVal Value As CLDAPServerList)
                Me.myServerList = Value
            End Set
        End Property

        ''' <summary>CLdap</summary>
        Public Sub New()

        End Sub

#Region "Copy"
        ''' <summary>Copy</summary>
        Public Function Copy() As CLdap

            Dim objInfo As New CLdap

            With objInfo
                .Enable = Me.Enable
                .DefaultServer = Me.DefaultServer
                ' DirectCast throws if the object returned by the list's Copy is not a
                ' CLDAPServerList.
                .ServerList = DirectCast(Me.ServerList.Copy(), CLDAPServerList)

            End With

            Copy = objInfo

            objInfo = Nothing

        End Function
#End Region

#Region "Original Overloaded Functions"
        ''' <summary>Equals</summary>
        Public Overloads Function Equals(ByVal objInfo As CLdap) As Boolean

            ' objInfo, and this instance's Enable and DefaultServer, must not be Nothing, or the
            ' calls below throw. The first mismatch returns False.
            With objInfo

                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                'DefaultServer
                If Not Me.DefaultServer.Equals(.DefaultServer) Then
                    Return False
                End If

                'ServerList
                If Not Me.ServerList.Equals(.ServerList) Then
                    Return False
                End If

            End With

            objInfo = Nothing

            Return True

        End Function
#End Region

#Region "Cast Methods"
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CStr in the setter writes "True" or "False", which CBool reads back to the same
                ' value.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = CStr(Value)
            End Set
        End Property
#End Region

    End Class

End Namespace
