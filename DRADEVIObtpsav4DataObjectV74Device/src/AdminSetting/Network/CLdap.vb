' Holds LDAP settings for XmlSerializer under the type name Ldap: an enable flag, the number of
' the default server, the default display kind and the server list. Copy and Equals go through the
' same four serialized properties. The XmlIgnore Is* properties give Boolean views over the enable
' flag and over the one display field.
Imports System.Xml.Serialization
Namespace AdminSetting.Network

    <XmlType(TypeName:="Ldap")> _
    Public Class CLdap

        '# ifdef 細かい制限
        Public Const LDAPServerList_MAX As Integer = 5          '# サーバーリスト 最大数 [0..5]

        ''' <summary>
        ''' DefaultServer holds one of these digit strings, and its default "1" matches LdapServer1.
        ''' Nothing here checks that ServerList has an entry for that number.
        ''' </summary>
        Public Const LdapServer1 As String = "1"
        Public Const LdapServer2 As String = "2"
        Public Const LdapServer3 As String = "3"
        Public Const LdapServer4 As String = "4"
        Public Const LdapServer5 As String = "5"

        ''' <summary>
        ''' These are the values for DefaultDisplay. The IsDefaultDisp* properties compare against
        ''' them exactly, case included.
        ''' </summary>
        Public Const DefaultDisplay_Fax As String = "Fax"
        Public Const DefaultDisplay_Email As String = "Email"
        Public Const DefaultDisplay_Ifax As String = "Ifax"
        '# endif

        Private myEnable As String = "False"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Private myDefaultServer As String = "1"
        Public Property DefaultServer() As String
            Get
                Return myDefaultServer
            End Get
            Set(ByVal value As String)
                myDefaultServer = value
            End Set
        End Property

        Private myDefaultDisplay As String = DefaultDisplay_Email
        Public Property DefaultDisplay() As String
            Get
                Return myDefaultDisplay
            End Get
            Set(ByVal value As String)
                myDefaultDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' The list is written as an unqualified wrapper element whose children are named Server
        ''' and read as CLdapServer. The backing field is declared below the property, but its
        ''' initializer still runs when the object is constructed.
        ''' </summary>
        <XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified), XmlArrayItem(ElementName:="Server", Type:=GetType(Parameter.CLdapServer), Form:=Xml.Schema.XmlSchemaForm.Unqualified)> Public Property ServerList() As Parameter.CLDAPServerList
            Get
                Return myServerList
            End Get
            Set(ByVal value As Parameter.CLDAPServerList)
                myServerList = value
            End Set
        End Property

        Private myServerList As New Parameter.CLDAPServerList

        ''' <summary>
        ''' ServerList goes through its own Copy, so the new instance does not share the list
        ''' object.
        ''' </summary>
        Public Function Copy() As CLdap
            Dim objNew As New CLdap

            objNew.Enable = Me.Enable
            objNew.DefaultServer = Me.DefaultServer
            objNew.DefaultDisplay = Me.DefaultDisplay
            objNew.ServerList = Me.ServerList.Copy

            Return objNew
        End Function


        ''' <summary>
        ''' Strings are compared with case-sensitive String.Equals and the list with the list type's
        ''' Equals. The method returns False at the first difference, and a Nothing argument throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLdap) As Boolean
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

                Return True
            End With
        End Function

        ''' <summary>
        ''' The getter uses VB Boolean conversion, so "True"/"False" in any case or numeric text is
        ''' accepted and other text throws InvalidCastException. The setter writes "True" or
        ''' "False".
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' The three display flags share one field, so setting one to True makes the other two read
        ''' False. Setting a flag to False does nothing. For example, if the field holds "Email",
        ''' setting IsDefaultDispFax to False leaves "Email" in place. To change the value, set a
        ''' different flag to True.
        ''' </summary>
        <XmlIgnore()> Public Property IsDefaultDispFax() As Boolean
            Get
                Return myDefaultDisplay.Equals(DefaultDisplay_Fax)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myDefaultDisplay = DefaultDisplay_Fax
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property IsDefaultDispEmail() As Boolean
            Get
                Return myDefaultDisplay.Equals(DefaultDisplay_Email)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myDefaultDisplay = DefaultDisplay_Email
                End If
            End Set
        End Property

        <XmlIgnore()> Public Property IsDefaultDispIfax() As Boolean
            Get
                Return myDefaultDisplay.Equals(DefaultDisplay_Ifax)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myDefaultDisplay = DefaultDisplay_Ifax
                End If
            End Set
        End Property

    End Class

End Namespace
