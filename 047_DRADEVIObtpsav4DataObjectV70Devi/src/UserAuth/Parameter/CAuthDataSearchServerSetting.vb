' Holds the settings used to look up users on an LDAP directory server: address, standard and SSL
' ports, timeout, up to three search base/scope pairs, the attributes used for lookup and for the
' user name, authentication method, SSL and referral flags, plus nested verification-strength and
' bind-user objects. Almost every setting is kept as a string, and XmlSerializer writes it under
' the type name given by the XmlType attribute. The constructor gives each field a default, so a
' new object, or one deserialized from XML that lacks some elements, has no Nothing fields. Copy
' builds a separate instance, and Equals compares two instances while ignoring settings that have
' no effect. The Boolean IsSslOn and IsReferral properties translate the On/Off strings for
' callers.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' 認証データサーバーの設定をあらわすクラス
    ''' </summary>
    <XmlType(TypeName:="AuthDataSearchServerSetting")> _
    Public Class CAuthDataSearchServerSetting

        ''' <summary>
        ''' Flags, ports, timeout and search scopes are stored as text rather than typed values.
        ''' Flags hold COMMON_ON or COMMON_OFF and scopes hold SubTree or OneLevel, and IsSslOn,
        ''' IsReferral and Equals test them with exact, case-sensitive string matches.
        ''' </summary>
        Private myTimeOut As String
        Private myServerAddress As String
        Private mySearchBase As String
        Private mySearchRange As String
        Private mySearchBase2 As String
        Private mySearchRange2 As String
        Private mySearchBase3 As String
        Private mySearchRange3 As String
        Private mySearchAttribute As String
        Private myGetUserName As String
        Private myUserNameAttribute As String
        Private mySslOn As String
        ''' <summary>
        ''' This is an object, not a string; Copy and Equals call its own Copy and Equals without a
        ''' Nothing check, so it must not be left as Nothing.
        ''' </summary>
        Private myVerificationStrength As AdminSetting.Network.Parameter.CVerificationStrength
        Private myPortNo As String
        Private mySslPortNo As String
        Private myAuthenticationMethod As String
        ''' <summary>
        ''' The bind-user settings are handled like the verification strength: copied and compared
        ''' through their own methods, and expected to be non-Nothing.
        ''' </summary>
        Private myLdapUser As CLdapUser
        Private myReferral As String
        Private mySynchronizedServer As String

#Region "Constant"
        ''' <summary>
        ''' １つ以上で共通で指定するオン
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' １つ以上で共通で指定するオフ
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' These are the values for GetUserName; the constructor picks GetUserName_CardId.
        ''' </summary>
        Public Const GetUserName_CardId As String = "CardId"
        Public Const GetUserName_UserName As String = "UserName"
        ''' <summary>
        ''' These are the values for AuthenticationMethod; the constructor picks Simple.
        ''' </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"
        ''' <summary>
        ''' Scope values for the three SearchRange properties. The stored text differs from the
        ''' constant names (SubTree is "EntireTree", OneLevel is "OneHierarchy"), so compare against
        ''' the constants rather than literal words.
        ''' </summary>
        Public Const SubTree As String = "EntireTree"
        Public Const OneLevel As String = "OneHierarchy"

#End Region

        ''' <summary>
        ''' [必須]タイムアウト値を取得・設定します。
        ''' </summary>
        ''' <remarks>サーバーからレスポンスが返ってくるまでの待ち時間をあらわします。</remarks>
        Public Property [TimeOut]() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' [必須]アドレス(IPアドレス/ホストアドレス)を取得・設定します。
        ''' </summary>
        Public Property [ServerAddress]() As String
            Get
                Return Me.myServerAddress
            End Get
            Set(ByVal value As String)
                Me.myServerAddress = value
            End Set
        End Property

        ''' <summary>
        ''' [必須]第１検索条件-サーチベース を取得・設定します。
        ''' </summary>
        Public Property [SearchBase]() As String
            Get
                Return Me.mySearchBase
            End Get
            Set(ByVal value As String)
                Me.mySearchBase = value
            End Set
        End Property

        ''' <summary>
        ''' [必須]第１検索条件-サーチ範囲 を取得・設定します。
        ''' </summary>
        Public Property [SearchRange]() As String
            Get
                Return Me.mySearchRange
            End Get
            Set(ByVal value As String)
                ' The scope only matters when SearchBase is non-empty; Equals ignores a differing
                ' scope when both bases are empty.
                Me.mySearchRange = value
            End Set
        End Property

        ''' <summary>
        ''' [任意]第２検索条件-サーチベース を取得・設定します。
        ''' </summary>
        Public Property [SearchBase2]() As String
            Get
                Return Me.mySearchBase2
            End Get
            Set(ByVal value As String)
                ' An empty second base marks the pair as unused, which is why Equals then ignores
                ' SearchRange2; the third pair follows the same rule.
                Me.mySearchBase2 = value
            End Set
        End Property

        ''' <summary>
        ''' [任意]第２検索条件-サーチ範囲 を取得・設定します。
        ''' </summary>
        Public Property [SearchRange2]() As String
            Get
                Return Me.mySearchRange2
            End Get
            Set(ByVal value As String)
                Me.mySearchRange2 = value
            End Set
        End Property

        ''' <summary>
        ''' [任意]第３検索条件-サーチベース を取得・設定します。
        ''' </summary>
        Public Property [SearchBase3]() As String
            Get
                Return Me.mySearchBase3
            End Get
            Set(ByVal value As String)
                Me.mySearchBase3 = value
            End Set
        End Property

        ''' <summary>
        ''' [任意]第３検索条件-サーチ範囲 を取得・設定します。
        ''' </summary>
        Public Property [SearchRange3]() As String
            Get
                Return Me.mySearchRange3
            End Get
            Set(ByVal value As String)
                Me.mySearchRange3 = value
            End Set
        End Property

        ''' <summary>
        ''' 検索条件(属性)を取得・設定します。
        ''' </summary>
        ''' <remarks>(英字小文字最大32字)ログイン時入力するユーザー名にあたります。</remarks>
        Public Property [SearchAttribute]() As String
            Get
                Return Me.mySearchAttribute
            End Get
            Set(ByVal value As String)
                Me.mySearchAttribute = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー名取得方法を取得・設定します。
        ''' </summary>
        Public Property [GetUserName]() As String
            Get
                Return Me.myGetUserName
            End Get
            Set(ByVal value As String)
                Me.myGetUserName = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー名取得の属性　を取得・設定します。
        ''' </summary>
        Public Property [UserNameAttribute]() As String
            Get
                Return Me.myUserNameAttribute
            End Get
            Set(ByVal value As String)
                Me.myUserNameAttribute = value
            End Set
        End Property

        ''' <summary>
        ''' SSL を取得・設定します。
        ''' </summary>
        Public Property [SslOn]() As String
            Get
                Return Me.mySslOn
            End Get
            Set(ByVal value As String)
                ' The raw string is stored unchecked; IsSslOn treats anything other than exactly
                ' "On" as off, so "on" or "True" read back as False.
                Me.mySslOn = value
            End Set
        End Property

        ''' <summary>
        ''' 検証の強さ　を取得・設定します。
        ''' </summary>
        Public Property [VerificationStrength]() As AdminSetting.Network.Parameter.CVerificationStrength
            Get
                Return Me.myVerificationStrength
            End Get
            Set(ByVal value As AdminSetting.Network.Parameter.CVerificationStrength)
                Me.myVerificationStrength = value
            End Set
        End Property

        ''' <summary>
        ''' [必須]ポート番号を取得・設定します。
        ''' </summary>
        Public Property [PortNo]() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' [必須]SSLポート番号を取得・設定します。
        ''' </summary>
        Public Property [SslPortNo]() As String
            Get
                ' Equals compares this only when SSL is on, so with SSL off a different SSL port
                ' does not make two settings unequal.
                Return Me.mySslPortNo
            End Get
            Set(ByVal value As String)
                Me.mySslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' 認証方式を取得・設定します。
        ''' </summary>
        Public Property [AuthenticationMethod]() As String
            Get
                Return Me.myAuthenticationMethod
            End Get
            Set(ByVal value As String)
                Me.myAuthenticationMethod = value
            End Set
        End Property

        ''' <summary>
        ''' LDAP 利用者の設定を取得・設定します。
        ''' </summary>
        Public Property [LdapUser]() As CLdapUser
            Get
                Return Me.myLdapUser
            End Get
            Set(ByVal value As CLdapUser)
                Me.myLdapUser = value
            End Set
        End Property

        ''' <summary>
        ''' リファーラルを取得・設定します。
        ''' </summary>
        Public Property [Referral]() As String
            Get
                Return Me.myReferral
            End Get
            Set(ByVal value As String)
                Me.myReferral = value
            End Set
        End Property

        ''' <summary>
        ''' 同期サーバーを取得・設定します。
        ''' </summary>
        Public Property [SynchronizedServer]() As String
            Get
                Return Me.mySynchronizedServer
            End Get
            Set(ByVal value As String)
                Me.mySynchronizedServer = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' The defaults are the standard LDAP port 389 and LDAPS port 636, SSL off, referral
            ' on, empty bases with every scope set to the whole subtree, and uid as both the
            ' search and the user-name attribute.
            Me.myTimeOut = "60"
            Me.myServerAddress = "0.0.0.0"
            Me.mySearchBase = ""
            Me.mySearchRange = CAuthDataSearchServerSetting.SubTree
            Me.mySearchBase2 = ""
            Me.mySearchRange2 = CAuthDataSearchServerSetting.SubTree
            Me.mySearchBase3 = ""
            Me.mySearchRange3 = CAuthDataSearchServerSetting.SubTree
            Me.mySearchAttribute = "uid"
            Me.myGetUserName = CAuthDataSearchServerSetting.GetUserName_CardId
            Me.myUserNameAttribute = "uid"
            Me.mySslOn = CAuthDataSearchServerSetting.COMMON_OFF
            ' The nested objects are created here because Copy and Equals call methods on them
            ' directly.
            Me.myVerificationStrength = New AdminSetting.Network.Parameter.CVerificationStrength
            Me.myPortNo = "389"
            Me.mySslPortNo = "636"
            Me.myAuthenticationMethod = CAuthDataSearchServerSetting.AuthenticationMethod_Simple
            Me.myLdapUser = New CLdapUser
            Me.myReferral = CAuthDataSearchServerSetting.COMMON_ON
            Me.mySynchronizedServer = "0"
        End Sub

        ''' <summary>
        ''' 認証システム連携サーバー(検索コース)をコピーします
        ''' </summary>
        Public Function Copy() As CAuthDataSearchServerSetting
            ' Strings are assigned by reference, which is enough because .NET strings are
            ' immutable. The two nested objects go through their own Copy methods instead of
            ' having their references shared between source and copy.
            Return New CAuthDataSearchServerSetting With {
                    .TimeOut = Me.TimeOut,
                    .ServerAddress = Me.ServerAddress,
                    .SearchBase = Me.SearchBase,
                    .SearchRange = Me.SearchRange,
                    .SearchBase2 = Me.SearchBase2,
                    .SearchRange2 = Me.SearchRange2,
                    .SearchBase3 = Me.SearchBase3,
                    .SearchRange3 = Me.SearchRange3,
                    .SearchAttribute = Me.SearchAttribute,
                    .GetUserName = Me.GetUserName,
                    .UserNameAttribute = Me.UserNameAttribute,
                    .SslOn = Me.SslOn,
                    .VerificationStrength = Me.VerificationStrength.Copy,
                    .PortNo = Me.PortNo,
                    .SslPortNo = Me.SslPortNo,
                    .AuthenticationMethod = Me.AuthenticationMethod,
                    .Referral = Me.Referral,
                    .LdapUser = Me.LdapUser.Copy,
                    .SynchronizedServer = Me.SynchronizedServer
            }
        End Function

        ''' <summary>
        ''' 認証システム連携サーバー(検索コース) とを比較します。
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthDataSearchServerSetting) As Boolean
            ' Returns False at the first difference found. objInfo and this instance's string
            ' fields must not be Nothing, since each check calls String.Equals on this side's
            ' value, an ordinal, case-sensitive comparison; a Nothing field on objInfo simply
            ' compares unequal.
            With objInfo
                If Not (Me.TimeOut.Equals(.TimeOut)) Then Return False
                If Not (Me.ServerAddress.Equals(.ServerAddress)) Then Return False

                If Not (Me.SearchBase.Equals(.SearchBase)) Then Return False
                ' The bases are already known to be equal here, so a differing scope matters only
                ' when that shared base is non-empty. For example, bases "" and "" with scopes
                ' "EntireTree" and "OneHierarchy" still compare equal, while bases "ou=users" and
                ' "ou=users" with those scopes do not.
                If Not (Me.SearchRange.Equals(.SearchRange)) Then
                    ' 単純比較で等しくない場合 ベース<>"" の時だけ比較可能
                    If (Not String.IsNullOrEmpty(.SearchBase)) OrElse (Not String.IsNullOrEmpty(Me.SearchBase)) Then
                        Return False
                    End If
                End If

                If Not (Me.SearchBase2.Equals(.SearchBase2)) Then Return False
                ' The same rule applies to the second pair: an empty second base makes its scope
                ' irrelevant.
                If Not (Me.SearchRange2.Equals(.SearchRange2)) Then
                    ' 単純比較で等しくない場合 ベース<>"" の時だけ比較可能
                    If (Not String.IsNullOrEmpty(.SearchBase2)) OrElse (Not String.IsNullOrEmpty(Me.SearchBase2)) Then
                        Return False
                    End If
                End If

                If Not (Me.SearchBase3.Equals(.SearchBase3)) Then Return False
                ' The same rule applies to the third pair.
                If Not (Me.SearchRange3.Equals(.SearchRange3)) Then
                    ' 単純比較で等しくない場合 ベース<>"" の時だけ比較可能
                    If (Not String.IsNullOrEmpty(.SearchBase3)) OrElse (Not String.IsNullOrEmpty(Me.SearchBase3)) Then
                        Return False
                    End If
                End If

                If Not (Me.SearchAttribute.Equals(.SearchAttribute)) Then Return False

                If Not Me.GetUserName.Equals(.GetUserName) Then Return False
                If Not Me.UserNameAttribute.Equals(.UserNameAttribute) Then Return False

                If Not Me.SslOn.Equals(.SslOn) Then Return False
                ' This check is delegated to the nested object's own Equals.
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                ' The SSL port counts only when SSL is on, and SslOn was found equal just above,
                ' so both sides agree on that. Example: SslOn "Off" with ports "636" and "6360"
                ' still compares equal. Reading IsSslOn may also rewrite this instance's empty
                ' SslOn to COMMON_OFF as a side effect.
                If Me.IsSslOn AndAlso Not Me.SslPortNo.Equals(.SslPortNo) Then Return False
                If Not Me.AuthenticationMethod.Equals(.AuthenticationMethod) Then Return False

                If Not Me.Referral.Equals(.Referral) Then Return False
                ' This check is delegated to the bind-user object's own Equals.
                If Not Me.LdapUser.Equals(.LdapUser) Then Return False
                If Not Me.SynchronizedServer.Equals(.SynchronizedServer) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' [必須]SSLをオンにするかどうか(true:オン)を取得・設定します。
        ''' </summary>
        <XmlIgnore()> _
        Public Property [IsSslOn]() As Boolean
            Get
                ' A Nothing or empty SslOn, as XmlSerializer leaves it for an empty element, is
                ' normalized to COMMON_OFF and written back, so merely reading this property can
                ' change SslOn.
                If String.IsNullOrEmpty(Me.mySslOn) Then Me.mySslOn = CAuthDataSearchServerSetting.COMMON_OFF
                ' This is an exact, case-sensitive match: only "On" gives True.
                If Me.mySslOn.Equals(CAuthDataSearchServerSetting.COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores only the two canonical strings, so the value round-trips
                ' through the serialized SslOn text.
                If value Then
                    Me.mySslOn = CAuthDataSearchServerSetting.COMMON_ON
                Else
                    Me.mySslOn = CAuthDataSearchServerSetting.COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' リファーラルをオンにするかどうか(true:オン)を取得・設定します。
        ''' </summary>
        <XmlIgnore()>
        Public Property [IsReferral]() As Boolean
            Get
                ' Normalization works as in IsSslOn, but note that the constructor's default is
                ' COMMON_ON. An empty serialized Referral therefore reads as off, not as the
                ' default.
                If String.IsNullOrEmpty(Me.myReferral) Then
                    Me.myReferral = CAuthDataSearchServerSetting.COMMON_OFF
                End If
                If Me.myReferral.Equals(CAuthDataSearchServerSetting.COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myReferral = CAuthDataSearchServerSetting.COMMON_ON
                Else
                    Me.myReferral = CAuthDataSearchServerSetting.COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
