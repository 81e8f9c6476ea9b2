' Holds the LDAP settings: an enable string, the default server, the default display (Fax or
' Email) and a server list. The constructor, not field initializers, sets the starting values, and
' Copy and Equals walk the same four members. Three XmlIgnore Boolean properties translate between
' the stored text and flags. The two display flags mirror each other, since clearing one writes
' the other's value.
Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.Network")> _
    Public Class CLdap
        Private myEnable As String
        Private myDefaultServer As String
        Private myDefaultDisplay As String
        Private myServerList As Parameter.CLDAPServerList

        ' 定数
        Public Const LDAPServerList_MAX As Integer = 5
        ''' <summary>
        ''' Text values for DefaultServer; the constructor's default "1" matches LdapServer1.
        ''' </summary>
        Public Const LdapServer1 As String = "1"
        Public Const LdapServer2 As String = "2"
        Public Const LdapServer3 As String = "3"
        Public Const LdapServer4 As String = "4"
        Public Const LdapServer5 As String = "5"
        Public Const DefaultDisplay_Fax As String = "Fax"
        Public Const DefaultDisplay_Email As String = "Email"

        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property DefaultServer() As String
            Get
                DefaultServer = myDefaultServer
            End Get
            Set(ByVal Value As String)
                myDefaultServer = Value
            End Set
        End Property
        Public Property DefaultDisplay() As String
            Get
                DefaultDisplay = myDefaultDisplay
            End Get
            Set(ByVal Value As String)
                myDefaultDisplay = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer writes the list as a ServerList element holding one unqualified Server
        ''' element per entry, each read back as Parameter.CLdapServer.
        ''' </summary>
        <System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
        System.Xml.Serialization.XmlArrayItem(ElementName:="Server", Type:=GetType(Parameter.CLdapServer), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ServerList() As Parameter.CLDAPServerList
            Get
                ServerList = myServerList
            End Get
            Set(ByVal Value As Parameter.CLDAPServerList)
                myServerList = Value
            End Set
        End Property

        ''' <summary>
        ''' Sets all four fields; without this, the strings would be Nothing and Equals would throw.
        ''' XmlSerializer uses this parameterless constructor, so elements missing from the XML keep
        ''' these values.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myDefaultServer = "1"
            myDefaultDisplay = DefaultDisplay_Email
            myServerList = New Parameter.CLDAPServerList
        End Sub

        Public Function Copy() As CLdap

            ' Unprefixed names inside the With block read from this object; the dotted names write
            ' to the new one. The server list goes through its own Copy instead of being shared.
            Dim objInfo As New CLdap
            With objInfo
                .Enable = Enable
                .DefaultServer = DefaultServer
                .DefaultDisplay = DefaultDisplay
                .ServerList = ServerList.Copy
            End With

            Copy = objInfo

        End Function
        Public Function Equals(ByVal objInfo As CLdap) As Boolean

            ' Has no Else branch: when every member matches, control leaves the If and reaches
            ' Equals = True below. String comparisons are ordinal, and a Nothing argument or field
            ' throws NullReferenceException.
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf DefaultServer.Equals(.DefaultServer) = False Then
                    Return False
                ElseIf DefaultDisplay.Equals(.DefaultDisplay) = False Then
                    Return False
                ElseIf ServerList.Equals(.ServerList) = False Then
                    Return False
                End If
            End With

            Equals = True

        End Function


        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case or numeric text, and throws
                ' InvalidCastException on other text such as "".
                IsEnable = CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' A Boolean assigned to the String field is converted implicitly, storing "True"
                ' or "False".
                myEnable = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDefaultDispFax() As Boolean
            Get
                ' False for any text other than exactly "Fax", including "fax". If DefaultDisplay
                ' holds some other text, this property and IsDefaultDispEmail both read False.
                IsDefaultDispFax = myDefaultDisplay.Equals(DefaultDisplay_Fax)
            End Get
            Set(ByVal Value As Boolean)
                ' Clearing this flag selects Email, so setting IsDefaultDispFax to False makes
                ' IsDefaultDispEmail read True.
                If Value Then
                    myDefaultDisplay = DefaultDisplay_Fax
                Else
                    myDefaultDisplay = DefaultDisplay_Email
                End If
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDefaultDispEmail() As Boolean
            Get
                IsDefaultDispEmail = myDefaultDisplay.Equals(DefaultDisplay_Email)
            End Get
            Set(ByVal Value As Boolean)
                ' Mirror of IsDefaultDispFax: clearing this flag stores Fax.
                If Value Then
                    myDefaultDisplay = DefaultDisplay_Email
                Else
                    myDefaultDisplay = DefaultDisplay_Fax
                End If
            End Set
        End Property

    End Class
End Namespace
