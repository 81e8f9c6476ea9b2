' Holds one LDAP search server's connection and user-lookup settings as strings plus two nested
' objects, in a shape that XmlSerializer reads and writes through the public read/write
' properties. Every property passes straight through to a field that starts with a preset default,
' so values from callers or deserialized XML are stored without validation. Copy builds a fresh
' instance and duplicates the two nested objects through their own Copy methods. Equals compares
' field by field and exits at the first difference, but it ignores a search range whose search
' base is empty and ignores the SSL port while SSL is off. IsSslOn and IsReferral are XML-ignored
' Boolean views over the On/Off strings, and because Equals reads IsSslOn it can rewrite an empty
' SslOn on this instance to Off.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter

Namespace UserAuth.Parameter

    ''' <summary>
    ''' LDAP認証情報(検索 詳細 副サーバー情報)
    ''' </summary>
    <XmlType("AuthDataSearchAlternateServerSettingDetail")> _
    Public Class CAuthDataSearchAlternateServerSettingDetail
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
                ' The timeout is kept as text; nothing here checks that it parses as a number, so
                ' a non-numeric value from XML survives until some consumer reads it.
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
                ' Only the SubTree and OneLevel constants are defined for ranges, but this setter
                ' stores whatever string it is given.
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
                ' Stores any string; CardId and UserName are the constants defined for this
                ' setting, and CardId is the default.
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
                ' The raw string is stored, and IsSslOn treats only the exact text On as enabled,
                ' so a value such as "on" or "ON" set here reads back as off.
                mySslOn = Value
            End Set
        End Property
        ''' <summary>サーバ証明書の検証強度</summary>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                ' Copy and Equals both call methods on this object, so storing Nothing here makes
                ' either of them throw a NullReferenceException.
                myVerificationStrength = Value
            End Set
        End Property
        ''' <summary>ポート番号</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                ' Unlike SslPortNo, this port is always compared in Equals, whatever the SSL
                ' state.
                myPortNo = Value
            End Set
        End Property
        ''' <summary>SSLポート番号</summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                ' This value only takes part in Equals while SSL is on, so two instances with SSL
                ' off can hold different SSL ports and still compare equal.
                mySslPortNo = Value
            End Set
        End Property
        ''' <summary>認証方式</summary>
        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                ' Five authentication constants are defined, but the setter accepts any string,
                ' and Equals compares it as exact, case-sensitive text.
                myAuthenticationMethod = Value
            End Set
        End Property
        ''' <summary>ユーザー情報</summary>
        Public Property LdapUser() As CLdapUser
            Get
                Return myLdapUser
            End Get
            Set(ByVal Value As CLdapUser)
                ' Copy and Equals call methods on the stored user object, so it must stay
                ' non-Nothing for them to work.
                myLdapUser = Value
            End Set
        End Property
        ''' <summary>参照先情報</summary>
        Public Property Referral() As String
            Get
                Return myReferral
            End Get
            Set(ByVal Value As String)
                ' The raw string is stored; IsReferral maps it to a Boolean, with only the exact
                ' text On read as True.
                myReferral = Value
            End Set
        End Property
        ''' <summary>同期サーバー</summary>
        Public Property SynchronizedServer() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(ByVal Value As String)
                ' Kept as text and compared by exact characters in Equals, so "0" and "00" count
                ' as different values.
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
        Public Function Copy() As CAuthDataSearchAlternateServerSettingDetail
            ' The parameterless constructor gives every field its default first, and the
            ' assignments below then overwrite each of them.
            Dim objNewInstance As New CAuthDataSearchAlternateServerSettingDetail
            With objNewInstance
                ' Strings in .NET are immutable, so sharing these references with the source still
                ' leaves the two instances independent.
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
                ' The nested settings are duplicated through their own Copy so that edits to the
                ' new instance's nested object do not reach the source; the source's
                ' VerificationStrength must be non-Nothing.
                .VerificationStrength = Me.VerificationStrength.Copy()
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                ' Same duplication for the user object, which must likewise be non-Nothing on the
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
        Public Function Equals(ByVal objInfo As CAuthDataSearchAlternateServerSettingDetail) As Boolean
            ' Every string test calls Equals on this instance's value, so each string field of Me
            ' and objInfo itself must be non-Nothing; a Nothing field on objInfo just yields
            ' False. String.Equals is ordinal and case-sensitive here.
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
                    ' This is reached only after both search bases matched, so both tests look at
                    ' the same value, and a range mismatch counts only when that base is
                    ' non-empty. Example: with both bases "" and ranges EntireTree versus
                    ' OneHierarchy the check passes; with both bases "ou=a" the same ranges return
                    ' False.
                    If Not String.IsNullOrEmpty(.SearchBase) OrElse Not String.IsNullOrEmpty(Me.SearchBase) Then
                        Return False
                    End If
                End If
                If Not Me.SearchBase2.Equals(.SearchBase2) Then
                    Return False
                End If
                If Not Me.SearchRange2.Equals(.SearchRange2) Then
                    ' The same rule applies to the second base and range: differing ranges are
                    ' ignored while SearchBase2 is empty on both sides.
                    If Not String.IsNullOrEmpty(.SearchBase2) OrElse Not String.IsNullOrEmpty(Me.SearchBase2) Then
                        Return False
                    End If
                End If
                If Not Me.SearchBase3.Equals(.SearchBase3) Then
                    Return False
                End If
                If Not Me.SearchRange3.Equals(.SearchRange3) Then
                    ' The same rule applies to the third pair, keyed on SearchBase3.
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
                ' Equality of the certificate settings is whatever CVerificationStrength.Equals
                ' decides.
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then
                    Return False
                End If
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
                'SSL有効時の場合規定外の場合は確認しない
                If Me.IsSslOn Then
                    ' SslOn has already matched, so both sides share one SSL state and the SSL
                    ' port is compared only when it is On. Example: both SslOn "Off", SslPortNo
                    ' "636" versus "1636", and Equals still returns True. Reading IsSslOn in the
                    ' If above also turns an empty SslOn on this instance into Off, while objInfo
                    ' keeps "".
                    If Not Me.SslPortNo.Equals(.SslPortNo) Then
                        Return False
                    End If
                End If
                If Not Me.AuthenticationMethod.Equals(.AuthenticationMethod) Then
                    Return False
                End If
                ' Referral is compared as raw text, so "" and "Off" differ here even though
                ' IsReferral reads both as False.
                If Not Me.Referral.Equals(.Referral) Then
                    Return False
                End If
                ' Equality of the user settings is whatever CLdapUser.Equals decides.
                If Not Me.LdapUser.Equals(.LdapUser) Then
                    Return False
                End If
                If Not Me.SynchronizedServer.Equals(.SynchronizedServer) Then
                    Return False
                End If
            End With
            ' Reached only when every test above either matched or was skipped by the empty-base
            ' or SSL-off rules.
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
                ' An empty or Nothing value is written back into the field as Off, so even a read
                ' changes what SslOn and XML serialization will later see.
                If String.IsNullOrEmpty(mySslOn) Then
                    mySslOn = COMMON_OFF
                End If
                ' Only the exact, case-sensitive text On gives True; Off and any other text give
                ' False.
                If mySslOn.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the two constants, so a value set here always round-trips
                ' through the getter.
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
                ' Empty or Nothing becomes Off and is stored, although a new instance starts with
                ' Referral set to On.
                If String.IsNullOrEmpty(myReferral) Then
                    myReferral = COMMON_OFF
                End If
                ' As with SSL, only the exact text On reads as True.
                If myReferral.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Only the On and Off constants are ever written through this setter.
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
