' Keeps the LDAP settings as text so XmlSerializer can write them under an Ldap element, together
' with a nested server list. The Boolean properties marked XmlIgnore read and write the same
' private fields. Callers can therefore flip the enable flag or the Fax/Email choice without
' handling the stored text format. XmlSerializer builds the object through the constructor before
' setting the elements it finds, so the constructor defaults remain for any element missing from
' the XML. Copy and Equals both work field by field.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="Ldap")> _
    Public Class CLdap
        Private myEnable As String
        Private myDefaultServer As String
        Private myDefaultDisplay As String
        Private myServerList As Parameter.CLDAPServerList

        ''' <summary>
        ''' The server-number constants run from "1" up to this count, but the DefaultServer setter
        ''' stores any text without checking it against them.
        ''' </summary>
        Public Const LDAPServerList_MAX As Integer = 5
        Public Const LdapServer1 As String = "1"
        Public Const LdapServer2 As String = "2"
        Public Const LdapServer3 As String = "3"
        Public Const LdapServer4 As String = "4"
        Public Const LdapServer5 As String = "5"
        Public Const DefaultDisplay_Fax As String = "Fax"
        Public Const DefaultDisplay_Email As String = "Email"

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

        Public Property DefaultDisplay() As String
            Get
                Return myDefaultDisplay
            End Get
            Set(ByVal value As String)
                myDefaultDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' Writes a ServerList element whose children are each an unqualified Server element
        ''' holding a CLdapServer.
        ''' </summary>
        <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        <XmlArrayItem("Server", GetType(Parameter.CLdapServer), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ServerList() As Parameter.CLDAPServerList
            Get
                Return myServerList
            End Get
            Set(ByVal value As Parameter.CLDAPServerList)
                myServerList = value
            End Set
        End Property

        ''' <summary>
        ''' A new instance is disabled, uses server "1" with Email display, and has an empty list.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myDefaultServer = LdapServer1
            myDefaultDisplay = DefaultDisplay_Email
            myServerList = New Parameter.CLDAPServerList
        End Sub

        ''' <summary>
        ''' Strings are immutable, so they are shared as they are; the server list goes through its
        ''' own Copy instead of sharing the reference.
        ''' </summary>
        Public Function Copy() As CLdap
            Dim objInfo As New CLdap
            With objInfo
                .Enable = Me.Enable
                .DefaultServer = Me.DefaultServer
                .DefaultDisplay = Me.DefaultDisplay
                .ServerList = Me.ServerList.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Stops at the first differing field and compares text ordinally, so "false" and "False"
        ''' differ even though IsEnable reads both as False. objInfo and every field on both sides
        ''' must be non-null, or a NullReferenceException is thrown.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLdap) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.DefaultServer.Equals(.DefaultServer) = False Then Return False
                If Me.DefaultDisplay.Equals(.DefaultDisplay) = False Then Return False
                If Me.ServerList.Equals(.ServerList) = False Then Return False
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Implicit conversion reads "True"/"False" in any case, or a number where nonzero
                ' is True; any other text throws InvalidCastException. The setter stores "True" or
                ' "False".
                Return myEnable
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDefaultDispFax() As Boolean
            Get
                ' Matches only the exact text "Fax"; if DefaultDisplay holds any other text, both
                ' this and IsDefaultDispEmail read False.
                Return myDefaultDisplay.Equals(DefaultDisplay_Fax)
            End Get
            Set(ByVal value As Boolean)
                ' Setting False selects Email, so after either setter runs the two Is properties
                ' always read opposite values.
                If value = True Then
                    myDefaultDisplay = DefaultDisplay_Fax
                Else
                    myDefaultDisplay = DefaultDisplay_Email
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDefaultDispEmail() As Boolean
            Get
                Return myDefaultDisplay.Equals(DefaultDisplay_Email)
            End Get
            Set(ByVal value As Boolean)
                ' Mirrors IsDefaultDispFax: setting False selects Fax.
                If value = True Then
                    myDefaultDisplay = DefaultDisplay_Email
                Else
                    myDefaultDisplay = DefaultDisplay_Fax
                End If
            End Set
        End Property

    End Class
End Namespace
