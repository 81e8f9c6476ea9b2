' Holds the settings for searching user data on an LDAP-style directory server as string
' properties that XML serialization writes under the type name AuthDataSearchServerSetting. Every
' field starts at a usable default, so a newly constructed object is already a complete setting:
' port 389, SSL port 636, search attribute "uid", SSL off, referral on and each search range
' EntireTree. Copy builds a new instance field by field and deep-copies the two nested objects
' through their own Copy methods. Equals compares field by field but ignores some fields in
' certain states. IsSslOn and IsReferral are Boolean views over the "On"/"Off" strings and are
' left out of serialization.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace UserAuth.Parameter
    ''' <summary>共通パラメータのAuthDataSearchServerSettingを管理するクラスです。</summary>
    <XmlType(TypeName:="AuthDataSearchServerSetting")> _
    Public Class CAuthDataSearchServerSetting

        ''' <summary>ON状態を表す値です。</summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary>OFF状態を表す値です。</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>検索範囲：全階層</summary>
        Public Const SubTree As String = "EntireTree"

        ''' <summary>検索範囲：1階層</summary>
        Public Const OneLevel As String = "OneHierarchy"

        ''' <summary>サーバ接続時のタイムアウトの時間を設定します。</summary>
        Private myTimeOut As String = "60"

        ''' <summary>サーバタイムアウト時間。</summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>認証サーバのアドレスを設定します。</summary>
        Private myServerAddress As String = "0.0.0.0"

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        ''' <summary>検索を行う階層（ベースDN)を設定します。</summary>
        Private mySearchBase As String = ""

        ''' <summary>
        ''' Up to three base DNs can be set, and each pairs with the SearchRange of the same number.
        ''' Equals ignores a difference in a range whenever both sides leave the matching base
        ''' empty.
        ''' </summary>
        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal Value As String)
                mySearchBase = Value
            End Set
        End Property

        ''' <summary>検索する階層範囲 DEを設定します。</summary>
        Private mySearchRange As String = SubTree

        ''' <summary>EntireTree/OneHierarchy</summary>
        Public Property SearchRange() As String
            Get
                ' Meant to hold SubTree ("EntireTree") or OneLevel ("OneHierarchy"), but the
                ' setter stores any string as given.
                Return mySearchRange
            End Get
            Set(ByVal Value As String)
                mySearchRange = Value
            End Set
        End Property

        ''' <summary>検索を行う階層（ベースDN)を設定します。</summary>
        Private mySearchBase2 As String = ""

        Public Property SearchBase2() As String
            Get
                Return mySearchBase2
            End Get
            Set(ByVal Value As String)
                mySearchBase2 = Value
            End Set
        End Property

        ''' <summary>検索する階層範囲を設定します。</summary>
        Private mySearchRange2 As String = SubTree

        ''' <summary>EntireTree/OneHierarchy</summary>
        Public Property SearchRange2() As String
            Get
                Return mySearchRange2
            End Get
            Set(ByVal Value As String)
                mySearchRange2 = Value
            End Set
        End Property

        ''' <summary>検索を行う階層（ベースDN)を設定します。</summary>
        Private mySearchBase3 As String = ""

        Public Property SearchBase3() As String
            Get
                Return mySearchBase3
            End Get
            Set(ByVal Value As String)
                mySearchBase3 = Value
            End Set
        End Property

        ''' <summary>検索する階層範囲を設定します。</summary>
        Private mySearchRange3 As String = SubTree

        ''' <summary>EntireTree/OneHierarchy</summary>
        Public Property SearchRange3() As String
            Get
                Return mySearchRange3
            End Get
            Set(ByVal Value As String)
                mySearchRange3 = Value
            End Set
        End Property

        ''' <summary>検索キーを設定します。</summary>
        Private mySearchAttribute As String = "uid"

        ''' <summary>実績値の例) uid no 等</summary>
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property

        ''' <summary>ユーザ認証方法を設定します。</summary>
        Private myGetUserName As String = GetUserName_CardId

        ''' <summary>UserName/CardId</summary>
        Public Property GetUserName() As String
            Get
                Return myGetUserName
            End Get
            Set(ByVal Value As String)
                myGetUserName = Value
            End Set
        End Property

        ''' <summary>
        ''' GetUserName is meant to hold one of these two strings and defaults to CardId; its setter
        ''' rejects nothing, so other text is stored unchanged.
        ''' </summary>
        Public Const GetUserName_CardId As String = "CardId"

        Public Const GetUserName_UserName As String = "UserName"

        ''' <summary>login name to 属性の設定を行います。　GetUserName設定値が１の時のみ適用</summary>
        Private myUserNameAttribute As String = "uid"

        ''' <summary>実績値の例) uid no等</summary>
        Public Property UserNameAttribute() As String
            Get
                Return myUserNameAttribute
            End Get
            Set(ByVal Value As String)
                myUserNameAttribute = Value
            End Set
        End Property

        ''' <summary>SSL設定用関数です。</summary>
        Private mySslOn As String = COMMON_OFF

        ''' <summary>SSL検証設定の設定を行います。</summary>
        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                mySslOn = Value
            End Set
        End Property

        ''' <summary>
        ''' These five strings are the values AuthenticationMethod is meant to hold, and Simple is
        ''' the default.
        ''' </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"

        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"

        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"

        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"

        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

        'contents/UserAuth/ServerAuth/LDAP.aspx.vbでの利用を考慮し、2008/08/05に追加
        ''' <summary>検証する強度を設定します</summary>
        Private myVerificationStrength As New CVerificationStrength

        ''' <see cref="CVerificationStrength" />
        Public Property VerificationStrength() As CVerificationStrength
            Get
                ' The getter returns the held instance itself, so changes made through it alter
                ' this setting; call Copy for an independent object.
                Return myVerificationStrength
            End Get
            Set(ByVal value As CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property

        ''' <summary>ポート番号の設定を行います。</summary>
        Private myPortNo As String = "389"

        ''' <summary>実績値の例) 389</summary>
        Public Property PortNo() As String
            Get
                ' 389 and 636 are the standard LDAP and LDAP-over-SSL ports. Both are kept as
                ' strings, and Equals compares SslPortNo only while SSL is on.
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>SSLを利用する際に使用するPort番号を取得/設定します。</summary>
        Private mySslPortNo As String = "636"

        ''' <summary>実績値の例) 636</summary>
        ''' <value>SSLを利用する際に使用するPort番号</value>
        ''' <returns>SSLを利用する際に使用するPort番号を返す</returns>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        ''' <summary>認証方法を設定します。</summary>
        Private myAuthenticationMethod As String = AuthenticationMethod_Simple

        ''' <summary>Simple/DigestMd5/GssSpnego Ntlmv1/Ntlmv2</summary>
        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                myAuthenticationMethod = Value
            End Set
        End Property

#Region " 追加 "
        ''' <summary>システムユーザについての設定です。</summary>
        Private myLdapUser As New CLdapUser

        'システムユーザについての設定です。
        Public Property LdapUser() As CLdapUser
            Get
                ' Like VerificationStrength, this returns the held CLdapUser instance rather than
                ' a copy.
                Return Me.myLdapUser
            End Get
            Set(ByVal value As CLdapUser)
                Me.myLdapUser = value
            End Set
        End Property
#End Region

        ''' <summary>参照先のサーバが検索されるかどうかのON/OFFステータスです。</summary>
        Private myReferral As String = COMMON_ON

        ''' <see cref="COMMON_ON">COMMON_ON</see>
        Public Property Referral() As String
            Get
                ' Holds "On" or "Off"; IsReferral reads and writes the same field as a Boolean.
                Return myReferral
            End Get
            Set(ByVal Value As String)
                myReferral = Value
            End Set
        End Property
        ''' <summary>server Synchronized</summary>
        Private mySynchronizedServer As String = "0"

        ''' <summary>
        ''' An unvalidated string defaulting to "0", copied and compared like the other plain
        ''' fields.
        ''' </summary>
        Public Property SynchronizedServer() As String
            Get
                Return Me.mySynchronizedServer
            End Get
            Set(ByVal value As String)
                Me.mySynchronizedServer = value
            End Set
        End Property

        ''' <summary>コンストラクタです。</summary>
        Public Sub New()
        End Sub

        ''' <summary>値をコピーします。</summary>
        ''' <returns>返り値を返す</returns>
        Public Function Copy() As CAuthDataSearchServerSetting
            ' Strings are immutable, so copying their references is enough. Only the two nested
            ' objects need their own Copy so that the clone shares no mutable state with this
            ' instance.
            Dim objNew As New CAuthDataSearchServerSetting

            With objNew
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
                ' Copy is called on the current object, so a VerificationStrength set to Nothing
                ' makes this throw; the field initializer keeps it non-null until a caller assigns
                ' Nothing.
                .VerificationStrength = Me.VerificationStrength.Copy()
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                .LdapUser = Me.LdapUser.Copy()

                .SynchronizedServer = Me.SynchronizedServer
            End With

            Return objNew
        End Function

        ''' <summary>オブジェクトの内容が等しいか判別します。</summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>true:等しい false:異なる</returns>
        Public Overloads Function Equals(ByVal objInfo As CAuthDataSearchServerSetting) As Boolean
            ' objInfo must not be Nothing, and every string field on this instance must be
            ' non-null, because each check calls Equals on it. The first mismatch returns False at
            ' once.
            With objInfo
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
                If Me.ServerAddress.Equals(.ServerAddress) = False Then Return False

                If Me.SearchBase.Equals(.SearchBase) = False Then Return False
                ' SearchBase already matched above, so both bases are equal here, and the range
                ' only matters when that base is non-empty. Example: bases "" and "" with ranges
                ' EntireTree and OneHierarchy count as equal, but bases "dc=x" and "dc=x" with
                ' those ranges do not.
                If Me.SearchRange.Equals(.SearchRange) = False Then
                    If Not String.IsNullOrEmpty(.SearchBase) OrElse Not String.IsNullOrEmpty(Me.SearchBase) Then
                        Return False
                    End If
                End If

                ' The second and third base/range pairs follow the same rule as the first.
                If Me.SearchBase2.Equals(.SearchBase2) = False Then Return False
                If Me.SearchRange2.Equals(.SearchRange2) = False Then
                    If Not String.IsNullOrEmpty(.SearchBase2) OrElse Not String.IsNullOrEmpty(Me.SearchBase2) Then
                        Return False
                    End If
                End If
                If Me.SearchBase3.Equals(.SearchBase3) = False Then Return False
                If Me.SearchRange3.Equals(.SearchRange3) = False Then
                    If Not String.IsNullOrEmpty(.SearchBase3) OrElse Not String.IsNullOrEmpty(Me.SearchBase3) Then
                        Return False
                    End If
                End If

                If Me.SearchAttribute.Equals(.SearchAttribute) = False Then Return False
                If Me.GetUserName.Equals(.GetUserName) = False Then Return False
                If Me.UserNameAttribute.Equals(.UserNameAttribute) = False Then Return False

                If Me.SslOn.Equals(.SslOn) = False Then Return False
                ' Delegates to the nested CVerificationStrength comparison, which must accept the
                ' other side's object.
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then Return False

                If Me.PortNo.Equals(.PortNo) = False Then Return False
                ' SslOn already matched, so both sides share the same SSL state, and the SSL port
                ' counts only when SSL is on. Example: SslOn "Off" on both sides with ports 636
                ' and 637 still compares equal. Reading IsSslOn here can write "Off" into an empty
                ' mySslOn.
                If Me.IsSslOn Then
                    If Me.SslPortNo.Equals(.SslPortNo) = False Then Return False
                End If

                If Me.AuthenticationMethod.Equals(.AuthenticationMethod) = False Then Return False
                If Me.Referral.Equals(.Referral) = False Then Return False
                If Me.LdapUser.Equals(.LdapUser) = False Then Return False
                If Me.SynchronizedServer.Equals(.SynchronizedServer) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>SSLを使用するかを取得/設定します。</summary>
        ''' <value>Boolean</value>
        ''' <returns>True:SSLを使用する False:SSLを使用しない</returns>
        ''' <remarks>SSLを使用するかを取得/設定します。</remarks>
        <XmlIgnore()>
        Public Property IsSslOn() As Boolean
            Get
                ' An empty or Nothing string is turned into "Off" and stored back, so merely
                ' reading this property changes the serialized value from "" to "Off".
                If String.IsNullOrEmpty(Me.mySslOn) Then Me.mySslOn = COMMON_OFF
                ' The comparison is case-sensitive, so only the exact string "On" yields True and
                ' "on" reads as off.
                If Me.mySslOn.Equals(COMMON_ON) = True Then Return True Else Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Writing always stores one of the two canonical strings.
                If Value Then Me.mySslOn = COMMON_ON Else Me.mySslOn = COMMON_OFF
            End Set
        End Property

        ''' <summary>Referralを使用するかを取得/設定します。</summary>
        ''' <value>Boolean</value>
        ''' <returns>True:Referralを使用する False:Referralを使用しない</returns>
        ''' <remarks>Referralを使用するかを取得/設定します。</remarks>
        <XmlIgnore()>
        Public Property IsReferral() As Boolean
            Get
                ' Follows the same pattern as IsSslOn, but an empty value becomes "Off" even
                ' though the field's default is "On".
                If String.IsNullOrEmpty(Me.myReferral) Then Me.myReferral = COMMON_OFF
                If Me.myReferral.Equals(COMMON_ON) = True Then Return True Else Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then Me.myReferral = COMMON_ON Else Me.myReferral = COMMON_OFF
            End Set
        End Property

    End Class
End Namespace
