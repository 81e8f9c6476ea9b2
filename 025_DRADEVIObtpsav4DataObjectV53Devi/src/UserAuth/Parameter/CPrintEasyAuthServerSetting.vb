' Holds the directory-server settings used for PrintEasy authentication: timeout, address, search
' base and attribute, SSL switch and ports, authentication method, referral switch and a
' synchronized-server value. It also holds nested verification-strength and LDAP user objects. The
' on/off switches are stored as the strings "On" and "Off"; IsSslOn and IsReferral expose them as
' Booleans and are left out of the XML. Copy duplicates every member and deep-copies the two
' nested objects. Equals compares every member except that the SSL port counts only when SSL is
' on.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter

    ''' <summary>
    ''' PrintEasyServerSetting
    ''' </summary>
    Public Class CPrintEasyAuthServerSetting

#Region " 定数 "

        ''' <summary>
        ''' 使用時."On"
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' 不使用時."Off"
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' 認証方式Simple
        ''' </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        ''' <summary>
        ''' 認証方式DigestMd5
        ''' </summary>
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        ''' <summary>
        ''' 認証方式GssSpnego
        ''' </summary>
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        ''' <summary>
        ''' 認証方式NTLMV1
        ''' </summary>
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        ''' <summary>
        ''' 認証方式NTLMV2
        ''' </summary>
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

#End Region

#Region " プロパティ "

        ''' <summary>
        ''' タイムアウト(必須)
        ''' </summary>
        Private myTimeOut As String = "60"
        ''' <summary>
        ''' タイムアウト(必須)プロパティ
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property TimeOut() As String
            Get
                ' Timeout defaults to "60" and is kept as text, and this class checks no unit or
                ' range for it.
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' サーバアドレス(必須)
        ''' </summary>
        Private myServerAddress As String = "0.0.0.0"
        ''' <summary>
        ''' サーバアドレス(必須)プロパティ
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' 検索開始位置(必須) 
        ''' </summary>
        Private mySearchBase As String = ""
        ''' <summary>
        ''' 検索開始位置(必須) プロパティ
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal Value As String)
                mySearchBase = Value
            End Set
        End Property

        ''' <summary>
        ''' 検索属性(必須) 
        ''' </summary>
        Private mySearchAttribute As String = "uid"
        ''' <summary>
        ''' 検索属性(必須) プロパティ
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property

        ''' <summary>
        ''' Ssl使用OnOFF(必須) 
        ''' </summary>
        Private mySslOn As String = COMMON_OFF
        ''' <summary>
        ''' Ssl使用OnOFF(必須) プロパティ
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property SslOn() As String
            Get
                ' Returns the raw string; unlike IsSslOn, reading this never rewrites an empty
                ' value to "Off".
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                mySslOn = Value
            End Set
        End Property

        ''' <summary>
        ''' 検証強度(必須) 
        ''' </summary>
        Private myVerificationStrength As New DataObjectV53.Device.AdminSetting.Network.Parameter.CVerificationStrength()
        ''' <summary>
        ''' 検証強度(必須) プロパティ
        ''' </summary>
        ''' <value>CVerificationStrength</value>
        ''' <returns>CVerificationStrength</returns>
        Public Property VerificationStrength() As DataObjectV53.Device.AdminSetting.Network.Parameter.CVerificationStrength
            Get
                ' The verification-strength object belongs to another namespace and is created by
                ' the field initializer, so a new instance always has one for Copy and Equals to
                ' use.
                Return myVerificationStrength
            End Get
            Set(ByVal Value As DataObjectV53.Device.AdminSetting.Network.Parameter.CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号(必須) 
        ''' </summary>
        Private myPortNo As String = "389"
        ''' <summary>
        ''' ポート番号(必須) プロパティ
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property PortNo() As String
            Get
                ' Port numbers are strings: "389" here and "636" for SSL by default, the usual
                ' LDAP and LDAPS ports. Equals always compares PortNo.
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' SSLポート番号(必須) 
        ''' </summary>
        Private mySslPortNo As String = "636"
        ''' <summary>
        ''' SSLポート番号(必須) プロパティ
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property SslPortNo() As String
            Get
                ' SslPortNo is copied regardless of the SSL switch, but Equals compares it only
                ' while SSL is on.
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証方法(必須) 
        ''' </summary>
        Private myAuthenticationMethod As String = AuthenticationMethod_Simple
        ''' <summary>
        ''' 認証方法(必須) プロパティ
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property AuthenticationMethod() As String
            Get
                ' Defaults to "Simple". The AuthenticationMethod_ constants name Simple,
                ' DigestMd5, GssSpnego, Ntlmv1 and Ntlmv2, but the setter stores any string.
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                myAuthenticationMethod = Value
            End Set
        End Property

        ''' <summary>
        ''' LdapUser設定(必須)
        ''' </summary>
        Private myLdapUser As New CLdapUser
        ''' <summary>
        ''' LdapUser設定(必須)プロパティ
        ''' </summary>
        ''' <value>CLdapUser</value>
        ''' <returns>CLdapUser</returns>
        Public Property LdapUser() As CLdapUser
            Get
                Return myLdapUser
            End Get
            Set(ByVal Value As CLdapUser)
                myLdapUser = Value
            End Set
        End Property

        ''' <summary>
        ''' 参照設定(必須)
        ''' </summary>
        Private myReferral As String = COMMON_ON
        ''' <summary>
        ''' 参照設定(必須)プロパティ
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property Referral() As String
            Get
                ' Referral defaults to "On", even though IsReferral treats an empty value as
                ' "Off".
                Return myReferral
            End Get
            Set(ByVal Value As String)
                myReferral = Value
            End Set
        End Property

        ''' <summary>
        ''' 同期サーバ設定(必須)
        ''' </summary>
        Private mySynchronizedServer As String = "0"
        ''' <summary>
        ''' 同期サーバ設定(必須)プロパティ
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property SynchronizedServer() As String
            Get
                ' SynchronizedServer is stored, copied and compared as text, like the other scalar
                ' settings.
                Return mySynchronizedServer
            End Get
            Set(ByVal Value As String)
                mySynchronizedServer = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>CPrintEasyAuthServerSetting</returns>
        Public Function Copy() As CPrintEasyAuthServerSetting

            Dim CloneObj As New CPrintEasyAuthServerSetting

            ' Strings are assigned directly, and their immutability keeps the clone independent.
            CloneObj.TimeOut = Me.TimeOut
            CloneObj.ServerAddress = Me.ServerAddress
            CloneObj.SearchBase = Me.SearchBase
            CloneObj.SearchAttribute = Me.SearchAttribute
            CloneObj.SslOn = Me.SslOn
            ' VerificationStrength and LdapUser are replaced by their own Copy results, so the
            ' clone shares no nested object with the source; a Nothing in either property makes
            ' this line throw.
            CloneObj.VerificationStrength = Me.VerificationStrength.Copy
            CloneObj.PortNo = Me.PortNo
            CloneObj.SslPortNo = Me.SslPortNo
            CloneObj.AuthenticationMethod = Me.AuthenticationMethod
            CloneObj.Referral = Me.Referral

            CloneObj.LdapUser = Me.LdapUser.Copy
            CloneObj.SynchronizedServer = Me.SynchronizedServer

            Return CloneObj

        End Function

        ''' <summary>
        ''' 等価比較を実行します
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True:等しい False:それ以外</returns>
        Public Overloads Function Equals(ByVal objInfo As CPrintEasyAuthServerSetting) As Boolean

            ' The argument must not be Nothing. Members are checked in order, and the first
            ' mismatch returns False.
            With objInfo
                If Not TimeOut.Equals(.TimeOut) Then Return False
                If Not ServerAddress.Equals(.ServerAddress) Then Return False
                If Not SearchBase.Equals(.SearchBase) Then Return False
                If Not SearchAttribute.Equals(.SearchAttribute) Then Return False
                If Not SslOn.Equals(.SslOn) Then Return False
                If Not VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False

                ' The SSL port matters only when this object has SSL on, and SslOn was already
                ' compared, so both sides agree on the switch. With both "Off", SslPortNo "636"
                ' against "10636" still gives True; with both "On", the same ports give False.
                ' Reading IsSslOn here also rewrites an empty SslOn on this object to "Off".
                If IsSslOn Then
                    If Not SslPortNo.Equals(.SslPortNo) Then Return False
                Else
                    'Ssl無効の時はSslポート比較なし
                End If

                If Not AuthenticationMethod.Equals(.AuthenticationMethod) Then Return False
                If Not Referral.Equals(.Referral) Then Return False

                ' The LdapUser comparison is delegated to the Equals that CLdapUser offers for
                ' this argument type.
                If Not LdapUser.Equals(.LdapUser) Then Return False
                If Not SynchronizedServer.Equals(.SynchronizedServer) Then Return False
            End With
            Return True
        End Function

#Region " OnOFF時の判定系 "

        ''' <summary>
        ''' ssl使用判定用プロパティ
        ''' </summary>
        ''' <remarks>
        ''' Public Property mySslOnをboolean型として使うためのプロパティ
        ''' </remarks>
        <XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' An empty or Nothing SslOn is first rewritten to "Off", so this getter changes
                ' stored state, and a later SslOn read returns "Off" instead of the empty string.
                If String.IsNullOrEmpty(mySslOn) Then
                    mySslOn = COMMON_OFF
                End If
                ' The comparison is case-sensitive: "On" gives True, while "on" or "ON" gives
                ' False.
                If mySslOn.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the two canonical strings, so a value set through IsSslOn
                ' always matches COMMON_ON or COMMON_OFF exactly.
                If value Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 参照用判定用プロパティ
        ''' </summary>
        ''' <remarks>
        ''' Public Property myReferralをboolean型として使うためのプロパティ
        ''' </remarks>
        <XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                ' Uses the same normalization as IsSslOn: an empty or Nothing value becomes "Off",
                ' although a new instance starts with Referral set to "On".
                If String.IsNullOrEmpty(myReferral) Then
                    myReferral = COMMON_OFF
                End If
                ' Only the exact string "On" reads as True.
                If myReferral.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off" into the field that Referral serializes.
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
