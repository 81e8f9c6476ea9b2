Namespace AdminSetting.Network.Parameter
    ''' <summary>CLdapServer</summary>
    Public Class CLdapServer
        ''' <summary>XML_LAN Index</summary>
        Private myIndex As String
        ''' <summary>XML_LAN_SMB Server Name</summary>
        Private myServerName As String
        ''' <summary>XML_LAN_SMB Server Address</summary>
        Private myServerAddress As String
        ''' <summary>XML_LDAP SslOn</summary>
        Private mySslOn As String
        ''' <summary>XML_LDAP VerificationStrength</summary>
        Private myVerificationStrength As CVerificationStrength
        ''' <summary>XML_LDAP PortNo</summary>
        Private myPortNo As String
        ''' <summary>XML_LDAP SslPortNo</summary>
        Private mySslPortNo As String
        ''' <summary>XML_LDAP AuthenticationMethod</summary>
        Private myAuthenticationMethod As String
        ''' <summary>XML_LDAP ServerAuthenticationMethod</summary>
        Private myServerAuthenticationMethod As String
        ''' <summary>XML_LDAP Referral</summary>
        Private myReferral As String
        ''' <summary>XML_LDAP TimeOut</summary>
        Private myTimeOut As String
        ''' <summary>XML_LDAP LdapSearch</summary>
        Private myLdapSearch As String
        ''' <summary>XML_LDAP DefaultSearchCondition</summary>
        Private myDefaultSearchCondition As CDefaultSearchCondition
        ''' <summary>XML_LDAP AuthenticationUserList</summary>
        Private myAuthenticationUserList As CAuthenticationUserList
        ''' <summary>XML_LDAP SearchBase</summary>
        Private mySearchBase As String
        ''' <summary>XML_LDAP MaxResult</summary>
        Private myMaxResult As String
        ''' <summary>XML_LDAP SearchAttributeAuth</summary>
        Private mySearchAttributeAuth As CAdminSearchAttributeAuth
        ''' <summary>XML_LDAP AutoLdapSearch</summary>
        Private myAutoLdapSearch As CAutoLdapSearch

        ''' <summary>
        ''' Text values for AuthenticationMethod. The constructor picks Anonymous.
        ''' </summary>
        Public Const AuthenticationMethod_Anonymous As String = "Anonymous"
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_Sasl As String = "Sasl"
        Public Const AuthenticationMethod_ActiveDirectory As String = "ActiveDirectory"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

        ''' <summary>
        ''' Text values for ServerAuthenticationMethod. SetValue is the default.
        ''' </summary>
        Public Const ServerAuthenticationMethod_SetValue As String = "SetValue"
        Public Const ServerAuthenticationMethod_UserAuth As String = "UserAuth"
        Public Const ServerAuthenticationMethod_DynamicAuth As String = "DynamicAuth"

        ''' <summary>
        ''' Text values for LdapSearch. Uid is the default.
        ''' </summary>
        Public Const LdapSearch_Uid As String = "Uid"
        Public Const LdapSearch_DisplayName As String = "DisplayName"

        Public Const LdapSearch_Unidentified As String = "Unidentified" 'BTS0020142-JOB_EXECUTE-0001(#5773)

        ''' <summary>XML_LAN Index</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>XML_LAN_SMB Server Name</summary>
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal Value As String)
                myServerName = Value
            End Set
        End Property

        '''<summary>XML_LAN_SMB Server Address</summary>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        '''<summary>XML_LDAP SslOn</summary>
        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                mySslOn = Value
            End Set
        End Property

        '''<summary>XML_LDAP VerificationStrength</summary>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        '''<summary>XML_LDAP PortNo</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        '''<summary>XML_LDAP SslPortNo</summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        '''<summary>XML_LDAP AuthenticationMethod</summary>
        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                ' The value is not checked against the constants above, so any text is kept.
                myAuthenticationMethod = Value
            End Set
        End Property

        '''<summary>XML_LDAP ServerAuthenticationMethod</summary>
        Public Property ServerAuthenticationMethod() As String
            Get
                Return myServerAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                myServerAuthenticationMethod = Value
            End Set
        End Property

        '''<summary>XML_LDAP Referral</summary>
        Public Property Referral() As String
            Get
                Return myReferral
            End Get
            Set(ByVal Value As String)
                myReferral = Value
            End Set
        End Property

        '''<summary>XML_LDAP TimeOut</summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        '''<summary>XML_LDAP LdapSearch</summary>
        Public Property LdapSearch() As String
            Get
                Return myLdapSearch
            End Get
            Set(ByVal Value As String)
                myLdapSearch = Value
            End Set
        End Property


        '''<summary>XML_LDAP DefaultSearchCondition</summary>
        Public Property DefaultSearchCondition() As CDefaultSearchCondition
            Get
                Return myDefaultSearchCondition
            End Get
            Set(ByVal Value As CDefaultSearchCondition)
                myDefaultSearchCondition = Value
            End Set
        End Property

        '''<summary>XML_LDAP AuthenticationUserList</summary>
        Public Property AuthenticationUserList() As CAuthenticationUserList
            Get
                Return myAuthenticationUserList
            End Get
            Set(ByVal Value As CAuthenticationUserList)
                myAuthenticationUserList = Value
            End Set
        End Property

        '''<summary>XML_LDAP SearchBase</summary>
        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal Value As String)
                mySearchBase = Value
            End Set
        End Property

        '''<summary>XML_LDAP MaxResult</summary>
        Public Property MaxResult() As String
            Get
                Return myMaxResult
            End Get
            Set(ByVal Value As String)
                myMaxResult = Value
            End Set
        End Property

        '''<summary>XML_LDAP SearchAttributeAuth</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="SearchAttributeAuth")> _
        Public Property SearchAttributeAuth() As CAdminSearchAttributeAuth
            Get
                Return mySearchAttributeAuth
            End Get
            Set(ByVal Value As CAdminSearchAttributeAuth)
                mySearchAttributeAuth = Value
            End Set


        End Property

        '''<summary>XML_LDAP AutoLdapSearch</summary>
        Public Property AutoLdapSearch() As CAutoLdapSearch
            Get
                Return myAutoLdapSearch
            End Get
            Set(ByVal Value As CAutoLdapSearch)
                myAutoLdapSearch = Value
            End Set
        End Property


        ''' <summary>Constructor</summary>
        Public Sub New()
            ' Text members start as empty strings rather than Nothing, because Equals calls
            ' String.Equals on this instance's values.
            myIndex = ""
            myServerName = ""
            myServerAddress = ""
            ' Assigning a Boolean to this String field stores the text "True". IsSslOn parses it
            ' back with CBool.
            mySslOn = True
            ' Every nested object is created here, so Copy and Equals can call into them without
            ' Nothing checks. Replacing one with Nothing through its setter makes those calls
            ' throw.
            myVerificationStrength = New CVerificationStrength
            myPortNo = ""
            mySslPortNo = ""
            myAuthenticationMethod = AuthenticationMethod_Anonymous
            myServerAuthenticationMethod = ServerAuthenticationMethod_SetValue
            ' Stored as the text "False".
            myReferral = False
            myTimeOut = ""
            myLdapSearch = LdapSearch_Uid
            myDefaultSearchCondition = New CDefaultSearchCondition
            myAuthenticationUserList = New CAuthenticationUserList
            mySearchBase = ""
            myMaxResult = ""
            mySearchAttributeAuth = New CAdminSearchAttributeAuth
            myAutoLdapSearch = New CAutoLdapSearch
        End Sub


        ''' <summary>Copy the instance.</summary>
        Public Function Copy() As CLdapServer
            Dim objNew As CLdapServer
            objNew = New CLdapServer
            With objNew
                .Index = Index
                .ServerName = ServerName
                .ServerAddress = ServerAddress
                ' Nested objects are copied through their own Copy. Strings are assigned directly,
                ' which is enough because strings are immutable.
                .VerificationStrength = VerificationStrength.Copy
                .SslOn = SslOn
                .PortNo = PortNo
                .SslPortNo = SslPortNo
                .AuthenticationMethod = AuthenticationMethod
                .ServerAuthenticationMethod = ServerAuthenticationMethod
                .Referral = Referral
                .TimeOut = TimeOut
                .LdapSearch = LdapSearch
                .DefaultSearchCondition = DefaultSearchCondition.Copy()
                .AuthenticationUserList = AuthenticationUserList.Copy()
                .SearchBase = SearchBase
                .MaxResult = MaxResult
                .SearchAttributeAuth = SearchAttributeAuth.Copy()
                .AutoLdapSearch = AutoLdapSearch.Copy()
            End With
            Return (objNew)
        End Function

        ''' <summary>Match the contents of and the instance.</summary>
        Public Overloads Function Equals(ByVal objInfo As CLdapServer) As Boolean
            ' objInfo must not be Nothing. Members are checked in declaration order, and the first
            ' difference returns False. Strings compare ordinally and case-sensitively, so "True"
            ' and "true" in SslOn differ even though IsSslOn reads them alike.
            Dim typData As CLdapServer
            typData = objInfo
            With typData
                If Index.Equals(.Index) = False Then
                    Return False
                End If
                If ServerName.Equals(.ServerName) = False Then
                    Return False
                End If
                If ServerAddress.Equals(.ServerAddress) = False Then
                    Return False
                End If
                If SslOn.Equals(.SslOn) = False Then
                    Return False
                End If
                If VerificationStrength.Equals(.VerificationStrength) = False Then
                    Return False
                End If
                If PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                If SslPortNo.Equals(.SslPortNo) = False Then
                    Return False
                End If
                If AuthenticationMethod.Equals(.AuthenticationMethod) = False Then
                    Return False
                End If
                If ServerAuthenticationMethod.Equals(.ServerAuthenticationMethod) = False Then
                    Return False
                End If
                If Referral.Equals(.Referral) = False Then
                    Return False
                End If
                If TimeOut.Equals(.TimeOut) = False Then
                    Return False
                End If
                If LdapSearch.Equals(.LdapSearch) = False Then
                    Return False
                End If
                If DefaultSearchCondition.Equals(.DefaultSearchCondition) = False Then
                    Return False
                End If
                If AuthenticationUserList.Equals(.AuthenticationUserList) = False Then
                    Return False
                End If
                If SearchBase.Equals(.SearchBase) = False Then
                    Return False
                End If
                If MaxResult.Equals(.MaxResult) = False Then
                    Return False
                End If
                If SearchAttributeAuth.Equals(.SearchAttributeAuth) = False Then
                    Return False
                End If
                If AutoLdapSearch.Equals(.AutoLdapSearch) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        '''<summary>XML_LDAP SslOn</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case, and numeric text where
                ' nonzero is True. Other text, such as "On", throws InvalidCastException.
                Return CBool(mySslOn)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is stored as "True" or "False", which CBool reads back unchanged.
                mySslOn = Value
            End Set
        End Property

        '''<summary>XML_LDAP Referral</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                ' Same parsing rules as IsSslOn.
                Return CBool(myReferral)
            End Get
            Set(ByVal Value As Boolean)
                myReferral = Value
            End Set
        End Property

    End Class
End Namespace
