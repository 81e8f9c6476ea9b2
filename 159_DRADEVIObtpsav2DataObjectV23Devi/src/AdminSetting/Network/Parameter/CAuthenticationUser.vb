' Carries one authentication user entry: an index string, user name, password, domain name and a
' password-enable flag, all serialized to XML as strings. The flag is kept as text, and
' IsPasswordEnable, excluded from XML, converts that same field to and from Boolean. Copy and
' Equals cover all five fields, and the list class calls them for each element.
Namespace AdminSetting.Network.Parameter
    <Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Network.Parameter")> _
    Public Class CAuthenticationUser
        Private myIndex As String = ""
        Private myUser As String = ""
        Private myPassword As String = ""
        Private myDomainName As String = ""
        ''' <summary>
        ''' Initialized from the Boolean False, which the implicit conversion to String stores as
        ''' the text "False".
        ''' </summary>
        Private myPasswordEnable As String = False
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        Public Property DomainName() As String
            Get
                Return myDomainName
            End Get
            Set(ByVal Value As String)
                myDomainName = Value
            End Set
        End Property

    #Region "Add_NTLM"
        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal Value As String)
                myPasswordEnable = Value
            End Set
        End Property
    #Region "Copy(), Equals()"
        Public Function Copy() As CAuthenticationUser
            'Copy()
            Dim ret As New CAuthenticationUser
            With ret
                .Index = Index
                .User = User
                .Password = Password
                .DomainName = DomainName
                .PasswordEnable = PasswordEnable
            End With
            Copy = ret
        End Function

        ''' <summary>
        ''' Checks Index, User, Password, DomainName, then PasswordEnable, and returns False at the
        ''' first ordinal, case-sensitive mismatch; objInfo must not be Nothing. Example:
        ''' PasswordEnable "True" against "true" gives False, although IsPasswordEnable reads both
        ''' as True.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthenticationUser) As Boolean
            'Equals()
            With objInfo
                If Index.Equals(.Index) = False Then
                    Equals = False
                ElseIf User.Equals(.User) = False Then
                    Equals = False
                ElseIf Password.Equals(.Password) = False Then
                    Equals = False
                ElseIf DomainName.Equals(.DomainName) = False Then
                    Equals = False
                ElseIf PasswordEnable.Equals(.PasswordEnable) = False Then
                    Equals = False
                Else
                    Equals = True
                End If
            End With
        End Function
    #End Region

    #End Region
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' CBool parses the stored text, accepting "True" or "False" in any letter case;
                ' values written by the setter are always "True" or "False".
                Return CBool(myPasswordEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is converted to the text "True" or "False", the same form as the
                ' field default.
                myPasswordEnable = Value
            End Set
        End Property
    End Class
End Namespace
