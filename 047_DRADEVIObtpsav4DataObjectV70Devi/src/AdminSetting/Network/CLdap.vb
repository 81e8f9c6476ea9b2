' Holds LDAP directory settings for XML serialization under the element name "Ldap": an enable
' flag, which server number ("1" to "5") is the default, which of the Fax, Email or Ifax texts is
' the default display, and the server list itself. The list is created in the constructor,
' deep-copied by Copy and compared by Equals through its own members. Three XML-ignored Boolean
' properties present DefaultDisplay as switches of which at most one reads True.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType("Ldap")> _
    Public Class CLdap

#Region "constant"
        ''' <summary>
        ''' Server numbers are held as the texts "1" to "5" to match DefaultServer, which starts as
        ''' LdapServer1; the DefaultServer setter stores any text it is given.
        ''' </summary>
        Public Const LDAPServerList_MAX As Integer = 5
        Public Const LdapServer1 As String = "1"
        Public Const LdapServer2 As String = "2"
        Public Const LdapServer3 As String = "3"
        Public Const LdapServer4 As String = "4"
        Public Const LdapServer5 As String = "5"
        Public Const DefaultDisplay_Fax As String = "Fax"
        Public Const DefaultDisplay_Email As String = "Email"
        Public Const DefaultDisplay_Ifax As String = "Ifax"
#End Region

#Region "declaration"
        Private myEnable As String = "False"
        Private myDefaultServer As String = LdapServer1
        Private myDefaultDisplay As String = DefaultDisplay_Email
        Private myServerList As Parameter.CLDAPServerList
#End Region

#Region "Property"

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
        ''' XmlArray and XmlArrayItem make XmlSerializer write the list as a ServerList element
        ''' holding one unqualified "Server" element per CLdapServer item, and read it back the same
        ''' way.
        ''' </summary>
        <XmlArrayItem(ElementName:="Server", Type:=GetType(Parameter.CLdapServer), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
         XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ServerList() As Parameter.CLDAPServerList
            Get
                Return myServerList
            End Get
            Set(ByVal value As Parameter.CLDAPServerList)
                myServerList = value
            End Set
        End Property

#End Region


        ''' <summary>
        ''' Creating the list here lets Copy and Equals call into it on a fresh or deserialized
        ''' instance without meeting Nothing.
        ''' </summary>
        Public Sub New()
            myServerList = New Parameter.CLDAPServerList
        End Sub

        ''' <summary>
        ''' Deep copy; the server list is duplicated through its own Copy, so the two instances
        ''' share no list.
        ''' </summary>
        Public Function Copy() As CLdap
            Dim dest As New CLdap()
            dest.Enable = Me.Enable
            dest.DefaultServer = Me.DefaultServer
            dest.DefaultDisplay = Me.DefaultDisplay
            dest.ServerList = Me.ServerList.Copy()

            Return dest

        End Function

        ''' <summary>
        ''' Typed overload, so a call through an Object reference uses the inherited reference
        ''' equality instead. Strings compare ordinally and case-sensitively, and the server list
        ''' decides its own equality.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLdap) As Boolean

            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.DefaultServer.Equals(.DefaultServer) Then Return False
                If Not Me.DefaultDisplay.Equals(.DefaultDisplay) Then Return False
                If Not Me.ServerList.Equals(.ServerList) Then Return False

            End With

            Return True

        End Function


#Region "for Compatible"
        ''' <summary>
        ''' Converts Enable with CBool, which throws InvalidCastException for text that is neither
        ''' True/False nor numeric; the setter stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Writing True selects Fax; writing False changes nothing, so if DefaultDisplay is "Fax",
        ''' setting this to False leaves the getter returning True. Each getter is one exact
        ''' comparison, so at most one of the three reads True, and all three read False when
        ''' DefaultDisplay holds any other text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDefaultDispFax() As Boolean
            Get
                Return myDefaultDisplay.Equals(DefaultDisplay_Fax)
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    myDefaultDisplay = DefaultDisplay_Fax
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same pattern for Email, the starting value: assigning True here makes IsDefaultDispFax
        ''' and IsDefaultDispIfax read False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDefaultDispEmail() As Boolean
            Get
                Return myDefaultDisplay.Equals(DefaultDisplay_Email)
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    myDefaultDisplay = DefaultDisplay_Email
                End If
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsDefaultDispIfax() As Boolean
            Get
                Return myDefaultDisplay.Equals(DefaultDisplay_Ifax)
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    myDefaultDisplay = DefaultDisplay_Ifax
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
