' Holds the LDAP part of the network admin settings as an XML-serialisable object. Its values are
' kept as strings, and a few Boolean views sit on top of them. The XmlSerializer writes only the
' string properties and ServerList, because the Is* properties are marked XmlIgnore. Those Is*
' properties read and rewrite the same backing fields, so setting one also changes the serialised
' text. Copy and Equals both walk the four serialised members, and both hand the server list to
' CLDAPServerList.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(TypeName:="Ldap")> _
    Public Class CLdap
        Private myEnable As String = CStr(False)
        ''' <summary>
        ''' A new object selects server "1" and the e-mail display. The Is* display views below
        ''' recognise only the two DefaultDisplay_ constants.
        ''' </summary>
        Private myDefaultServer As String = LdapServer1
        Private myDefaultDisplay As String = CStr(DefaultDisplay_Email)
        Private myServerList As New CLDAPServerList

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
        ''' Serialised as one unqualified wrapper element that holds an unqualified "Server" child
        ''' for each CLdapServer entry.
        ''' </summary>
        <System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
        System.Xml.Serialization.XmlArrayItemAttribute(ElementName:="Server", Type:=GetType(CLdapServer), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ServerList() As CLDAPServerList
            Get
                Return myServerList
            End Get
            Set(ByVal value As CLDAPServerList)
                myServerList = value
            End Set
        End Property

        ''' <summary>
        ''' Strings are immutable, so they are assigned straight across. The list on the new object
        ''' comes from CLDAPServerList.Copy rather than being the same reference.
        ''' </summary>
        Public Function Copy() As CLdap
            Dim ret As New CLdap

            With ret
                .Enable = Me.Enable()
                .DefaultServer = Me.DefaultServer()
                .DefaultDisplay = Me.DefaultDisplay()
                .ServerList = Me.ServerList.Copy()
            End With

            Return ret
        End Function

        ''' <summary>
        ''' This overloads Object.Equals rather than overriding it, so it is picked only when the
        ''' argument is typed as CLdap. It stops at the first differing member. String.Equals is
        ''' ordinal and case-sensitive, so "Email" and "email" count as different. A Nothing
        ''' argument throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLdap) As Boolean

            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.DefaultServer.Equals(.DefaultServer) = False Then
                    Return False
                End If
                If Me.DefaultDisplay.Equals(.DefaultDisplay) = False Then
                    Return False
                End If
                If Me.ServerList.Equals(.ServerList) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' The getter relies on VB's implicit String-to-Boolean conversion, so "True" and "False"
        ''' round-trip. The setter stores "True" or "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return myEnable
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' The Fax and Email views are opposites only while DefaultDisplay holds one of the two
        ''' constants; with any other text, both getters return False. Setting either view to False
        ''' selects the other value, so IsDefaultDispFax = False stores "Email".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDefaultDispFax() As Boolean
            Get
                Return myDefaultDisplay.Equals(DefaultDisplay_Fax)
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    myDefaultDisplay = DefaultDisplay_Fax
                Else
                    myDefaultDisplay = DefaultDisplay_Email
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDefaultDispEmail() As Boolean
            Get
                Return myDefaultDisplay.Equals(DefaultDisplay_Email)
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    myDefaultDisplay = DefaultDisplay_Email
                Else
                    myDefaultDisplay = DefaultDisplay_Fax
                End If
            End Set
        End Property
    End Class

End Namespace
