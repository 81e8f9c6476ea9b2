' Keeps the settings for the main authentication search server as strings, with defaults in the
' field initializers and XmlSerializer working through the public properties. Copy returns a
' separate object with nested copies of the verification strength and LDAP user settings, so the
' two objects can be edited apart. Equals walks the settings in declaration order and fails at the
' first difference, but it overlooks a differing search range under an empty base and a differing
' SSL port while SSL is off. IsSslOn and IsReferral are Boolean views over the On and Off text,
' excluded from the XML, and the getters rewrite empty text to Off.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Data Structure.
    ''' </summary>
    <XmlType("AuthDataSearchServerSetting")> _
    Public Class CAuthDataSearchServerSetting

        '■< ===== Variable ===== >
#Region " Variable "

        ''' <summary>
        ''' Stored as text so it serializes as written; no numeric or range check is made when it is
        ''' set.
        ''' </summary>
        Private myTimeOut As String = "60"

        ''' <summary>
        ''' Placeholder address held until a server address is assigned; the setter validates
        ''' nothing.
        ''' </summary>
        Private myServerAddress As String = "0.0.0.0"

        Private mySearchBase As String = ""

        ''' <summary>
        ''' The three search pairs start with empty bases and the EntireTree range; a range is only
        ''' compared when its base has text.
        ''' </summary>
        Private mySearchRange As String = SubTree

        Private mySearchBase2 As String = ""

        Private mySearchRange2 As String = SubTree

        Private mySearchBase3 As String = ""

        Private mySearchRange3 As String = SubTree

        ''' <summary>
        ''' uid is the default for both the search attribute and the user-name attribute.
        ''' </summary>
        Private mySearchAttribute As String = "uid"

        ''' <summary>
        ''' Intended for one of the GetUserName_ constants; CardId is the starting value, and any
        ''' string is stored on set.
        ''' </summary>
        Private myGetUserName As String = GetUserName_CardId

        Private myUserNameAttribute As String = "uid"

        ''' <summary>
        ''' The On or Off text that IsSslOn reads; since it starts Off, SslPortNo plays no part in
        ''' Equals until SSL is enabled.
        ''' </summary>
        Private mySslOn As String = COMMON_OFF

        ''' <summary>
        ''' Both this and myLdapUser are created at construction, so the unchecked calls in Copy and
        ''' Equals work on a fresh object.
        ''' </summary>
        Private myVerificationStrength As New DataObjectV63.Device.AdminSetting.Network.Parameter.CVerificationStrength()

        ''' <summary>
        ''' 389 and 636 are the well-known LDAP and LDAP-over-SSL ports; PortNo is always compared,
        ''' SslPortNo only when SSL is on.
        ''' </summary>
        Private myPortNo As String = "389"

        Private mySslPortNo As String = "636"

        ''' <summary>
        ''' Intended for one of the AuthenticationMethod_ constants, starting at Simple.
        ''' </summary>
        Private myAuthenticationMethod As String = AuthenticationMethod_Simple

        Private myLdapUser As New CLdapUser()

        ''' <summary>
        ''' The initial On makes IsReferral True for a new object; empty text is read, and stored
        ''' back, as Off.
        ''' </summary>
        Private myReferral As String = COMMON_ON

        ''' <summary>
        ''' Default text 0; this class never interprets the value.
        ''' </summary>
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
        ''' The range constants store the words EntireTree and OneHierarchy, and those words, not
        ''' the member names, appear in the XML.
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

        ''' <summary>
        ''' Copy and Equals call into this object without a Nothing check, so it must not be set to
        ''' Nothing.
        ''' </summary>
        Public Property VerificationStrength() As DataObjectV63.Device.AdminSetting.Network.Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As DataObjectV63.Device.AdminSetting.Network.Parameter.CVerificationStrength)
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

        ''' <summary>
        ''' The same non-Nothing requirement applies here as for VerificationStrength.
        ''' </summary>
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

        ''' <summary>
        ''' Every property is assigned onto a new instance; shared strings are harmless since they
        ''' are immutable, and the nested objects are duplicated so edits to the copy stay off the
        ''' source.
        ''' </summary>
        Public Function Copy() As CAuthDataSearchServerSetting
            Dim objInstance As New CAuthDataSearchServerSetting()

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
                ' A nested copy is taken; sharing the reference would make the two settings
                ' objects change together.
                .VerificationStrength = VerificationStrength.Copy()
                .PortNo = PortNo
                .SslPortNo = SslPortNo
                .AuthenticationMethod = AuthenticationMethod
                .Referral = Referral
                ' The LDAP user settings are duplicated through their own Copy.
                .LdapUser = LdapUser.Copy()
                .SynchronizedServer = SynchronizedServer
            End With

            Return objInstance
        End Function

#End Region

#Region " Equals "

        ''' <summary>
        ''' Each comparison is a case-sensitive ordinal match and the first difference returns
        ''' False; a Nothing objInfo or a Nothing field on either side throws, because every check
        ''' calls Equals directly on a value.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthDataSearchServerSetting) As Boolean
            With objInfo
                If Not TimeOut.Equals(.TimeOut) Then Return False
                If Not ServerAddress.Equals(.ServerAddress) Then Return False
                If Not SearchBase.Equals(.SearchBase) Then Return False
                ' With SearchBase already equal, only a non-empty shared base makes a range
                ' difference count: two empty bases with EntireTree and OneHierarchy still compare
                ' equal, while the same non-empty base with those ranges does not.
                If Not SearchRange.Equals(.SearchRange) Then
                    If Not String.IsNullOrEmpty(.SearchBase) OrElse Not String.IsNullOrEmpty(SearchBase) Then Return False
                End If
                If Not SearchBase2.Equals(.SearchBase2) Then Return False
                ' The second and third pairs apply the same rule to their own base and range.
                If Not SearchRange2.Equals(.SearchRange2) Then
                    If Not String.IsNullOrEmpty(.SearchBase2) OrElse Not String.IsNullOrEmpty(SearchBase2) Then Return False
                End If
                If Not SearchBase3.Equals(.SearchBase3) Then Return False
                If Not SearchRange3.Equals(.SearchRange3) Then
                    If Not String.IsNullOrEmpty(.SearchBase3) OrElse Not String.IsNullOrEmpty(SearchBase3) Then Return False
                End If
                If Not SearchAttribute.Equals(.SearchAttribute) Then Return False
                If Not GetUserName.Equals(.GetUserName) Then Return False
                If Not UserNameAttribute.Equals(.UserNameAttribute) Then Return False
                ' Raw text comparison, so empty and Off are unequal here although IsSslOn treats
                ' both as off.
                If Not SslOn.Equals(.SslOn) Then Return False
                If Not VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                ' Both sides already share the SSL state because SslOn matched; with SSL off, 636
                ' against 637 still counts as equal. Calling IsSslOn may also replace an empty
                ' mySslOn with Off.
                If IsSslOn AndAlso Not SslPortNo.Equals(.SslPortNo) Then Return False
                If Not AuthenticationMethod.Equals(.AuthenticationMethod) Then Return False
                If Not Referral.Equals(.Referral) Then Return False
                ' Whatever CLdapUser's Equals treats as equal decides this check.
                If Not LdapUser.Equals(.LdapUser) Then Return False
                If Not SynchronizedServer.Equals(.SynchronizedServer) Then Return False
            End With

            Return True
        End Function

#End Region

#Region " Property Detail"

        ''' <summary>
        ''' Excluded from XML so only the SslOn text is written for this setting.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' Writes Off into the field when it is empty, so a read of this property changes
                ' the serialized SslOn value.
                If String.IsNullOrEmpty(mySslOn) Then mySslOn = COMMON_OFF
                ' Only the exact text On, matched case-sensitively, gives True; other text gives
                ' False without being rewritten.
                If mySslOn.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' One of the two constants is always stored, so anything set here reads back
                ' through the exact match above.
                If Value Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Mirrors IsSslOn for Referral and is likewise not serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                ' Empty text turns into Off despite the On default, so a blanked Referral reads as
                ' no referral from then on.
                If String.IsNullOrEmpty(myReferral) Then myReferral = COMMON_OFF
                If myReferral.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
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
