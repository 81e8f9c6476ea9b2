' Holds the connection and lookup settings for the LDAP server used by the LDAP search settings:
' address, ports, timeout, search base and attributes, authentication method, SSL and certificate
' verification, logon user, referral mode and a synchronized-server value. Every setting except
' the verification strength and the logon user is a string with a default set at its field. Copy
' assigns strings directly and passes the two nested objects through their own Copy methods.
' Equals compares field by field and stops at the first difference. IsSslOn and IsReferral are
' Boolean views over the SslOn and Referral strings, and their getters can rewrite those strings.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    Public Class CAuthDataSearchServerSetting

#Region "Const"

        ''' <summary>
        ''' On/Off values for SslOn and Referral.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Values for GetUserName; CardId is the default.
        ''' </summary>
        Public Const GetUserName_CardId As String = "CardId"
        Public Const GetUserName_UserName As String = "UserName"

        ''' <summary>
        ''' Values for AuthenticationMethod; Simple is the default.
        ''' </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

#End Region

        ''' <summary>タイム・アウト設定</summary>
        Private myTimeOut As String = "60"
        ''' <summary>
        ''' Stored as the text "60" and never parsed in this class.
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>LDAPサーバの住所やホスト名を設定する</summary>
        Private myServerAddress As String = "0.0.0.0"
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        ''' <summary>LDAPユーザーのディレクトリ構造の階層を設定する</summary>
        Private mySearchBase As String = ""
        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal value As String)
                mySearchBase = value
            End Set
        End Property

        ''' <summary>検索キーとして使用するLDAP属性を設定する</summary>
        Private mySearchAttribute As String = "uid"
        ''' <summary>
        ''' The search attribute and the user-name attribute both default to uid.
        ''' </summary>
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal value As String)
                mySearchAttribute = value
            End Set
        End Property

        ''' <summary>ユーザーログイン名としてのキーを設定する</summary>
        Private myGetUserName As String = GetUserName_CardId
        Public Property GetUserName() As String
            Get
                Return myGetUserName
            End Get
            Set(ByVal value As String)
                myGetUserName = value
            End Set
        End Property

        ''' <summary>ユーザーログイン名として使用するLDAP属性を設定する</summary>
        Private myUserNameAttribute As String = "uid"
        Public Property UserNameAttribute() As String
            Get
                Return myUserNameAttribute
            End Get
            Set(ByVal value As String)
                myUserNameAttribute = value
            End Set
        End Property

        ''' <summary>SSL設定</summary>
        Private mySslOn As String = COMMON_OFF
        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal value As String)
                mySslOn = value
            End Set
        End Property

        ''' <summary>証明書検証設定</summary>
        Private myVerificationStrength As New AdminSetting.Network.Parameter.CVerificationStrength
        ''' <summary>
        ''' This is a nested object rather than a string, so Copy and Equals delegate to its own
        ''' Copy and Equals.
        ''' </summary>
        Public Property VerificationStrength() As AdminSetting.Network.Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As AdminSetting.Network.Parameter.CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property

        ''' <summary>ポート番号</summary>
        Private myPortNo As String = "389"
        ''' <summary>
        ''' 389 and 636 are the standard ports for plain LDAP and for LDAP over SSL.
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>SSL接続用ポート番号</summary>
        Private mySslPortNo As String = "636"
        ''' <summary>
        ''' Compared in Equals only while SSL is on, so this value may differ between settings that
        ''' otherwise compare equal.
        ''' </summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        ''' <summary>認証方式</summary>
        Private myAuthenticationMethod As String = AuthenticationMethod_Simple
        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal value As String)
                myAuthenticationMethod = value
            End Set
        End Property

        ''' <summary>ログオンユーザー</summary>
        Private myLdapUser As New CLdapUser
        ''' <summary>
        ''' Like VerificationStrength, this is copied and compared through its own methods.
        ''' Replacing it with Nothing makes Copy and Equals throw.
        ''' </summary>
        Public Property LdapUser() As CLdapUser
            Get
                Return myLdapUser
            End Get
            Set(ByVal value As CLdapUser)
                myLdapUser = value
            End Set
        End Property

        ''' <summary>参照モード設定</summary>
        Private myReferral As String = COMMON_ON
        ''' <summary>
        ''' Referral mode is on by default, unlike SSL.
        ''' </summary>
        Public Property Referral() As String
            Get
                Return myReferral
            End Get
            Set(ByVal value As String)
                myReferral = value
            End Set
        End Property

        ''' <summary>同期LDAPサーバーによるLDAP認証</summary>
        Private mySynchronizedServer As String = "0"
        ''' <summary>
        ''' Stored as the text "0"; nothing in this class interprets it.
        ''' </summary>
        Public Property SynchronizedServer() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(ByVal value As String)
                mySynchronizedServer = value
            End Set
        End Property

#Region "Constructor & Methods"

        ''' <summary>
        ''' デフォルトパラメータ
        ''' </summary>
        ''' <remarks>デフォルトパラメータ</remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' パラメータコピー処理
        ''' </summary>
        ''' <returns>コピーをしたオブジェクト</returns>
        ''' <remarks>データコピー用</remarks>
        Public Function Copy() As CAuthDataSearchServerSetting
            ' Strings are immutable, so sharing them is enough. The two nested objects go through
            ' their own Copy methods instead of sharing the references.
            Dim info As New CAuthDataSearchServerSetting
            With info
                .TimeOut = Me.TimeOut
                .ServerAddress = Me.ServerAddress
                .SearchBase = Me.SearchBase
                .SearchAttribute = Me.SearchAttribute
                .GetUserName = Me.GetUserName
                .UserNameAttribute = Me.UserNameAttribute
                .SslOn = Me.SslOn
                .VerificationStrength = Me.VerificationStrength.Copy
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                .LdapUser = Me.LdapUser.Copy
                .SynchronizedServer = Me.SynchronizedServer
            End With
            Return info
        End Function

        ''' <summary>
        ''' パラメータ比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthDataSearchServerSetting) As Boolean
            ' Uses ordinal, case-sensitive comparisons in field order. A Nothing argument, or a
            ' Nothing string on this instance, throws instead of returning False.
            With objInfo
                If Not TimeOut.Equals(.TimeOut) Then Return False
                If Not ServerAddress.Equals(.ServerAddress) Then Return False
                If Not SearchBase.Equals(.SearchBase) Then Return False
                If Not SearchAttribute.Equals(.SearchAttribute) Then Return False
                If Not GetUserName.Equals(.GetUserName) Then Return False
                If Not UserNameAttribute.Equals(.UserNameAttribute) Then Return False
                If Not SslOn.Equals(.SslOn) Then Return False
                If Not VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                ' SslOn has just matched, so both sides share the same SSL state. For example,
                ' both set to "Off" with SslPortNo "636" and "637" still compare equal, but both
                ' set to "On" with those ports return False here.
                If Me.IsSslOn AndAlso Not SslPortNo.Equals(.SslPortNo) Then Return False
                If Not AuthenticationMethod.Equals(.AuthenticationMethod) Then Return False
                If Not Referral.Equals(.Referral) Then Return False
                If Not LdapUser.Equals(.LdapUser) Then Return False
                If Not SynchronizedServer.Equals(.SynchronizedServer) Then Return False
            End With
            Return True
        End Function

#End Region

        ''' <summary>SSL設定 ONの場合、true</summary>
        <XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' A read writes back: an empty SslOn becomes "Off". Even evaluating this inside
                ' Equals changes the serialized value from "" to "Off".
                If String.IsNullOrEmpty(mySslOn) Then mySslOn = COMMON_OFF
                ' The check is case-sensitive, so only "On" is on, and "ON" or "on" read as off.
                If mySslOn.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Always writes the exact constant, which is what the case-sensitive getter
                ' expects.
                If value Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>参照モード設定 ONの場合、true</summary>
        <XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                ' This has the same write-back as IsSslOn: an empty Referral becomes "Off", even
                ' though the field's own default is "On".
                If String.IsNullOrEmpty(myReferral) Then myReferral = COMMON_OFF
                ' The check is case-sensitive, so only the exact text "On" reads as on.
                If myReferral.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
