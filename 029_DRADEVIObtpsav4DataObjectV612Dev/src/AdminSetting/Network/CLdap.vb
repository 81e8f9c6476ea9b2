' Holds LDAP lookup settings as an XML-serializable object named Ldap. It keeps an enable flag as
' "True"/"False" text, the number of the default server, which address view is shown first, and
' the server list. The constructor gives each member a non-null default, which Copy and Equals
' need because they call into every member. The server list is serialized as an unqualified array
' of Server elements, and Copy clones it through its own Copy. XmlIgnore Boolean views translate
' the stored texts: IsEnable through CBool and CStr, and three IsDefaultDisp properties that
' behave as one choice among Fax, Email and Ifax.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' LdapDataObects
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Ldap")> _
    Public Class CLdap

        ''' -----------------------------------------------------------------------------
        ''' Project	 : DataObject
        ''' Class	 : Ldap
        ''' 
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ContensDataObects
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------

#Region "CONST"
        ''' <summary>
        ''' The server limit is five, matching the five server-number texts below; nothing here
        ''' stops DefaultServer or the list from going past it.
        ''' </summary>
        Public Const LDAPServerList_MAX As Integer = 5


        ''' <summary>
        ''' Server-number texts for DefaultServer; the constructor selects server "1".
        ''' </summary>
        Public Const LdapServer1 As String = "1"

        ''' <summary>
        ''' LdapServer2
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LdapServer2 As String = "2"

        ''' <summary>
        ''' LdapServer3
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LdapServer3 As String = "3"

        ''' <summary>
        ''' LdapServer4
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LdapServer4 As String = "4"

        ''' <summary>
        ''' LdapServer5
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LdapServer5 As String = "5"

        ''' <summary>
        ''' The three texts that DefaultDisplay can take through the IsDefaultDisp properties; the
        ''' constructor picks Email.
        ''' </summary>
        Public Const DefaultDisplay_Fax As String = "Fax"
        Public Const DefaultDisplay_Email As String = "Email"
        Public Const DefaultDisplay_Ifax As String = "Ifax"

#End Region

#Region "constructor"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub New()
            MyBase.New()

            ' Starts as the text "False" so IsEnable can convert it with CBool straight away.
            myEnable = "False"
            myDefaultServer = LdapServer1
            myDefaultDisplay = DefaultDisplay_Email
            ' The server list starts as a new list object rather than Nothing, because Copy and
            ' Equals call into it.
            myServerList = New Parameter.CLDAPServerList()

        End Sub


#End Region

#Region "method"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CLdap
            ' Copies the three text members directly, since strings are immutable, and the server
            ' list through its own Copy so the clone does not share it.
            Dim objInfo As New CLdap
            With objInfo
                .Enable = Me.Enable
                .DefaultServer = Me.DefaultServer
                .DefaultDisplay = Me.DefaultDisplay
                .ServerList = Me.ServerList.Copy()
            End With

            Return objInfo
        End Function


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CLdap) As Boolean
            ' Returns False at the first member that differs, checking them in Copy's order.
            ' objInfo and each member here must be non-null. Texts compare exactly, so "Email" and
            ' "email" differ.
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (Me.DefaultServer.Equals(.DefaultServer)) Then
                    Return False
                End If
                If Not (Me.DefaultDisplay.Equals(.DefaultDisplay)) Then
                    Return False
                End If
                If Not (Me.ServerList.Equals(.ServerList)) Then
                    Return False
                End If
            End With
            Return True

        End Function
#End Region

#Region "Property"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myEnable As String
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' DefaultServer
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myDefaultServer As String
        Public Property DefaultServer() As String
            Get
                Return myDefaultServer
            End Get
            Set(ByVal value As String)
                myDefaultServer = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' DefaultDisplay
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myDefaultDisplay As String
        Public Property DefaultDisplay() As String
            Get
                Return myDefaultDisplay
            End Get
            Set(ByVal value As String)
                myDefaultDisplay = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ServerList
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myServerList As Parameter.CLDAPServerList
        ''' <summary>
        ''' Maps the list to an XML array whose items are elements named Server of type CLdapServer,
        ''' with both the array and its items written in unqualified form, without the namespace.
        ''' </summary>
        <XmlArray(Form:=Schema.XmlSchemaForm.Unqualified)> _
        <XmlArrayItem(ElementName:="Server", Type:=GetType(Parameter.CLdapServer), Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Property ServerList() As Parameter.CLDAPServerList
            Get
                Return myServerList
            End Get
            Set(ByVal value As Parameter.CLDAPServerList)
                myServerList = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool maps "True"/"False" text to the Boolean; text such as "On" that is neither
                ' a boolean word nor a number raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes back "True" or "False", matching the constructor's spelling.
                myEnable = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDefaultDispFax() As Boolean
            Get
                ' True only when the stored text is exactly "Fax"; if DefaultDisplay is Nothing,
                ' this call throws.
                Return myDefaultDisplay.Equals(DefaultDisplay_Fax)
            End Get
            Set(ByVal value As Boolean)
                ' Setting False does nothing, because the choice moves only when another option is
                ' set True. Example: with "Email" stored, IsDefaultDispFax = False leaves "Email",
                ' while IsDefaultDispFax = True stores "Fax" and IsDefaultDispEmail then reads
                ' False.
                If value Then
                    myDefaultDisplay = DefaultDisplay_Fax
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDefaultDispEmail() As Boolean
            Get
                ' Same exact-text test, against "Email".
                Return myDefaultDisplay.Equals(DefaultDisplay_Email)
            End Get
            Set(ByVal value As Boolean)
                ' Only True changes the choice, as with the Fax option.
                If value Then
                    myDefaultDisplay = DefaultDisplay_Email
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDefaultDispIfax() As Boolean
            Get
                ' Same exact-text test, against "Ifax".
                Return myDefaultDisplay.Equals(DefaultDisplay_Ifax)
            End Get
            Set(ByVal value As Boolean)
                ' Because all three setters overwrite one field with three distinct texts, at most
                ' one of the three getters can be True at a time.
                If value Then
                    myDefaultDisplay = DefaultDisplay_Ifax
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
