' Stores the settings for one LDAP search server, including address, ports, timeout, three search
' bases with their ranges, user-name attributes, SSL, authentication method and referral, as
' XmlSerializer-friendly string properties plus two nested objects. Each property simply reads or
' writes a field that starts at a fixed default, with no checks on the value. Copy creates a new
' instance and clones the nested certificate and user objects through their own Copy methods.
' Equals checks fields in a fixed order with early return and skips a search range whose base is
' empty on both sides and the SSL port while SSL is off. IsSslOn and IsReferral give XML-ignored
' Boolean access to the On/Off strings and rewrite an empty string to Off when read.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter

Namespace UserAuth.Parameter

    ''' <summary>
    ''' LDAP認証情報(検索 詳細)
    ''' </summary>
    <XmlType("AuthDataSearchServerSetting")> _
    Public Class CAuthDataSearchServerSetting
        ''' <summary>On(SSL)</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>Off(SSL)</summary>
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>Get Species info ユーザー名取得 CardId</summary>
        Public Const GetUserName_CardId = "CardId"
        ''' <summary>Get Species info ユーザー名取得 UserName</summary>
        Public Const GetUserName_UserName = "UserName"
        ''' <summary>Authentication Methods 認証方式 simple</summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        ''' <summary>Authentication Methods 認証方式 digest-md5</summary>
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        ''' <summary>Authentication Methods 認証方式 gssspnego</summary>
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        ''' <summary>Authentication Methods 認証方式 ntlmv1</summary>
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        ''' <summary>Authentication Methods 認証方式 ntlmv2</summary>
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"
        ''' <summary>Entire Tree</summary>
        Public Const SubTree As String = "EntireTree"
        ''' <summary>One Hierarchy</summary>
        Public Const OneLevel As String = "OneHierarchy"

#Region "Declaration"
        ''' <summary>タイムアウト</summary>
        Dim myTimeOut As String = "60"
        ''' <summary>サーバーアドレス</summary>
        Dim myServerAddress As String = "0.0.0.0"
        ''' <summary>ユーザーの検索場所</summary>
        Dim mySearchBase As String = ""
        ''' <summary>検索基点の範囲</summary>
        Dim mySearchRange As String = SubTree
        ''' <summary>ユーザーの検索場所2</summary>
        Dim mySearchBase2 As String = ""
        ''' <summary>検索基点の範囲2</summary>
        Dim mySearchRange2 As String = SubTree
        ''' <summary>ユーザーの検索場所3</summary>
        Dim mySearchBase3 As String = ""
        ''' <summary>検索基点の範囲3</summary>
        Dim mySearchRange3 As String = SubTree
        ''' <summary>ユーザの検索項目</summary>
        Dim mySearchAttribute As String = "uid"
        ''' <summary>ユーザー名の取得</summary>
        Dim myGetUserName As String = GetUserName_CardId
        ''' <summary>ユーザー名とする属性</summary>
        Dim myUserNameAttribute As String = "uid"
        ''' <summary>SSLの使用</summary>
        Dim mySslOn As String = COMMON_OFF
        ''' <summary>サーバ証明書の検証強度</summary>
        Dim myVerificationStrength As New CVerificationStrength
        ''' <summary>ポート番号</summary>
        Dim myPortNo As String = "389"
        ''' <summary>SSLポート番号</summary>
        Dim mySslPortNo As String = "636"
        ''' <summary>認証方式</summary>
        Dim myAuthenticationMethod As String = AuthenticationMethod_Simple
        ''' <summary>ユーザー情報</summary>
        Dim myLdapUser As New CLdapUser
        ''' <summary>参照先情報</summary>
        Dim myReferral As String = COMMON_ON
        ''' <summary>同期サーバー</summary>
        Dim mySynchronizedServer As String = "0"
#End Region

#Region "Property"
        ''' <summary>タイムアウト</summary>
        Public Property TimeOut() As String
            Get
                ' The timeout stays text; a value that is not a number is neither rejected nor
                ' converted here.
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        ''' <summary>サーバーアドレス</summary>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                ' The address is stored as given, with no format check; until it is set it keeps
                ' the default 0.0.0.0.
                myServerAddress = value
            End Set
        End Property
        ''' <summary>ユーザーの検索場所</summary>
        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal value As String)
                mySearchBase = value
            End Set
        End Property
        ''' <summary>検索基点の範囲</summary>
        Public Property SearchRange() As String
            Get
                Return mySearchRange
            End Get
            Set(ByVal value As String)
                ' SubTree and OneLevel are the defined range values, yet the setter stores any
                ' string it receives.
                mySearchRange = value
            End Set
        End Property
        ''' <summary>ユーザーの検索場所2</summary>
        Public Property SearchBase2() As String
            Get
                Return mySearchBase2
            End Get
            Set(ByVal Value As String)
                mySearchBase2 = Value
            End Set
        End Property
        ''' <summary>検索基点の範囲2</summary>
        Public Property SearchRange2() As String
            Get
                Return mySearchRange2
            End Get
            Set(ByVal Value As String)
                mySearchRange2 = Value
            End Set
        End Property
        ''' <summary>ユーザーの検索場所3</summary>
        Public Property SearchBase3() As String
            Get
                Return mySearchBase3
            End Get
            Set(ByVal Value As String)
                mySearchBase3 = Value
            End Set
        End Property
        ''' <summary>検索基点の範囲3</summary>
        Public Property SearchRange3() As String
            Get
                Return mySearchRange3
            End Get
            Set(ByVal Value As String)
                mySearchRange3 = Value
            End Set
        End Property
        ''' <summary>ユーザの検索項目</summary>
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property
        ''' <summary>ユーザー名の取得</summary>
        Public Property GetUserName() As String
            Get
                Return myGetUserName
            End Get
            Set(ByVal Value As String)
                ' CardId, the default, and UserName are the defined values, but any string is
                ' kept.
                myGetUserName = Value
            End Set
        End Property
        ''' <summary>ユーザー名とする属性</summary>
        Public Property UserNameAttribute() As String
            Get
                Return myUserNameAttribute
            End Get
            Set(ByVal Value As String)
                myUserNameAttribute = Value
            End Set
        End Property
        ''' <summary>SSLの使用</summary>
        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                ' The stored string is what IsSslOn inspects, and only the exact text On counts as
                ' enabled there, so "on" stored here behaves as off.
                mySslOn = Value
            End Set
        End Property
        ''' <summary>サーバ証明書の検証強度</summary>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                ' Both Copy and Equals call into this object, so assigning Nothing makes those
                ' methods throw a NullReferenceException.
                myVerificationStrength = Value
            End Set
        End Property
        ''' <summary>ポート番号</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                ' This port is compared in Equals in every case, not only when SSL is off.
                myPortNo = Value
            End Set
        End Property
        ''' <summary>SSLポート番号</summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                ' Ignored by Equals while SSL is off, so it may differ between instances that
                ' still compare equal.
                mySslPortNo = Value
            End Set
        End Property
        ''' <summary>認証方式</summary>
        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                ' Any text is stored; Equals later requires an exact, case-sensitive match against
                ' the other instance's value.
                myAuthenticationMethod = Value
            End Set
        End Property
        ''' <summary>ユーザー情報</summary>
        Public Property LdapUser() As CLdapUser
            Get
                Return myLdapUser
            End Get
            Set(ByVal Value As CLdapUser)
                ' Must remain non-Nothing, since Copy and Equals call methods on it.
                myLdapUser = Value
            End Set
        End Property
        ''' <summary>参照先情報</summary>
        Public Property Referral() As String
            Get
                Return myReferral
            End Get
            Set(ByVal Value As String)
                ' Stored as raw text; the IsReferral property reads exact On as True and
                ' everything else as False.
                myReferral = Value
            End Set
        End Property
        ''' <summary>同期サーバー</summary>
        Public Property SynchronizedServer() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(ByVal Value As String)
                ' Compared as text in Equals, so numerically equal strings such as "0" and "00"
                ' are treated as different.
                mySynchronizedServer = Value
            End Set
        End Property
#End Region

#Region "Methods"
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthDataSearchServerSetting
            ' The new instance starts from the constructor defaults, and every field is then
            ' overwritten from this one.
            Dim objNewInstance As New CAuthDataSearchServerSetting
            With objNewInstance
                ' Assigning the string references is enough for independence, because .NET strings
                ' cannot be modified in place.
                .TimeOut = Me.TimeOut
                .ServerAddress = Me.ServerAddress
                .SearchBase = Me.SearchBase
                .SearchRange = Me.SearchRange
                .SearchBase2 = Me.SearchBase2
                .SearchRange2 = Me.SearchRange2
                .SearchBase3 = Me.SearchBase3
                .SearchRange3 = Me.SearchRange3
                .SearchAttribute = Me.SearchAttribute
                .GetUserName = Me.GetUserName
                .UserNameAttribute = Me.UserNameAttribute
                .SslOn = Me.SslOn
                ' Cloning through Copy keeps later changes to the new instance's certificate
                ' settings from affecting this one; the source's VerificationStrength must not be
                ' Nothing.
                .VerificationStrength = Me.VerificationStrength.Copy()
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                ' The user object is cloned the same way and must also be non-Nothing on the
                ' source.
                .LdapUser = Me.LdapUser.Copy()
                .SynchronizedServer = Me.SynchronizedServer
            End With
            Return objNewInstance
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthDataSearchServerSetting) As Boolean
            ' Checks stop at the first mismatch; Me's string fields and objInfo must be
            ' non-Nothing, while a Nothing on objInfo's side simply compares unequal. Matching is
            ' ordinal and case-sensitive.
            With objInfo
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                If Not Me.ServerAddress.Equals(.ServerAddress) Then
                    Return False
                End If
                If Not Me.SearchBase.Equals(.SearchBase) Then
                    Return False
                End If
                If Not Me.SearchRange.Equals(.SearchRange) Then
                    ' The bases were already found equal, so this only asks whether the shared
                    ' base is non-empty; an empty base makes the range irrelevant. Example: both
                    ' bases "", ranges EntireTree versus OneHierarchy, and the check passes; with
                    ' both bases "dc=x" the mismatch returns False.
                    If Not String.IsNullOrEmpty(.SearchBase) OrElse Not String.IsNullOrEmpty(Me.SearchBase) Then
                        Return False
                    End If
                End If
                If Not Me.SearchBase2.Equals(.SearchBase2) Then
                    Return False
                End If
                If Not Me.SearchRange2.Equals(.SearchRange2) Then
                    ' The same empty-base exemption for the second range, based on SearchBase2.
                    If Not String.IsNullOrEmpty(.SearchBase2) OrElse Not String.IsNullOrEmpty(Me.SearchBase2) Then
                        Return False
                    End If
                End If
                If Not Me.SearchBase3.Equals(.SearchBase3) Then
                    Return False
                End If
                If Not Me.SearchRange3.Equals(.SearchRange3) Then
                    ' The same empty-base exemption for the third range, based on SearchBase3.
                    If Not String.IsNullOrEmpty(.SearchBase3) OrElse Not String.IsNullOrEmpty(Me.SearchBase3) Then
                        Return False
                    End If
                End If
                If Not Me.SearchAttribute.Equals(.SearchAttribute) Then
                    Return False
                End If
                If Not Me.GetUserName.Equals(.GetUserName) Then
                    Return False
                End If
                If Not Me.UserNameAttribute.Equals(.UserNameAttribute) Then
                    Return False
                End If
                If Not Me.SslOn.Equals(.SslOn) Then
                    Return False
                End If
                ' The comparison of certificate settings is left entirely to
                ' CVerificationStrength.Equals.
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then
                    Return False
                End If
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
                'SSL有効時の場合規定外の場合は確認しない
                If Me.IsSslOn Then
                    ' Since SslOn matched above, both sides share one SSL state, and the SSL port
                    ' is checked only when that state is On. Example: SslOn "Off" on both,
                    ' SslPortNo "636" versus "1636", and the result stays True. The IsSslOn read
                    ' just before also rewrites an empty SslOn on Me to Off.
                    If Not Me.SslPortNo.Equals(.SslPortNo) Then
                        Return False
                    End If
                End If
                If Not Me.AuthenticationMethod.Equals(.AuthenticationMethod) Then
                    Return False
                End If
                ' The raw strings are compared, so an empty Referral and "Off" count as different
                ' here although IsReferral treats both as False.
                If Not Me.Referral.Equals(.Referral) Then
                    Return False
                End If
                ' The comparison of user settings is left to CLdapUser.Equals.
                If Not Me.LdapUser.Equals(.LdapUser) Then
                    Return False
                End If
                If Not Me.SynchronizedServer.Equals(.SynchronizedServer) Then
                    Return False
                End If
            End With
            ' Returned only when no check above found a difference that its rule counts.
            Return True
        End Function
#End Region

#Region "Additional Method for XML"
        ''' <summary>
        ''' xml serialize時は無視される.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsSslOn() As Boolean
            Get
                ' The read normalizes an empty or Nothing field to Off and keeps that change, so
                ' it is visible afterwards through SslOn and in serialized XML.
                If String.IsNullOrEmpty(mySslOn) Then
                    mySslOn = COMMON_OFF
                End If
                ' True requires the exact, case-sensitive text On; any other stored value reads as
                ' False.
                If mySslOn.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Only the On and Off constants are written here, so the getter always reads back
                ' the Boolean that was set.
                If value Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' xml serialize時は無視される.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsReferral() As Boolean
            Get
                ' An empty or Nothing Referral is stored as Off, even though the field's initial
                ' value is On.
                If String.IsNullOrEmpty(myReferral) Then
                    myReferral = COMMON_OFF
                End If
                ' Only the exact text On yields True.
                If myReferral.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes one of the two constants, matching what the getter tests for.
                If value Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property
#End Region
    End Class

End Namespace
