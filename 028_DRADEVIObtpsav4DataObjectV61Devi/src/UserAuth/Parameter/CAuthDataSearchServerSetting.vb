' Holds the settings for searching a directory server during user authentication, mostly as plain
' string properties that XML serialization writes under the AuthDataSearchServerSetting type name.
' The SSL and referral flags are stored as the text "On" or "Off". The IsSslOn and IsReferral
' Boolean views convert to and from those strings and are kept out of the XML. The constructor
' gives every field a default, Copy builds an independent duplicate including its two nested
' objects, and the Equals overload compares the settings field by field.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(TypeName:="AuthDataSearchServerSetting")> _
    Public Class CAuthDataSearchServerSetting
        ''' <summary>
        ''' These are the text values stored in SslOn and Referral. The Boolean views treat only the
        ''' exact string "On" as true, so "on" or "ON" read as false.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' These are the expected values for GetUserName, but the property accepts any string and
        ''' nothing in this class validates it.
        ''' </summary>
        Public Const GetUserName_CardId As String = "CardId"
        Public Const GetUserName_UserName As String = "UserName"

        ''' <summary>
        ''' These are the expected values for AuthenticationMethod, and the constructor picks
        ''' Simple.
        ''' </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

        ''' <summary>
        ''' TimeOut and the port numbers are kept as strings, so a value such as "60" or "389" is
        ''' never parsed or range-checked in this class.
        ''' </summary>
        Private myTimeOut As String
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        Private myServerAddress As String
        Public Property ServerAddress() As String
            Get
                Return Me.myServerAddress
            End Get
            Set(ByVal value As String)
                Me.myServerAddress = value
            End Set
        End Property

        Private mySearchBase As String
        Public Property SearchBase() As String
            Get
                Return Me.mySearchBase
            End Get
            Set(ByVal value As String)
                Me.mySearchBase = value
            End Set
        End Property

        Private mySearchAttribute As String
        Public Property SearchAttribute() As String
            Get
                Return Me.mySearchAttribute
            End Get
            Set(ByVal value As String)
                Me.mySearchAttribute = value
            End Set
        End Property

        Private myGetUserName As String
        Public Property GetUserName() As String
            Get
                Return Me.myGetUserName
            End Get
            Set(ByVal value As String)
                Me.myGetUserName = value
            End Set
        End Property

        Private myUserNameAttribute As String
        Public Property UserNameAttribute() As String
            Get
                Return Me.myUserNameAttribute
            End Get
            Set(ByVal value As String)
                Me.myUserNameAttribute = value
            End Set
        End Property

        Private mySslOn As String
        Public Property SslOn() As String
            Get
                Return Me.mySslOn
            End Get
            Set(ByVal value As String)
                Me.mySslOn = value
            End Set
        End Property

        ''' <summary>
        ''' This is a nested object rather than a string, so Copy and Equals delegate to its own
        ''' Copy and Equals instead of copying or comparing the reference.
        ''' </summary>
        Private myVerificationStrength As Device.AdminSetting.Network.Parameter.CVerificationStrength
        Public Property VerificationStrength() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.Parameter.CVerificationStrength
            Get
                Return Me.myVerificationStrength
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.Parameter.CVerificationStrength)
                Me.myVerificationStrength = value
            End Set
        End Property

        Private myPortNo As String
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property

        Private mySslPortNo As String
        Public Property SslPortNo() As String
            Get
                Return Me.mySslPortNo
            End Get
            Set(ByVal value As String)
                Me.mySslPortNo = value
            End Set
        End Property

        Private myAuthenticationMethod As String
        Public Property AuthenticationMethod() As String
            Get
                Return Me.myAuthenticationMethod
            End Get
            Set(ByVal value As String)
                Me.myAuthenticationMethod = value
            End Set
        End Property

        Private myLdapUser As CLdapUser
        Public Property LdapUser() As CLdapUser
            Get
                Return Me.myLdapUser
            End Get
            Set(ByVal value As CLdapUser)
                Me.myLdapUser = value
            End Set
        End Property

        Private myReferral As String
        Public Property Referral() As String
            Get
                Return Me.myReferral
            End Get
            Set(ByVal value As String)
                Me.myReferral = value
            End Set
        End Property

        Private mySynchronizedServer As String
        Public Property SynchronizedServer() As String
            Get
                Return Me.mySynchronizedServer
            End Get
            Set(ByVal value As String)
                Me.mySynchronizedServer = value
            End Set
        End Property

        ''' <summary>
        ''' Every string field gets a non-null default here, which Equals relies on because it calls
        ''' Equals on each of this instance's properties. 389 and 636 are the standard LDAP and
        ''' LDAP-over-SSL ports, SSL starts Off and referrals start On.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.myTimeOut = "60"
            Me.myServerAddress = "0.0.0.0"
            Me.mySearchBase = ""
            Me.mySearchAttribute = "uid"
            Me.myGetUserName = CAuthDataSearchServerSetting.GetUserName_CardId
            Me.myUserNameAttribute = "uid"
            Me.mySslOn = CAuthDataSearchServerSetting.COMMON_OFF
            Me.myVerificationStrength = New Device.AdminSetting.Network.Parameter.CVerificationStrength
            Me.myPortNo = "389"
            Me.mySslPortNo = "636"
            Me.myAuthenticationMethod = CAuthDataSearchServerSetting.AuthenticationMethod_Simple
            Me.myLdapUser = New CLdapUser
            Me.myReferral = CAuthDataSearchServerSetting.COMMON_ON
            Me.mySynchronizedServer = "0"
        End Sub

        ''' <summary>
        ''' Strings are immutable, so sharing them is enough. The two nested objects are duplicated
        ''' through their own Copy, so editing the copy's VerificationStrength or LdapUser leaves
        ''' this instance unchanged.
        ''' </summary>
        Public Function Copy() As CAuthDataSearchServerSetting
            Dim objInfo As New CAuthDataSearchServerSetting
            With objInfo
                .TimeOut = TimeOut
                .ServerAddress = ServerAddress
                .SearchBase = SearchBase
                .SearchAttribute = SearchAttribute
                .GetUserName = GetUserName
                .UserNameAttribute = UserNameAttribute
                .SslOn = SslOn
                .VerificationStrength = VerificationStrength.Copy
                .PortNo = PortNo
                .SslPortNo = SslPortNo
                .AuthenticationMethod = AuthenticationMethod
                .Referral = Referral
                .LdapUser = LdapUser.Copy
                .SynchronizedServer = SynchronizedServer
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This overloads rather than overrides Object.Equals, so code calling Equals(Object) still
        ''' compares by reference. String checks are ordinal and case-sensitive. objInfo must not be
        ''' Nothing because its members are read directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthDataSearchServerSetting) As Boolean
            With objInfo
                If TimeOut.Equals(.TimeOut) = False Then Return False
                If ServerAddress.Equals(.ServerAddress) = False Then Return False
                If SearchBase.Equals(.SearchBase) = False Then Return False
                If SearchAttribute.Equals(.SearchAttribute) = False Then Return False
                If GetUserName.Equals(.GetUserName) = False Then Return False
                If UserNameAttribute.Equals(.UserNameAttribute) = False Then Return False
                If SslOn.Equals(.SslOn) = False Then Return False
                If VerificationStrength.Equals(.VerificationStrength) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                ' SslPortNo only counts when SSL is on, so with SslOn "Off" on both sides, "636"
                ' and "6360" still compare equal. SslOn already matched above, so both sides agree
                ' on the flag here. If both SslOn values are empty, this getter call rewrites this
                ' instance's value to Off.
                If IsSslOn = True Then
                    If SslPortNo.Equals(.SslPortNo) = False Then Return False
                End If
                If AuthenticationMethod.Equals(.AuthenticationMethod) = False Then Return False
                If Referral.Equals(.Referral) = False Then Return False
                If LdapUser.Equals(.LdapUser) = False Then Return False
                If SynchronizedServer.Equals(.SynchronizedServer) = False Then Return False
            End With
            Return True
        End Function


        ''' <summary>
        ''' This property is excluded from XML so only the SslOn string is serialized. The getter
        ''' turns a null or empty stored value into Off, so merely reading it can change SslOn.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                If String.IsNullOrEmpty(Me.mySslOn) Then
                    Me.mySslOn = CAuthDataSearchServerSetting.COMMON_OFF
                End If
                ' This is an exact, case-sensitive match, so any other value, for example "Yes",
                ' reads as false without being rewritten.
                If Me.mySslOn.Equals(CAuthDataSearchServerSetting.COMMON_ON) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the two canonical strings, so after any assignment
                ' through the Boolean view the stored text is exactly "On" or "Off".
                If value = True Then
                    Me.mySslOn = CAuthDataSearchServerSetting.COMMON_ON
                Else
                    Me.mySslOn = CAuthDataSearchServerSetting.COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' This follows the same scheme as IsSslOn for the Referral string. An empty Referral is
        ''' turned into Off even though the constructor's default is On.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                If String.IsNullOrEmpty(Me.myReferral) Then
                    Me.myReferral = CAuthDataSearchServerSetting.COMMON_OFF
                End If
                If Me.myReferral.Equals(CAuthDataSearchServerSetting.COMMON_ON) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myReferral = CAuthDataSearchServerSetting.COMMON_ON
                Else
                    Me.myReferral = CAuthDataSearchServerSetting.COMMON_OFF
                End If
            End Set
        End Property

    End Class


End Namespace
