' Holds one alternate directory-server entry for auth data search, nearly all as strings. It
' covers timeout, server address, three search base/range pairs, attribute names, SSL, port
' numbers, authentication method, a bound user, referral and a synchronization value. Field
' initializers supply defaults, so a new or deserialized instance is complete before any XML
' values are applied. Copy duplicates every property, deep-copying the two object-valued ones
' through their own Copy methods, and Equals compares field by field with two relaxations: a
' search range is ignored when its search base is empty, and the SSL port is ignored when SSL is
' off. The Boolean IsSslOn and IsReferral views translate the "On"/"Off" strings and are not
' serialized.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Data Structure.
    ''' </summary>
    <XmlType("AuthDataSearchAlternateServerSettingDetail")> _
    Public Class CAuthDataSearchAlternateServerSettingDetail

        '■< ===== Variable ===== >
#Region " Variable "

        ''' <summary>
        ''' TimeOut, ServerAddress, PortNo and SslPortNo are plain text. Nothing in this class
        ''' checks that they hold a number or an address.
        ''' </summary>
        Private myTimeOut As String = "60"

        Private myServerAddress As String = "0.0.0.0"

        Private mySearchBase As String = ""

        ''' <summary>
        ''' Each search range starts at the SubTree constant, whose stored text is "EntireTree". The
        ''' only other range constant in this class is OneLevel.
        ''' </summary>
        Private mySearchRange As String = SubTree

        Private mySearchBase2 As String = ""

        Private mySearchRange2 As String = SubTree

        Private mySearchBase3 As String = ""

        Private mySearchRange3 As String = SubTree

        ''' <summary>
        ''' SearchAttribute and UserNameAttribute both start as "uid". GetUserName starts at
        ''' GetUserName_CardId; GetUserName_UserName is the other constant defined for it.
        ''' </summary>
        Private mySearchAttribute As String = "uid"

        Private myGetUserName As String = GetUserName_CardId

        Private myUserNameAttribute As String = "uid"

        ''' <summary>
        ''' SslOn starts "Off" and Referral starts "On". IsReferral's getter, however, treats an
        ''' empty Referral as Off rather than falling back to this default.
        ''' </summary>
        Private mySslOn As String = COMMON_OFF

        ''' <summary>
        ''' The object-valued members are created here so that Copy and Equals can call their Copy
        ''' and Equals methods without a null check.
        ''' </summary>
        Private myVerificationStrength As New DataObjectV613.Device.AdminSetting.Network.Parameter.CVerificationStrength()

        ''' <summary>
        ''' 389 and 636 are the standard LDAP and LDAP-over-SSL ports. Equals only compares
        ''' SslPortNo when SSL is on.
        ''' </summary>
        Private myPortNo As String = "389"

        Private mySslPortNo As String = "636"

        ''' <summary>
        ''' The five AuthenticationMethod_ constants below are the values this class defines for
        ''' this field. The default is Simple.
        ''' </summary>
        Private myAuthenticationMethod As String = AuthenticationMethod_Simple

        Private myLdapUser As New CLdapUser()

        Private myReferral As String = COMMON_ON

        Private mySynchronizedServer As String = "0"

#End Region

        '■< ===== Const Variable ===== >

        Public Const COMMON_ON As String = "On"

        Public Const COMMON_OFF As String = "Off"

        Public Const GetUserName_CardId As String = "CardId"

        Public Const GetUserName_UserName As String = "UserName"

        Public Const AuthenticationMethod_Simple As String = "Simple"

        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"

        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"

        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"

        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

        ''' <summary>
        ''' The constant names differ from their stored text: SubTree is stored as "EntireTree" and
        ''' OneLevel as "OneHierarchy". Equals and the XML work with that stored text.
        ''' </summary>
        Public Const SubTree As String = "EntireTree"

        Public Const OneLevel As String = "OneHierarchy"

        '■< ===== Property ===== >

#Region " Property "

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal Value As String)
                mySearchBase = Value
            End Set
        End Property

        Public Property SearchRange() As String
            Get
                Return mySearchRange
            End Get
            Set(ByVal Value As String)
                mySearchRange = Value
            End Set
        End Property

        Public Property SearchBase2() As String
            Get
                Return mySearchBase2
            End Get
            Set(ByVal Value As String)
                mySearchBase2 = Value
            End Set
        End Property

        Public Property SearchRange2() As String
            Get
                Return mySearchRange2
            End Get
            Set(ByVal Value As String)
                mySearchRange2 = Value
            End Set
        End Property

        Public Property SearchBase3() As String
            Get
                Return mySearchBase3
            End Get
            Set(ByVal Value As String)
                mySearchBase3 = Value
            End Set
        End Property

        Public Property SearchRange3() As String
            Get
                Return mySearchRange3
            End Get
            Set(ByVal Value As String)
                mySearchRange3 = Value
            End Set
        End Property

        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property

        Public Property GetUserName() As String
            Get
                Return myGetUserName
            End Get
            Set(ByVal Value As String)
                myGetUserName = Value
            End Set
        End Property

        Public Property UserNameAttribute() As String
            Get
                Return myUserNameAttribute
            End Get
            Set(ByVal Value As String)
                myUserNameAttribute = Value
            End Set
        End Property

        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                mySslOn = Value
            End Set
        End Property

        Public Property VerificationStrength() As DataObjectV613.Device.AdminSetting.Network.Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As DataObjectV613.Device.AdminSetting.Network.Parameter.CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                myAuthenticationMethod = Value
            End Set
        End Property

        Public Property LdapUser() As CLdapUser
            Get
                Return myLdapUser
            End Get
            Set(ByVal Value As CLdapUser)
                myLdapUser = Value
            End Set
        End Property

        Public Property Referral() As String
            Get
                Return myReferral
            End Get
            Set(ByVal Value As String)
                myReferral = Value
            End Set
        End Property

        Public Property SynchronizedServer() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(ByVal Value As String)
                mySynchronizedServer = Value
            End Set
        End Property

#End Region

        '■< ===== Function ===== >
#Region " Function "

#Region " Copy "

        Public Function Copy() As CAuthDataSearchAlternateServerSettingDetail
            Dim objInstance As New CAuthDataSearchAlternateServerSettingDetail()

            ' Strings are immutable and are assigned directly. VerificationStrength and LdapUser
            ' are objects, so they go through their Copy methods to keep the new instance
            ' independent. Because every property is carried over, a copy equals its source under
            ' Equals, provided the nested Copy and Equals agree.
            With objInstance
                .TimeOut = TimeOut
                .ServerAddress = ServerAddress
                .SearchBase = SearchBase
                .SearchRange = SearchRange
                .SearchBase2 = SearchBase2
                .SearchRange2 = SearchRange2
                .SearchBase3 = SearchBase3
                .SearchRange3 = SearchRange3
                .SearchAttribute = SearchAttribute
                .GetUserName = GetUserName
                .UserNameAttribute = UserNameAttribute
                .SslOn = SslOn
                .VerificationStrength = VerificationStrength.Copy()
                .PortNo = PortNo
                .SslPortNo = SslPortNo
                .AuthenticationMethod = AuthenticationMethod
                .Referral = Referral
                .LdapUser = LdapUser.Copy()
                .SynchronizedServer = SynchronizedServer
            End With

            Return objInstance
        End Function

#End Region

#Region " Equals "

        Public Function Equals(ByVal objInfo As CAuthDataSearchAlternateServerSettingDetail) As Boolean
            With objInfo
                ' Checks run in declaration order and stop at the first difference. The string
                ' comparisons are ordinal and case-sensitive. objInfo and each of this instance's
                ' compared strings must be non-Nothing, except SslPortNo when SSL is off.
                If Not TimeOut.Equals(.TimeOut) Then Return False
                If Not ServerAddress.Equals(.ServerAddress) Then Return False
                If Not SearchBase.Equals(.SearchBase) Then Return False
                ' A range matters only when there is a base to search. SearchBase has just been
                ' found equal, so the inner test returns False unless both bases are empty. For
                ' example, two entries with base "" and ranges "EntireTree" and "OneHierarchy"
                ' still compare equal; with base "dc=a" on both, the same two ranges make Equals
                ' return False.
                If Not SearchRange.Equals(.SearchRange) Then
                    If Not String.IsNullOrEmpty(.SearchBase) OrElse Not String.IsNullOrEmpty(SearchBase) Then Return False
                End If
                If Not SearchBase2.Equals(.SearchBase2) Then Return False
                ' The same base-before-range rule applies to the second pair, and it relies on
                ' SearchBase2 being checked just above.
                If Not SearchRange2.Equals(.SearchRange2) Then
                    If Not String.IsNullOrEmpty(.SearchBase2) OrElse Not String.IsNullOrEmpty(SearchBase2) Then Return False
                End If
                If Not SearchBase3.Equals(.SearchBase3) Then Return False
                ' The same rule applies to the third pair, which likewise depends on the
                ' SearchBase3 check running first.
                If Not SearchRange3.Equals(.SearchRange3) Then
                    If Not String.IsNullOrEmpty(.SearchBase3) OrElse Not String.IsNullOrEmpty(SearchBase3) Then Return False
                End If
                If Not SearchAttribute.Equals(.SearchAttribute) Then Return False
                If Not GetUserName.Equals(.GetUserName) Then Return False
                If Not UserNameAttribute.Equals(.UserNameAttribute) Then Return False
                If Not SslOn.Equals(.SslOn) Then Return False
                ' The nested comparison rules for verification strength are left to
                ' CVerificationStrength.Equals.
                If Not VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                ' SslOn was compared just above, so both sides agree on SSL. When it is off,
                ' AndAlso skips the port check: entries with SslOn "Off" and SslPortNo "636" and
                ' "1636" are equal, and SslPortNo may even be Nothing. Reading IsSslOn here can
                ' rewrite an empty SslOn of this instance to "Off".
                If IsSslOn AndAlso Not SslPortNo.Equals(.SslPortNo) Then Return False
                If Not AuthenticationMethod.Equals(.AuthenticationMethod) Then Return False
                If Not Referral.Equals(.Referral) Then Return False
                If Not LdapUser.Equals(.LdapUser) Then Return False
                If Not SynchronizedServer.Equals(.SynchronizedServer) Then Return False
            End With

            Return True
        End Function

#End Region

#Region " Property Detail"

        <XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' An empty or Nothing SslOn is rewritten to "Off" in place before the check, so
                ' merely reading this property can change the stored and serialized value. The
                ' match with "On" is case-sensitive, so "on" reads as False.
                If String.IsNullOrEmpty(mySslOn) Then mySslOn = COMMON_OFF
                If mySslOn.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter stores only the canonical "On" or "Off" text.
                If Value Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                ' This uses the same in-place normalization as IsSslOn, so an empty Referral
                ' becomes "Off" even though the field initializer defaults to "On". For example,
                ' an instance deserialized from an empty Referral element reads False here and
                ' then serializes "Off".
                If String.IsNullOrEmpty(myReferral) Then myReferral = COMMON_OFF
                If myReferral.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter stores only the canonical "On" or "Off" text.
                If Value Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property

#End Region

#End Region

    End Class
End Namespace
