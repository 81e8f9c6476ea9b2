' Holds the LDAP settings of a device as an XML-serializable object: an enable flag, which
' numbered server is the default, which address type is displayed by default, and the server list.
' The string properties are what the XML carries; the Boolean Is properties are XmlIgnore views
' over the same fields. Copy and Equals walk the same four fields and delegate the server list to
' its own Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlType(TypeName:="Ldap")>
    Public Class CLdap

#Region " Const "
        Public Const LDAPServerList_MAX As Integer = 5
        ''' <summary>DefaultServer LdapServer1</summary>
        Public Const LdapServer1 As String = "1"
        ''' <summary>DefaultServer LdapServer2</summary>
        Public Const LdapServer2 As String = "2"
        ''' <summary>DefaultServer LdapServer3</summary>
        Public Const LdapServer3 As String = "3"
        ''' <summary>DefaultServer LdapServer4</summary>
        Public Const LdapServer4 As String = "4"
        ''' <summary>DefaultServer LdapServer5</summary>
        Public Const LdapServer5 As String = "5"
        ''' <summary>DefaultDisplay Fax</summary>
        Public Const DefaultDisplay_Fax As String = "Fax"
        ''' <summary>DefaultDisplay Email</summary>
        Public Const DefaultDisplay_Email As String = "Email"
        ''' <summary>DefaultDisplay iFax</summary>
        Public Const DefaultDisplay_Ifax As String = "Ifax"
#End Region

#Region "Variable"

        Private myEnable As String = "False"
        ''' <summary>
        ''' Defaults to server "1" with Email display. DefaultServer is free text and is not checked
        ''' against the numbered constants.
        ''' </summary>
        Private myDefaultServer As String = LdapServer1
        Private myDefaultDisplay As String = DefaultDisplay_Email
        Private myServerList As CLDAPServerList = New CLDAPServerList()

#End Region

#Region "Eigenschaft"

        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        Public Property DefaultServer() As String
            Set(ByVal value As String)
                myDefaultServer = value
            End Set
            Get
                Return myDefaultServer
            End Get
        End Property

        Public Property DefaultDisplay() As String
            Set(ByVal value As String)
                myDefaultDisplay = value
            End Set
            Get
                Return myDefaultDisplay
            End Get
        End Property

        ''' <summary>
        ''' Serializes the list as an unqualified array element whose entries are Server elements of
        ''' type CLdapServer.
        ''' </summary>
        <XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
         XmlArrayItem("Server", GetType(CLdapServer), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ServerList() As CLDAPServerList
            Set(ByVal value As CLDAPServerList)
                myServerList = value
            End Set
            Get
                Return myServerList
            End Get
        End Property
#End Region

#Region "Methoden"

        ''' <summary>
        ''' Strings are assigned directly. The server list is set to what its own Copy returns
        ''' rather than to this instance's list.
        ''' </summary>
        Public Function Copy() As CLdap

            Dim rtn As CLdap = New CLdap()
            With rtn

                .Enable = Enable
                .DefaultServer = DefaultServer
                .DefaultDisplay = DefaultDisplay
                .ServerList = ServerList.Copy()

            End With

            Return rtn
        End Function

        ''' <summary>
        ''' Stops at the first mismatch, comparing strings ordinally and case-sensitively. A Nothing
        ''' argument or a Nothing field throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLdap) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not DefaultServer.Equals(.DefaultServer) Then
                    Return False
                End If
                If Not DefaultDisplay.Equals(.DefaultDisplay) Then
                    Return False
                End If
                If Not ServerList.Equals(.ServerList) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

#Region "IENABLE"
        ''' <summary>
        ''' Stores "True" or "False" through CStr and reads through CBool. Any Enable text CBool
        ''' cannot parse, such as "On", makes the getter throw InvalidCastException.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
            Get
                Return CBool(myEnable)
            End Get
        End Property
#End Region

#Region "ISDEFAULTDISPFAX"
        ''' <summary>
        ''' Setting True selects Fax, but setting False changes nothing, so clearing a choice means
        ''' setting another Is property to True. The getter compares case-sensitively, so "fax"
        ''' reads False here and in the other two views.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDefaultDispFax() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    myDefaultDisplay = DefaultDisplay_Fax
                End If
            End Set
            Get
                Return myDefaultDisplay.Equals(DefaultDisplay_Fax)
            End Get
        End Property
#End Region

#Region "ISDEFAULTDISPEMAIL"
        ''' <summary>
        ''' Works like IsDefaultDispFax for the Email text. Email is also the default, so a new
        ''' instance reads True here and False in the other two views.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDefaultDispEmail() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    myDefaultDisplay = DefaultDisplay_Email
                End If
            End Set
            Get
                Return myDefaultDisplay.Equals(DefaultDisplay_Email)
            End Get
        End Property
#End Region

#Region "ISDEFAULTDISPIFAX"
        ''' <summary>
        ''' Works like IsDefaultDispFax for the Ifax text. For example, setting IsDefaultDispIfax to
        ''' True and then IsDefaultDispFax to False leaves DefaultDisplay as "Ifax".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDefaultDispIfax() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    myDefaultDisplay = DefaultDisplay_Ifax
                End If
            End Set
            Get
                Return myDefaultDisplay.Equals(DefaultDisplay_Ifax)
            End Get
        End Property
#End Region

    End Class
End Namespace
