Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' LDAP Client -  Class
    ''' </summary>
    <XmlType(TypeName:="Ldap")> _
    Public Class CLdap
        ''' <summary>
        '''  Enable To Trust The LDAP CA Certificate(True/False).
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        '''  Enable To Trust The LDAP CA Certificate(True/False).
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Select The LDAP CA Certificate.
        ''' </summary>
        Private myDefaultServer As String
        ''' <summary>
        ''' Select The LDAP CA Certificate.
        ''' </summary>
        Public Property DefaultServer() As String
            Get
                Return myDefaultServer
            End Get
            Set(ByVal value As String)
                myDefaultServer = value
            End Set
        End Property

        ''' <summary>
        ''' Server List.
        ''' </summary>
        Private myServerList As Parameter.CLDAPServerList
        ''' <summary>
        ''' Server List.
        ''' </summary>
        <XmlArrayItem(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, _
                      ElementName:="Server", Type:=GetType(Parameter.CLDAPServer)), _
         XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ServerList() As Parameter.CLDAPServerList
            Get
                ' The XmlArray and XmlArrayItem attributes write this list as an unqualified array
                ' whose items are "Server" elements of type CLDAPServer. Renaming either one
                ' changes the XML shape.
                Return Me.myServerList
            End Get
            Set(ByVal value As Parameter.CLDAPServerList)
                Me.myServerList = value
            End Set
        End Property

        ''' <summary>
        ''' ServerList Maximum number is 5.
        ''' </summary>
        Public Const LDAPServerList_MAX As Integer = 5
        ''' <summary>
        ''' ServerList 1.
        ''' </summary>
        Public Const LdapServer1 As String = "1"
        ''' <summary>
        ''' ServerList 2.
        ''' </summary>
        Public Const LdapServer2 As String = "2"
        ''' <summary>
        ''' ServerList 3.
        ''' </summary>
        Public Const LdapServer3 As String = "3"
        ''' <summary>
        ''' ServerList 4.
        ''' </summary>
        Public Const LdapServer4 As String = "4"
        ''' <summary>
        ''' ServerList 5.
        ''' </summary>
        Public Const LdapServer5 As String = "5"

        ''' <summary>
        ''' New objects start disabled, with DefaultServer set to LdapServer1.
        ''' </summary>
        Public Sub New()
            'Default value - Method 3
            ''' <remarks>Device Policy</remarks>
            Me.myEnable = Boolean.FalseString
            ' DefaultServer holds one of the LdapServer1 to LdapServer5 keys, "1" to "5". That
            ' range matches LDAPServerList_MAX of 5.
            Me.myDefaultServer = LdapServer1
            Me.myServerList = New Parameter.CLDAPServerList
        End Sub

        ''' <summary>
        ''' Copy properties from one class to another
        ''' </summary>
        ''' <returns>CLDap object</returns>
        Public Function Copy() As CLdap
            'Create an instance of the class.
            Dim objInfo As New CLdap
            ' DefaultServer is plain text and is assigned directly. ServerList goes through its
            ' own Copy, so the clone does not hold this object's list instance.
            With objInfo
                .Enable = Me.Enable
                .DefaultServer = DefaultServer
                .ServerList = Me.ServerList.Copy
            End With
            'Return result
            Return objInfo
        End Function

        ''' <summary>
        ''' Compare properties of one class to another
        ''' </summary>
        ''' <returns>Boolean, True - all properties of 2 class are equal, False - several properties differ</returns>
        Public Function Equals(ByVal objInfo As CLdap) As Boolean
            ' Enable and DefaultServer compare ordinally. The list compares through its own
            ' Equals. A Nothing argument throws NullReferenceException.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.DefaultServer.Equals(.DefaultServer) Then Return False
                If Not Me.ServerList.Equals(.ServerList) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Boolean view of Enable, not serialized. Reading throws InvalidCastException for text
        ''' that does not convert, such as an empty string. Writing stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = Value
            End Set
        End Property

    End Class
End Namespace
