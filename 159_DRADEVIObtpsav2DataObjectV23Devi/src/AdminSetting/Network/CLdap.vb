Imports System.Xml.Serialization

Namespace AdminSetting.Network

''' <summary>
''' Network Setting LDAP Class
''' </summary>
<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Network")> _
Public Class CLdap

    ''' <summary>
    ''' LDAPServerListNX[bN
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LDAPServerList_MAX As Integer = 5

    ''' <summary>
    ''' Default ServerɎg
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LdapServer1 As String = "1"
    ''' <summary>
    ''' Default ServerɎg
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LdapServer2 As String = "2"
    ''' <summary>
    ''' Default ServerɎg
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LdapServer3 As String = "3"
    ''' <summary>
    ''' Default ServerɎg
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LdapServer4 As String = "4"
    ''' <summary>
    ''' Default ServerɎg
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LdapServer5 As String = "5"

    ''' <summary>
    ''' LDAPL/  (1byte)   
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>1byte</remarks>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property
    ''' <summary>
    ''' Starts as "False" so that IsEnable can convert it with CBool before anything is assigned.
    ''' </summary>
    Private myEnable As String = "False" '(m)1byte

    ''' <summary>
    ''' Default Server(1byte) 1:LDAP Server1 2:LDAP Server2 3:LDAP Server3 4:LDAP Server4 5:LDAP Server5
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>1byte</remarks>
    Public Property DefaultServer() As String
        Get
            Return myDefaultServer
        End Get
        Set(ByVal Value As String)
            ' The setter does not check the value, so callers are expected to assign one of the
            ' LdapServer constants.
            myDefaultServer = Value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to LdapServer1, that is "1". The LdapServer constants run from "1" to "5", matching
    ''' LDAPServerList_MAX of 5.
    ''' </summary>
    Private myDefaultServer As String = LdapServer1 '(m)1byte

    ''' <summary>
    ''' LDAP Server 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ServerList() As Parameter.CLDAPServerList
        Get
            Return myServerList
        End Get
        Set(ByVal Value As Parameter.CLDAPServerList)
            myServerList = Value
        End Set
    End Property
    ''' <summary>
    ''' The class starts with its own server list, so ServerList is never Nothing after
    ''' construction. Copy and Equals both dereference it.
    ''' </summary>
    Private myServerList As New Parameter.CLDAPServerList


    ''' <summary>
    ''' R[
    ''' </summary>
    ''' <returns>R[yCV</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Function Copy() As CLdap
        Dim objInfo As New CLdap
        With objInfo
            .Enable = Me.Enable
            .DefaultServer = Me.DefaultServer
            ' ServerList goes through its own Copy, so the copy does not share server entries with
            ' this instance.
            .ServerList = Me.ServerList.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' f[^r
    ''' </summary>
    ''' <returns>
    ''' True : ΏۃI[Ft@CX    
    ''' False : Ώۃ}~}ti[X{t@lg񂠂   
    ''' </returns>
    ''' <remarks> </remarks>
    ''' <history>
    ''' </history>
    Public Function Equals(ByVal objInfo As CLdap) As Boolean

        ' Overloads Object.Equals, so objInfo must not be Nothing. DefaultServer is compared as
        ' text, so "1" and "01" differ. ServerList is compared through its own Equals.
        With objInfo

            'ʃv
            If Me.Enable.Equals(.Enable) = False Then
                Return (False)
            End If
            If Me.DefaultServer.Equals(.DefaultServer) = False Then
                Return (False)
            End If
            If Me.ServerList.Equals(.ServerList) = False Then
                Return (False)
            End If

        End With

        Return (True)

    End Function

    ''' <summary>
    ''' Enable as Boolean
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' XmlIgnore keeps Enable as the only serialized form. Text that CBool cannot convert
            ' throws InvalidCastException.
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            myEnable = CStr(Value)
        End Set
    End Property

End Class

End Namespace
