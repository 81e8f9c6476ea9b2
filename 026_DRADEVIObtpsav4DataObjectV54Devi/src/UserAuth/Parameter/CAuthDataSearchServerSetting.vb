' Holds the server part of the LDAP search setting: timeout, server address, search base, card and
' user-name attributes, SSL flag and SSL port, plain port, authentication method, referral flag
' and synchronized server, plus a nested verification strength object and a nested LDAP user
' object. Most values are strings with defaults from the field initializers, and public constants
' give the on/off, user-name source and authentication method spellings. Copy and Equals treat the
' whole setting as one value, passing the two nested objects to their own Copy and Equals. IsSslOn
' and IsReferral are excluded from XML and turn the on/off strings into Booleans, but their
' getters write "Off" back into an empty flag, and Equals calls IsSslOn, so a comparison can
' change this object.
Namespace UserAuth.Parameter

    ''' <summary>
    ''' 「サーバーの設定」を管理するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthDataSearchServerSetting
        ''' <summary>サーバーへの問い合わせタイムアウトを表す変数</summary>
        Private myTimeOut As String = "60"
        ''' <summary>LDAP検索サーバーのIPアドレスを表す変数</summary>
        Private myServerAddress As String = "0.0.0.0"
        ''' <summary>データの検索場所を表す変数</summary>
        Private mySearchBase As String = ""
        ''' <summary>照合するカード属性を表す変数</summary>
        Private mySearchAttribute As String = "uid"
        ''' <summary>制限ユーザータイプを表す変数</summary>
        Private myGetUserName As String = GetUserName_CardId
        ''' <summary>ユーザー名属性を表す変数</summary>
        Private myUserNameAttribute As String = "uid"
        ''' <summary>「LDAP検索」のSSLの使用を表す変数</summary>
        Private mySslOn As String = COMMON_OFF
        ''' <summary>CA証明書検証レベルを表す変数</summary>
        Private myVerificationStrength As New Device.AdminSetting.Network.Parameter.CVerificationStrength
        ''' <summary>「LDAP検索」ポート番号を表す変数</summary>
        Private myPortNo As String = "389"
        ''' <summary>「LDAP検索」のSSL用のポート番号を表す変数</summary>
        Private mySslPortNo As String = "636"
        ''' <summary>認証方式を表す変数</summary>
        Private myAuthenticationMethod As String = AuthenticationMethod_Simple
        ''' <summary>ログインユーザーのLDAPユーザーを表す変数</summary>
        Private myLdapUser As New CLdapUser
        ''' <summary>リファーラルを表す変数</summary>
        Private myReferral As String = COMMON_ON
        ''' <summary>同期するサーバーを表す変数</summary>
        Private mySynchronizedServer As String = "0"
        ''' <summary>プロパティのON設定を表す共通定数値</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>プロパティのOFF設定を表す共通定数値</summary>
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>制限ユーザータイプはカード情報による実行可能である場合を表す旨の定数</summary>
        Public Const GetUserName_CardId As String = "CardId"
        ''' <summary>制限ユーザータイプはLDAP情報による実行可能である場合を表す旨の定数</summary>
        Public Const GetUserName_UserName As String = "UserName"
        ''' <summary>認証方式はSimpleである場合を表す旨の定数</summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        ''' <summary>認証方式はDigestMd5である場合を表す旨の定数</summary>
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        ''' <summary>認証方式はGssSpnegoである場合を表す旨の定数</summary>
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        ''' <summary>認証方式はNtlmv1である場合を表す旨の定数</summary>
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        ''' <summary>認証方式はNtlmv2である場合を表す旨の定数</summary>
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"
        ''' <summary>
        ''' サーバーへの問い合わせタイムアウトのプロパティ
        ''' </summary>
        ''' <value>サーバーへの問い合わせタイムアウト</value>
        ''' <returns>サーバーへの問い合わせタイムアウト</returns>
        ''' <remarks></remarks>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                ' Stored as text with no parsing or range check; the initializer sets "60".
                Me.myTimeOut = value
            End Set
        End Property
        ''' <summary>
        ''' LDAP検索サーバーのIPアドレスを表すプロパティ
        ''' </summary>
        ''' <value>LDAP検索サーバーのIPアドレス</value>
        ''' <returns>LDAP検索サーバーのIPアドレス</returns>
        ''' <remarks></remarks>
        Public Property ServerAddress() As String
            Get
                Return Me.myServerAddress
            End Get
            Set(ByVal value As String)
                Me.myServerAddress = value
            End Set
        End Property
        ''' <summary>
        ''' データの検索場所を表すプロパティ
        ''' </summary>
        ''' <value>データの検索場所</value>
        ''' <returns>データの検索場所</returns>
        ''' <remarks></remarks>
        Public Property SearchBase() As String
            Get
                Return Me.mySearchBase
            End Get
            Set(ByVal value As String)
                Me.mySearchBase = value
            End Set
        End Property
        ''' <summary>
        ''' 照合するカード属性を表すプロパティ
        ''' </summary>
        ''' <value>照合するカード属性</value>
        ''' <returns>照合するカード属性</returns>
        ''' <remarks></remarks>
        Public Property SearchAttribute() As String
            Get
                Return Me.mySearchAttribute
            End Get
            Set(ByVal value As String)
                Me.mySearchAttribute = value
            End Set
        End Property
        ''' <summary>
        ''' 制限ユーザータイプを表すプロパティ
        ''' </summary>
        ''' <value>制限ユーザータイプ</value>
        ''' <returns>制限ユーザータイプ</returns>
        ''' <remarks></remarks>
        Public Property GetUserName() As String
            Get
                Return Me.myGetUserName
            End Get
            Set(ByVal value As String)
                ' GetUserName_CardId and GetUserName_UserName give the spellings declared here,
                ' but the setter does not enforce them.
                Me.myGetUserName = value
            End Set
        End Property
        ''' <summary>
        ''' ユーザー名属性を表すプロパティ
        ''' </summary>
        ''' <value>ユーザー名属性</value>
        ''' <returns>ユーザー名属性</returns>
        ''' <remarks></remarks>
        Public Property UserNameAttribute() As String
            Get
                Return Me.myUserNameAttribute
            End Get
            Set(ByVal value As String)
                Me.myUserNameAttribute = value
            End Set
        End Property
        ''' <summary>
        ''' 「LDAP検索」のSSLの使用を表すプロパティ
        ''' </summary>
        ''' <value>「LDAP検索」のSSLの使用</value>
        ''' <returns>「LDAP検索」のSSLの使用</returns>
        ''' <remarks></remarks>
        Public Property SslOn() As String
            Get
                Return Me.mySslOn
            End Get
            Set(ByVal value As String)
                ' The raw string is kept; IsSslOn interprets it, and Equals uses that reading to
                ' decide whether SslPortNo takes part.
                Me.mySslOn = value
            End Set
        End Property
        ''' <summary>
        ''' CA証明書検証レベルを管理するオブジェクトで、<br/>
        ''' CA証明書検証レベル　の設定と取得を行う
        ''' </summary>
        ''' <value>CA証明書検証レベル</value>
        ''' <returns>CA証明書検証レベル</returns>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As Device.AdminSetting.Network.Parameter.CVerificationStrength
            Get
                Return Me.myVerificationStrength
            End Get
            Set(ByVal value As Device.AdminSetting.Network.Parameter.CVerificationStrength)
                ' Copy and Equals call into this object, so it must not be Nothing; replacing it
                ' drops the instance created by the field initializer.
                Me.myVerificationStrength = value
            End Set
        End Property
        ''' <summary>
        ''' 「LDAP検索」ポート番号を表すプロパティ
        ''' </summary>
        ''' <value>「LDAP検索」ポート番号</value>
        ''' <returns>「LDAP検索」ポート番号</returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                ' Ports are kept as strings, with no numeric or range check here.
                Me.myPortNo = value
            End Set
        End Property
        ''' <summary>
        ''' 「LDAP検索」のSSL用のポート番号を表すプロパティ
        ''' </summary>
        ''' <value>「LDAP検索」のSSL用のポート番号</value>
        ''' <returns>「LDAP検索」のSSL用のポート番号</returns>
        ''' <remarks></remarks>
        Public Property SslPortNo() As String
            Get
                Return Me.mySslPortNo
            End Get
            Set(ByVal value As String)
                Me.mySslPortNo = value
            End Set
        End Property
        ''' <summary>
        ''' 認証方式を表すプロパティ
        ''' </summary>
        ''' <value>認証方式</value>
        ''' <returns>認証方式</returns>
        ''' <remarks></remarks>
        Public Property AuthenticationMethod() As String
            Get
                Return Me.myAuthenticationMethod
            End Get
            Set(ByVal value As String)
                ' The AuthenticationMethod_ constants give the accepted spellings, but any string
                ' is stored.
                Me.myAuthenticationMethod = value
            End Set
        End Property
        ''' <summary>
        ''' ログインユーザーのLDAPユーザーを表すプロパティ
        ''' </summary>
        ''' <value>ログインユーザーのLDAPユーザー</value>
        ''' <returns>ログインユーザーのLDAPユーザー</returns>
        ''' <remarks></remarks>
        Public Property LdapUser() As CLdapUser
            Get
                Return Me.myLdapUser
            End Get
            Set(ByVal value As CLdapUser)
                ' As with VerificationStrength, Copy and Equals call methods on this object, so it
                ' must not be Nothing.
                Me.myLdapUser = value
            End Set
        End Property
        ''' <summary>
        ''' リファーラルを表すプロパティ
        ''' </summary>
        ''' <value>リファーラル</value>
        ''' <returns>リファーラル</returns>
        ''' <remarks></remarks>
        Public Property Referral() As String
            Get
                Return Me.myReferral
            End Get
            Set(ByVal value As String)
                ' The field starts as "On", so a new setting reports IsReferral True until it is
                ' changed.
                Me.myReferral = value
            End Set
        End Property
        ''' <summary>
        ''' 同期するサーバーを表すプロパティ
        ''' </summary>
        ''' <value>同期するサーバー</value>
        ''' <returns>同期するサーバー</returns>
        ''' <remarks></remarks>
        Public Property SynchronizedServer() As String
            Get
                Return Me.mySynchronizedServer
            End Get
            Set(ByVal value As String)
                Me.mySynchronizedServer = value
            End Set
        End Property

        ''' <summary>
        ''' クラスのコンストラクタ
        ''' </summary>
        ''' <remarks>デフォルトコンストラクタ</remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' クラスのコピーを作成　						
        ''' </summary>
        ''' <returns>複製したデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthDataSearchServerSetting
            ' Strings are carried across through the setters; VerificationStrength and LdapUser
            ' are taken from their own Copy results instead of this object's references.
            Dim objRtn As New CAuthDataSearchServerSetting

            With objRtn
                .TimeOut = Me.TimeOut
                .ServerAddress = Me.ServerAddress
                .SearchBase = Me.SearchBase
                .SearchAttribute = Me.SearchAttribute
                .GetUserName = Me.GetUserName
                .UserNameAttribute = Me.UserNameAttribute
                .SslOn = Me.SslOn
                .VerificationStrength = Me.VerificationStrength.Copy()
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                .LdapUser = Me.LdapUser.Copy()
                .SynchronizedServer = Me.SynchronizedServer
            End With

            Return objRtn
        End Function
        ''' <summary>
        ''' クラスの値が等しいかどうかを判定　						
        ''' </summary>
        ''' <param name="objInfo">比較する情報						</param>
        ''' <returns>True:等しい　False:等しくない						</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthDataSearchServerSetting) _
                                    As Boolean
            With objInfo
                ' Checks run in field order and stop at the first difference. String checks are
                ' ordinal and case-sensitive, so "Simple" and "simple" differ. objInfo and every
                ' member of this object that is compared must not be Nothing.
                If Me.TimeOut.Equals(.TimeOut) = False Then
                    Return False
                End If
                If Me.ServerAddress.Equals(.ServerAddress) = False Then
                    Return False
                End If
                If Me.SearchBase.Equals(.SearchBase) = False Then
                    Return False
                End If
                If Me.SearchAttribute.Equals(.SearchAttribute) = False Then
                    Return False
                End If
                If Me.GetUserName.Equals(.GetUserName) = False Then
                    Return False
                End If
                If Me.UserNameAttribute.Equals(.UserNameAttribute) = False Then
                    Return False
                End If
                If Me.SslOn.Equals(.SslOn) = False Then
                    Return False
                End If
                ' The nested objects decide their part of equality through their own Equals.
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then
                    Return False
                End If
                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                ' SslPortNo matters only when this object's SSL flag reads as on, and because
                ' SslOn was already found equal, both sides agree on that flag. Example: both
                ' "Off" with SSL ports "636" and "1636" still compare equal, while both "On" with
                ' the same ports do not. If SslOn is empty on both sides, this call first rewrites
                ' this object's field to "Off".
                If Me.IsSslOn Then
                    If Me.SslPortNo.Equals(.SslPortNo) = False Then
                        Return False
                    End If
                End If
                If Me.AuthenticationMethod.Equals(.AuthenticationMethod) = False Then
                    Return False
                End If
                If Me.Referral.Equals(.Referral) = False Then
                    Return False
                End If
                If Me.LdapUser.Equals(.LdapUser) = False Then
                    Return False
                End If
                If Me.SynchronizedServer.Equals(.SynchronizedServer) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        '''「SSLの使用」設定をONかどうかであり、
        '''使用可能ならtrueに設定しますそれ外の場合false
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property IsSslOn() As Boolean
            Get
                ' An empty or Nothing flag is written back as "Off" before the test, so reading
                ' this property has a side effect on SslOn and on later serialization.
                If String.IsNullOrEmpty(Me.mySslOn) Then Me.mySslOn = COMMON_OFF
                ' Exact, case-sensitive match: only "On" gives True, and "ON" or "on" read as off.
                If Me.mySslOn.Equals(COMMON_ON) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Only the canonical constants are written, so a value set here reads back through
                ' SslOn in the same spelling.
                If value = True Then
                    Me.mySslOn = COMMON_ON
                Else
                    Me.mySslOn = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        '''「リファーラル」設定をONかどうかであり、
        '''使用可能ならtrueに設定しますそれ外の場合false
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property IsReferral() As Boolean
            Get
                ' Same normalisation as IsSslOn: an empty referral becomes "Off", even though the
                ' initializer starts it at "On", so a Nothing or empty value from XML ends up off
                ' once this is read.
                If String.IsNullOrEmpty(Me.myReferral) Then Me.myReferral = COMMON_OFF
                ' Case-sensitive; only "On" counts as on.
                If Me.myReferral.Equals(COMMON_ON) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off" only.
                If value = True Then
                    Me.myReferral = COMMON_ON
                Else
                    Me.myReferral = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
