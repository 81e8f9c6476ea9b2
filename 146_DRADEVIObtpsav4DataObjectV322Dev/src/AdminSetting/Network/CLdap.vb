' Holds LDAP settings for XML serialization under the type name Ldap: an enable flag, the key of
' the default server and a list of server entries. Copy and Equals treat the two strings by value
' and handle the list through its own Copy and Equals. IsEnable gives a Boolean view of the enable
' string and is not itself serialized.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' LdapFAUcenter o[oʐMv f[^
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Ldap")> _
    Public Class CLdap

        ''' <summary>
        ''' Defaults to "False", so IsEnable reads False on a new instance.
        ''' </summary>
        Private myEnable As String = Boolean.FalseString
        ''' <summary>
        ''' Ldap @\Lm
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Starts as LdapServer1, "1", a constant declared further down, which VB allows. Five
        ''' constants run from "1" to "5", matching LDAPServerList_MAX of 5, but the setter accepts
        ''' any string.
        ''' </summary>
        Private myDefaultServer As String = LdapServer1
        ''' <summary>
        ''' |[gԍ
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property DefaultServer() As String
            Get
                Return myDefaultServer
            End Get
            Set(ByVal value As String)
                myDefaultServer = value
            End Set
        End Property


        ''' <summary>
        ''' The XmlArray attributes write the list unqualified, with each item element named Server
        ''' and typed CLdapServer. Changing those attributes changes the element names in the
        ''' produced XML.
        ''' </summary>
        Private myServerList As New CLDAPServerList
        ''' <summary>
        ''' T[o[oʐMݒ
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        <XmlArrayItem(Type:=GetType(CLdapServer), _
            ElementName:="Server", _
            Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ServerList() As CLDAPServerList
            Get
                Return myServerList
            End Get
            Set(ByVal value As CLDAPServerList)
                myServerList = value
            End Set
        End Property

        ''' <summary>
        ''' LDAPoʐM^Cv
        ''' T[o[^Cv1
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LdapServer1 As String = "1"
        ''' <summary>
        ''' LDAPoʐM^Cv
        ''' T[o[^Cv2
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LdapServer2 As String = "2"

        ''' <summary>
        ''' LDAPoʐM^Cv
        ''' T[o[^Cv3
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LdapServer3 As String = "3"
        ''' <summary>
        ''' LDAPoʐM^Cv
        ''' T[o[^Cv4
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LdapServer4 As String = "4"

        ''' <summary>
        ''' LDAPoʐM^Cv
        ''' T[o[^Cv5
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LdapServer5 As String = "5"
        ''' <summary>
        ''' LDAPT[o[o^o
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LDAPServerList_MAX As Integer = 5


        ''' <summary>
        ''' Rs[MɎgpB
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CLdap
            ' DefaultServer is copied as text, while the server list is taken from its own Copy
            ' rather than sharing the reference.
            Dim obj As New CLdap()
            With obj
                .Enable = Enable
                .DefaultServer = DefaultServer
                .ServerList = ServerList.Copy()
            End With
            Return obj
        End Function
        ''' <summary>
        ''' Rs[Ƀf[^r
        ''' </summary>
        ''' <param name="objInfo">URq</param>
        ''' <returns>`True:Rs[     False:Rs[mGȂ</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CLdap) As Boolean
            ' This is an overload for CLdap arguments, not an override of Object.Equals. A Nothing
            ' argument throws at the first member read, and the string fields are compared
            ' ordinally.
            With objInfo
                ' Checks Enable, then DefaultServer, then the list's own Equals, and stops at the
                ' first difference.
                If Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf DefaultServer.Equals(.DefaultServer) = False Then
                    Return False
                ElseIf ServerList.Equals(.ServerList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' System.Boolean 
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' Throws InvalidCastException if Enable holds text CBool cannot convert. Values
                ' written through the setter read back as "True" or "False".
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property
    End Class
End Namespace
