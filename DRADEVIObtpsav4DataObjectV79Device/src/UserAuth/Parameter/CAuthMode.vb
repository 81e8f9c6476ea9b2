' Holds the device's user-authentication mode settings as strings for XmlSerializer, together with
' three nested setting objects that the constructor creates. The flag strings use three
' vocabularies: On/Off, Enable/Disable, and the Boolean texts True/False. Each Is… property
' converts one field between its text and a Boolean and is kept out of the XML by XmlIgnore. Copy
' rebuilds an instance property by property, Equals compares properties in a fixed order until the
' first difference, and CompareWithout_AssignedAuthUser combines the two to skip one field. The
' private flags behind IsEnable and IsValidChk have no string property, so neither the XML nor
' Copy nor Equals carries them.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' <para>[XMLタグ]</para>
    ''' <para>&lt;AuthMode&gt;</para>
    ''' <para>[XMLタグの説明]</para>
    ''' <para>ユーザー認証モード</para>
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV79.Device.UserAuth.Parameter")> _
    Public Class CAuthMode

        ''' <summary>
        ''' 認証のタイプ.
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthType As String

        ''' <summary>
        ''' ミドルサーバー（MiddleServerUse） 
        ''' </summary>
        ''' <remarks></remarks>
        Private myMiddleServerUse As String

        ''' <summary>
        ''' 認証カード追加（AuthCardIDAddition）情報.
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthCardIDAddition As String

        ''' <summary>
        ''' CountRemoteManagement情報.
        ''' </summary>
        ''' <remarks></remarks>
        Private myCountRemoteManagement As String


        ''' <summary>
        ''' 一覧表示するかどうかを設定します.
        ''' </summary>
        ''' <remarks></remarks>
        Private myListOn As String

        ''' <summary>
        ''' 割り当て可能ユーザー数 (AssignedAuthUser)
        ''' </summary>
        ''' <remarks></remarks>
        Private myAssignedAuthUser As String
        ''' <summary>
        ''' 外部サーバ割り当て数.
        ''' </summary>
        ''' <remarks></remarks>
        Private myExtServerAllocation As String

        ''' <summary>
        ''' Public使用設定（PublicUser）.
        ''' </summary>
        ''' <remarks></remarks>
        Private myPublicUser As String

        ''' <summary>
        ''' Publicユーザーの初期ログイン設定（PublicUserDefaultLogin）.
        ''' </summary>
        ''' <remarks></remarks>
        Private myPublicUserDefaultLogin As String

        ''' <summary>
        ''' AuthCasheFunction.
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthCasheFunction As String

        ''' <summary>
        ''' 課金管理.
        ''' </summary>
        ''' <remarks></remarks>
        Private myCounterManagement As String

        ''' <summary>
        ''' 上限設定.
        ''' </summary>
        ''' <remarks></remarks>
        Private myCounterLimit As String

        ''' <summary>
        ''' BOX管理者の設定(BoxAdmin)
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxAdmin As String

        ''' <summary>
        ''' 認証キャッシュ設定（AuthenticationCash）.
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthenticationCash As String

        ''' <summary>
        ''' Overwrite user information設定（OverWriteUserInfo）.
        ''' </summary>
        ''' <remarks></remarks>
        Private myOverWriteUserInfo As String

        ''' <summary>
        ''' デフォルト認証タイプ.
        ''' </summary>
        ''' <remarks></remarks>
        Private myDefaultAuthType As String

        ''' <summary>
        ''' ServerSetting.
        ''' </summary>
        ''' <remarks></remarks>
        Private myServerSetting As CServerSetting

        ''' <summary>
        ''' ホームアドレス送信先制約設定.
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnableHomeAddress As String

        ''' <summary>
        ''' URL送信先制約設定.
        ''' </summary>
        Private myEnableURLDestination As String

        ''' <summary>
        ''' 送信先制約設定.
        ''' </summary>
        ''' <remarks></remarks>
        Private mySendAddressLimit As String

        ''' <summary>
        ''' 認証キャッシュの有効期限設定.
        ''' </summary>
        ''' <remarks></remarks>
        Private myCashExpirationDateSetting As String

        ''' <summary>
        ''' 認証キャッシュの有効期限(日).
        ''' </summary>
        ''' <remarks></remarks>
        Private myCashExpirationDate As String

        ''' <summary>
        ''' サーバー再接続設定.
        ''' </summary>
        ''' <remarks></remarks>
        Private myServerReconnectSetting As CServerReconnectSetting

        ''' <summary>
        ''' サーバーダウン時の制御設定.
        ''' </summary>
        ''' <remarks></remarks>
        Private myServerDownLimitSetting As String

        ''' <summary>
        ''' サーバーダウン時の制御情報.
        ''' </summary>
        ''' <remarks></remarks>
        Private myServerDownLimitSettingInfo As CServerDownLimitSettingInfo

        ''' <summary>
        ''' Click Info Overwrite.
        ''' </summary>
        ''' <remarks></remarks>
        Private myClickInfoOverwrite As String

        ''' <summary>
        ''' 利用可否.
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String

        ''' <summary>
        ''' 有効なチェックか.
        ''' </summary>
        ''' <remarks></remarks>
        Private myValiChk As String


        ''' <summary>
        ''' Texts stored in AuthType. IsAuthTypeServer tests only AuthType_Server, so
        ''' "DeviceAndServer" and "DeviceAndExtServer" are not server authentication there.
        ''' </summary>
        Public Const AuthType_None As String = "None"
        Public Const AuthType_Server As String = "Server"
        Public Const AuthType_Device As String = "Device"
        Public Const AuthType_DeviceAndServer As String = "DeviceAndServer"
        Public Const AuthType_MiddleServer As String = "MiddleServer"
        Public Const AuthType_DeviceAndExtServer As String = "DeviceAndExtServer"

        ''' <summary>
        ''' Another text for DefaultAuthType, beside the Device and Server values declared further
        ''' down.
        ''' </summary>
        Public Const DefaultAuthType_ExtentionServer As String = "ExtentionServer"

        ''' <summary>
        ''' Texts for PublicUserDefaultLogin, read and written by IsPublicUserDefaultLogin; the
        ''' constructor also puts PUDefaultLogin_Disable into AuthCasheFunction.
        ''' </summary>
        Public Const PUDefaultLogin_Enable As String = "Enable"
        Public Const PUDefaultLogin_Disable As String = "Disable"

        ''' <summary>
        ''' The On/Off pair used by most flag fields. IsEnable compares against COMMON_ON ignoring
        ''' case, while the getters that call String.Equals compare exactly.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Same texts as AuthType_Device and AuthType_Server; the constructor assigns the literal
        ''' "Device", which equals DefaultAuthType_Device.
        ''' </summary>
        Public Const DefaultAuthType_Device As String = "Device"
        Public Const DefaultAuthType_Server As String = "Server"

        ''' <summary>
        ''' 認証のタイプ.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthType() As String
            Get
                ' Starts as an empty string, which matches no AuthType_ constant, not even
                ' AuthType_None.
                Return Me.myAuthType
            End Get
            Set(ByVal value As String)
                Me.myAuthType = value
            End Set
        End Property

        ''' <summary>
        ''' ミドルサーバータイプMiddleServerUse
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MiddleServerUse() As String
            Get
                ' On/Off text behind IsMiddleServerUse; defaults to Off.
                Return Me.myMiddleServerUse
            End Get
            Set(ByVal value As String)
                Me.myMiddleServerUse = value
            End Set
        End Property

        ''' <summary>
        ''' 認証カード追加.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AuthCardIDAddition() As String
            Get
                ' On/Off text behind IsAuthCardIDAddition; defaults to Off.
                Return myAuthCardIDAddition
            End Get
            Set(ByVal value As String)
                myAuthCardIDAddition = value
            End Set
        End Property

        ''' <summary>
        ''' CountRemoteManagement.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property CountRemoteManagement() As String
            Get
                ' On/Off text behind IsCountRemoteManagement; defaults to Off.
                Return myCountRemoteManagement
            End Get
            Set(ByVal value As String)
                myCountRemoteManagement = value
            End Set
        End Property

        ''' <summary>
        ''' 一覧表示.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ListOn() As String
            Get
                ' Holds Boolean text ("False" by default) that IsListOn reads through CBool. Text
                ' CBool cannot convert, such as "On", makes IsListOn and Equals throw
                ' InvalidCastException.
                Return myListOn
            End Get
            Set(ByVal value As String)
                myListOn = value
            End Set
        End Property

        ''' <summary>
        ''' 割り当て可能ユーザー数.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AssignedAuthUser() As String
            Get
                ' Numeric text, "0" by default; CompareWithout_AssignedAuthUser compares
                ' everything except this value.
                Return myAssignedAuthUser
            End Get
            Set(ByVal value As String)
                myAssignedAuthUser = value
            End Set
        End Property

        ''' <summary>
        ''' <para>[プロパティの説明]</para>
        ''' <para>ExtServerAllocation</para>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property ExtServerAllocation() As String
            Get
                ' Defaults to "300". It is the only field that Equals compares with the shared
                ' String.Equals, so a Nothing on either side causes no exception there.
                Return myExtServerAllocation
            End Get
            Set(ByVal value As String)
                myExtServerAllocation = value
            End Set
        End Property

        ''' <summary>
        ''' PublicUser使用設定.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PublicUser() As String
            Get
                ' True/False text behind IsPublicUser; the same CBool rule as ListOn applies.
                Return myPublicUser
            End Get
            Set(ByVal value As String)
                myPublicUser = value
            End Set
        End Property

        ''' <summary>
        ''' Publicユーザーの初期ログイン設定.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PublicUserDefaultLogin() As String
            Get
                ' Enable/Disable text; defaults to Disable.
                Return Me.myPublicUserDefaultLogin
            End Get
            Set(ByVal value As String)
                Me.myPublicUserDefaultLogin = value
            End Set
        End Property

        ''' <summary>
        ''' <para>[プロパティの説明]</para>
        ''' <para>認証キャッシュ設定</para>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property AuthCasheFunction() As String
            Get
                ' Defaults to PUDefaultLogin_Disable from the Enable/Disable vocabulary, unlike
                ' the On/Off fields around it, and no Is… property wraps it.
                Return myAuthCasheFunction
            End Get
            Set(ByVal value As String)
                myAuthCasheFunction = value
            End Set
        End Property

        ''' <summary>
        ''' <para>[プロパティの説明]</para>
        ''' <para>課金管理</para>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property CounterManagement() As String
            Get
                ' On/Off text, Off by default, with no Is… property; Equals compares it as raw
                ' text.
                Return myCounterManagement
            End Get
            Set(ByVal value As String)
                myCounterManagement = value
            End Set
        End Property

        ''' <summary>
        ''' <para>[プロパティの説明]</para>
        ''' <para>上限設定</para>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property CounterLimit() As String
            Get
                ' On/Off text, Off by default, compared as raw text like CounterManagement.
                Return myCounterLimit
            End Get
            Set(ByVal value As String)
                myCounterLimit = value
            End Set
        End Property


        ''' <summary>
        ''' BOX管理者設定.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxAdmin() As String
            Get
                ' True/False text behind IsBoxAdmin; the same CBool rule as ListOn applies.
                Return Me.myBoxAdmin
            End Get
            Set(ByVal value As String)
                Me.myBoxAdmin = value
            End Set
        End Property

        ''' <summary>
        ''' 認証キャッシュ設定.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthenticationCash() As String
            Get
                ' On/Off text behind IsAuthenticationCash; defaults to Off.
                Return Me.myAuthenticationCash
            End Get
            Set(ByVal value As String)
                Me.myAuthenticationCash = value
            End Set
        End Property

        ''' <summary>
        ''' Overwrite user information設定.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OverWriteUserInfo() As String
            Get
                ' On/Off text behind IsOverWriteUserInfo; defaults to Off.
                Return Me.myOverWriteUserInfo
            End Get
            Set(ByVal value As String)
                Me.myOverWriteUserInfo = value
            End Set
        End Property

        ''' <summary>
        ''' デフォルト認証タイプ.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DefaultAuthType() As String
            Get
                ' Defaults to "Device"; Equals compares it as exact text.
                Return Me.myDefaultAuthType
            End Get
            Set(ByVal value As String)
                Me.myDefaultAuthType = value
            End Set
        End Property

        ''' <summary>
        ''' <para>[プロパティの説明]</para>
        ''' <para>ServerSetting</para>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property ServerSetting() As CServerSetting
            Get
                ' Created in the constructor. Copy and Equals call into it without a Nothing
                ' check, so it must not be set to Nothing.
                Return myServerSetting
            End Get
            Set(ByVal value As CServerSetting)
                myServerSetting = value
            End Set
        End Property

        ''' <summary>
        ''' ホームアドレス送信先制約設定.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableHomeAddress() As String
            Get
                ' On/Off text behind IsEnableHomeAddress; defaults to Off.
                Return Me.myEnableHomeAddress
            End Get
            Set(ByVal value As String)
                Me.myEnableHomeAddress = value
            End Set
        End Property

        ''' <summary>
        ''' URL送信先制約設定.
        ''' </summary>
        Public Property EnableURLDestination() As String
            Get
                ' Defaults to Off; no Is… property wraps it.
                Return Me.myEnableURLDestination
            End Get
            Set(ByVal value As String)
                Me.myEnableURLDestination = value
            End Set
        End Property

        ''' <summary>
        ''' 送信先制約設定.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SendAddressLimit() As String
            Get
                ' Starts empty rather than Off. IsSendAddressLimit reads empty as False, but
                ' Equals treats "" and "Off" as different.
                Return Me.mySendAddressLimit
            End Get
            Set(ByVal value As String)
                Me.mySendAddressLimit = value
            End Set
        End Property

        ''' <summary>
        ''' 認証キャッシュの有効期限.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CashExpirationDateSetting() As String
            Get
                ' Boolean text, "False" by default, which IsCashExpirationDateSetting reads
                ' ignoring case.
                Return Me.myCashExpirationDateSetting
            End Get
            Set(ByVal value As String)
                Me.myCashExpirationDateSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 認証キャッシュの有効期限(日).
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CashExpirationDate() As String
            Get
                ' Defaults to "1"; kept as text and never parsed here.
                Return Me.myCashExpirationDate
            End Get
            Set(ByVal value As String)
                Me.myCashExpirationDate = value
            End Set
        End Property

        ''' <summary>
        ''' <para>[プロパティの説明]</para>
        ''' <para>サーバー再接続設定</para>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property ServerReconnectSetting() As CServerReconnectSetting
            Get
                ' Created in the constructor and handled through its own Copy and Equals, so it
                ' must stay non-Nothing.
                Return myServerReconnectSetting
            End Get
            Set(ByVal value As CServerReconnectSetting)
                myServerReconnectSetting = value
            End Set
        End Property

        ''' <summary>
        ''' <para>[プロパティの説明]</para>
        ''' <para>サーバーダウン時の制御設定.</para>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerDownLimitSetting() As String
            Get
                ' On/Off text; defaults to Off.
                Return myServerDownLimitSetting
            End Get
            Set(ByVal value As String)
                myServerDownLimitSetting = value
            End Set
        End Property

        ''' <summary>
        ''' <para>[プロパティの説明]</para>
        ''' <para>サーバーダウン時の制御情報.</para>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerDownLimitSettingInfo() As CServerDownLimitSettingInfo
            Get
                ' Created in the constructor, with the same non-Nothing rule as
                ' ServerReconnectSetting.
                Return myServerDownLimitSettingInfo
            End Get
            Set(ByVal value As CServerDownLimitSettingInfo)
                myServerDownLimitSettingInfo = value
            End Set
        End Property

        ''' <summary>
        ''' <para>[プロパティの説明]</para>
        ''' <para>Click Info Overwrite.</para>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ClickInfoOverwrite() As String
            Get
                ' On/Off text; defaults to Off.
                Return myClickInfoOverwrite
            End Get
            Set(ByVal value As String)
                myClickInfoOverwrite = value
            End Set
        End Property

        ''' <summary>
        ''' Job execution when the balance is used up: AllJobRestrict or FreeJobPermit.
        ''' </summary>
        Private myNoBalanceJobExecution As String
        ''' <summary>
        ''' Starts as an empty string and is copied and compared as raw text like the other string
        ''' fields.
        ''' </summary>
        Public Property NoBalanceJobExecution() As String
            Get
                Return myNoBalanceJobExecution
            End Get
            Set(ByVal value As String)
                myNoBalanceJobExecution = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every field that Equals calls an instance method on gets a non-Nothing default here,
            ' so a new instance can be compared straight away; myEnable and myValiChk stay
            ' Nothing.
            myAuthType = ""
            ' ListOn, PublicUser and BoxAdmin take Boolean text so that CBool in their Is…
            ' properties can read them.
            myListOn = "False"
            myAssignedAuthUser = "0"
            myExtServerAllocation = "300"
            myPublicUser = "False"
            myPublicUserDefaultLogin = PUDefaultLogin_Disable
            myBoxAdmin = "False"
            ' Flags without Boolean text start as COMMON_OFF, so their Is… getters read False
            ' without writing anything back.
            myAuthenticationCash = COMMON_OFF
            myOverWriteUserInfo = COMMON_OFF
            ' Literal equal to DefaultAuthType_Device.
            myDefaultAuthType = "Device"
            ' The three nested objects are created here so that Copy and Equals can call them
            ' without checks.
            myServerSetting = New CServerSetting
            myEnableHomeAddress = COMMON_OFF
            myEnableURLDestination = COMMON_OFF
            ' Empty rather than Off; see SendAddressLimit for how Equals treats the difference.
            mySendAddressLimit = ""
            myMiddleServerUse = COMMON_OFF
            myAuthCardIDAddition = COMMON_OFF
            myCountRemoteManagement = COMMON_OFF
            ' AuthCasheFunction takes the Enable/Disable vocabulary, not On/Off.
            myAuthCasheFunction = PUDefaultLogin_Disable
            myCounterManagement = COMMON_OFF
            myCounterLimit = COMMON_OFF
            ' Boolean text, matching what the IsCashExpirationDateSetting setter writes.
            myCashExpirationDateSetting = "False"
            myCashExpirationDate = "1"
            myServerReconnectSetting = New CServerReconnectSetting
            myServerDownLimitSetting = COMMON_OFF
            myServerDownLimitSettingInfo = New CServerDownLimitSettingInfo
            myClickInfoOverwrite = COMMON_OFF
            myNoBalanceJobExecution = ""
        End Sub

        ''' <summary>
        ''' コピーインスタンスをリターンする.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <summary>
        ''' Equals, apart from AssignedAuthUser (CAuthSetting.CompareWithout_AssignedAuthUser).
        ''' </summary>
        Public Function CompareWithout_AssignedAuthUser(ByVal objInfo As CAuthMode) As Boolean
            ' Works on a copy so that objInfo itself is not altered. Overwriting the copy's
            ' AssignedAuthUser with this instance's value makes that field match, so Equals
            ' decides on the rest. For example, "0" against "5" with everything else equal gives
            ' True.
            Dim other As CAuthMode = objInfo.Copy()
            other.AssignedAuthUser = Me.AssignedAuthUser
            Return Me.Equals(other)
        End Function

        ''' <summary>
        ''' Builds a new instance from constructor defaults and overwrites each string and nested
        ''' property. Strings are assigned directly, which is enough because they are immutable, and
        ''' the three nested objects go through their own Copy. myEnable and myValiChk are not
        ''' copied, so IsEnable and IsValidChk on the copy read False.
        ''' </summary>
        Public Function Copy() As CAuthMode
            Dim objAuthMode As New CAuthMode

            With objAuthMode

                .AuthType = Me.AuthType
                .MiddleServerUse = Me.MiddleServerUse
                .AuthCardIDAddition = Me.AuthCardIDAddition
                .CountRemoteManagement = Me.CountRemoteManagement
                .ListOn = Me.ListOn
                .AssignedAuthUser = Me.AssignedAuthUser
                .ExtServerAllocation = Me.ExtServerAllocation
                .PublicUser = Me.PublicUser
                .PublicUserDefaultLogin = Me.PublicUserDefaultLogin
                .BoxAdmin = Me.BoxAdmin
                .AuthenticationCash = Me.AuthenticationCash
                .OverWriteUserInfo = Me.OverWriteUserInfo
                .DefaultAuthType = Me.DefaultAuthType
                .ServerSetting = Me.ServerSetting.Copy
                .EnableHomeAddress = Me.EnableHomeAddress
                .EnableURLDestination = Me.EnableURLDestination
                .SendAddressLimit = Me.SendAddressLimit
                .AuthCasheFunction = Me.AuthCasheFunction
                .CounterManagement = Me.CounterManagement
                .CounterLimit = Me.CounterLimit
                .CashExpirationDateSetting = Me.CashExpirationDateSetting
                .CashExpirationDate = Me.CashExpirationDate
                .ServerReconnectSetting = Me.ServerReconnectSetting.Copy
                .ServerDownLimitSetting = Me.ServerDownLimitSetting
                .ServerDownLimitSettingInfo = Me.ServerDownLimitSettingInfo.Copy
                .ClickInfoOverwrite = Me.ClickInfoOverwrite
                .NoBalanceJobExecution = Me.NoBalanceJobExecution

            End With

            Return objAuthMode

        End Function

        ''' <summary>
        ''' 自クラスと指定オブジェクトが等しいかどうかを返します.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthMode) As Boolean

            ' Checks run in a fixed order and return False at the first mismatch. objInfo and most
            ' compared fields of this instance must be non-Nothing, or the instance Equals call
            ' throws.
            With objInfo

                If Not Me.AuthType.Equals(.AuthType) Then
                    Return False
                End If

                If Not Me.MiddleServerUse.Equals(.MiddleServerUse) Then
                    Return False
                End If

                If Not Me.AuthCardIDAddition.Equals(.AuthCardIDAddition) Then
                    Return False
                End If

                If Not Me.CountRemoteManagement.Equals(.CountRemoteManagement) Then
                    Return False
                End If

                ' Compared as Booleans through CBool, so "True" and "true" count as equal here,
                ' unlike the raw text compares; text CBool cannot read throws instead.
                If Not Me.IsListOn.Equals(.IsListOn) Then
                    Return False
                End If

                If Not Me.AssignedAuthUser.Equals(.AssignedAuthUser) Then
                    Return False
                End If

                ' The shared String.Equals makes two Nothing values equal, and a single Nothing
                ' gives False rather than an exception.
                If Not String.Equals(Me.ExtServerAllocation, .ExtServerAllocation) Then
                    Return False
                End If

                ' Boolean compare through CBool, with the same rules as IsListOn.
                If Not Me.IsPublicUser.Equals(.IsPublicUser) Then
                    Return False
                End If

                ' Compared as raw text, not through IsPublicUserDefaultLogin.
                If Not Me.PublicUserDefaultLogin.Equals(.PublicUserDefaultLogin) Then
                    Return False
                End If

                If Not Me.IsBoxAdmin.Equals(.IsBoxAdmin) Then
                    Return False
                End If

                If Not Me.AuthenticationCash.Equals(.AuthenticationCash) Then
                    Return False
                End If

                If Not Me.OverWriteUserInfo.Equals(.OverWriteUserInfo) Then
                    Return False
                End If

                If Not Me.DefaultAuthType.Equals(.DefaultAuthType) Then
                    Return False
                End If

                ' Nested objects decide their own equality.
                If Not Me.ServerSetting.Equals(.ServerSetting) Then
                    Return False
                End If

                If Not Me.EnableHomeAddress.Equals(.EnableHomeAddress) Then
                    Return False
                End If

                If Not Me.EnableURLDestination.Equals(.EnableURLDestination) Then
                    Return False
                End If

                ' Raw text: "" and "Off" differ here, although IsSendAddressLimit reads both as
                ' False.
                If Not Me.SendAddressLimit.Equals(.SendAddressLimit) Then
                    Return False
                End If

                If Not Me.AuthCasheFunction.Equals(.AuthCasheFunction) Then
                    Return False
                End If

                If Not Me.CounterManagement.Equals(.CounterManagement) Then
                    Return False
                End If

                If Not Me.CounterLimit.Equals(.CounterLimit) Then
                    Return False
                End If

                If Not Me.CashExpirationDateSetting.Equals(.CashExpirationDateSetting) Then
                    Return False
                End If

                If Not Me.CashExpirationDate.Equals(.CashExpirationDate) Then
                    Return False
                End If

                If Not Me.ServerReconnectSetting.Equals(.ServerReconnectSetting) Then
                    Return False
                End If

                If Not Me.ServerDownLimitSetting.Equals(.ServerDownLimitSetting) Then
                    Return False
                End If

                If Not Me.ServerDownLimitSettingInfo.Equals(.ServerDownLimitSettingInfo) Then
                    Return False
                End If

                If Not Me.ClickInfoOverwrite.Equals(.ClickInfoOverwrite) Then
                    Return False
                End If

                ' The last field checked; it starts empty, so two new instances match here.
                If Not Me.NoBalanceJobExecution.Equals(.NoBalanceJobExecution) Then
                    Return False
                End If

            End With

            ' Reached only when every check matched; the flags behind IsEnable and IsValidChk play
            ' no part in the result.
            Return True

        End Function

        ''' <summary>
        ''' AuthTypeがサーバー認証を使用するかを返す.
        ''' </summary>
        ''' <returns>サーバー認証を使用する場合、true</returns>
        ''' <remarks></remarks>
        Public Function IsAuthTypeServer() As Boolean
            ' The constant comes first, so a Nothing AuthType gives False instead of throwing.
            ' Only the text "Server" counts; for example, "DeviceAndServer" returns False.
            If AuthType_Server.Equals(Me.AuthType) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' ListOn.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsListOn() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case, and numeric text; other
                ' text, including "On", throws InvalidCastException.
                Return CBool(myListOn)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean writes "True" or "False", which CBool reads back.
                myListOn = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Public使用設定.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPublicUser() As Boolean
            Get
                ' Same conversion and exception rule as IsListOn.
                Return CBool(myPublicUser)
            End Get
            Set(ByVal value As Boolean)
                myPublicUser = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' BOX管理者設定.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsBoxAdmin() As Boolean
            Get
                ' Same conversion and exception rule as IsListOn.
                Return CBool(myBoxAdmin)
            End Get
            Set(ByVal value As Boolean)
                myBoxAdmin = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Publicユーザーの初期ログイン設定.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPublicUserDefaultLogin() As Boolean
            Get
                ' Only Enable counts; Disable, empty or any other text reads False, and the field
                ' is left as it is.
                If myPublicUserDefaultLogin = PUDefaultLogin_Enable Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myPublicUserDefaultLogin = PUDefaultLogin_Enable
                Else
                    myPublicUserDefaultLogin = PUDefaultLogin_Disable
                End If
            End Set
        End Property

        ''' <summary>
        ''' ホームアドレス送信先制約設定.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableHomeAddress() As Boolean
            Get
                ' VB's = operator treats Nothing as empty, so a Nothing field reads False here
                ' without an exception, and nothing is written back, unlike the getters further
                ' down.
                If myEnableHomeAddress = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnableHomeAddress = COMMON_ON
                Else
                    myEnableHomeAddress = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 送信先制約設定.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSendAddressLimit() As Boolean
            Get
                ' The constructor's empty default reads False here.
                If mySendAddressLimit = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.SendAddressLimit = COMMON_ON
                Else
                    Me.SendAddressLimit = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' ミドルサーバーを使用するか MiddleServerUse
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMiddleServerUse() As Boolean
            Get
                ' Writes Off back into the field when it is empty or Nothing, so reading this
                ' property can change what MiddleServerUse returns and what gets serialized. The
                ' getters below that test String.IsNullOrEmpty repeat this pattern.
                If String.IsNullOrEmpty(Me.myMiddleServerUse) Then
                    Me.myMiddleServerUse = COMMON_OFF
                End If
                ' Case-sensitive: "on" reads False but is left unchanged.
                If Me.myMiddleServerUse.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myMiddleServerUse = COMMON_ON
                Else
                    Me.myMiddleServerUse = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 認証カード追加を設定する.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAuthCardIDAddition() As Boolean
            Get
                ' Same write-back of Off as IsMiddleServerUse.
                If String.IsNullOrEmpty(Me.myAuthCardIDAddition) Then
                    Me.myAuthCardIDAddition = COMMON_OFF
                End If

                If Me.myAuthCardIDAddition.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myAuthCardIDAddition = COMMON_ON
                Else
                    Me.myAuthCardIDAddition = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' CountRemoteManagementを設定する.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsCountRemoteManagement() As Boolean
            Get
                ' Same write-back of Off as IsMiddleServerUse.
                If String.IsNullOrEmpty(Me.myCountRemoteManagement) Then
                    Me.myCountRemoteManagement = COMMON_OFF
                End If

                If Me.myCountRemoteManagement.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myCountRemoteManagement = COMMON_ON
                Else
                    Me.myCountRemoteManagement = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 認証キャッシュ設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAuthenticationCash() As Boolean
            Get
                ' For example, a value read from XML as "" becomes "Off" here, after which Equals
                ' compares "Off" rather than "".
                If String.IsNullOrEmpty(Me.myAuthenticationCash) Then
                    Me.myAuthenticationCash = COMMON_OFF
                End If

                If Me.myAuthenticationCash.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myAuthenticationCash = COMMON_ON
                Else
                    Me.myAuthenticationCash = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Overwrite user information設定.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsOverWriteUserInfo() As Boolean
            Get
                ' Same write-back of Off as IsMiddleServerUse.
                If String.IsNullOrEmpty(Me.myOverWriteUserInfo) Then
                    Me.myOverWriteUserInfo = COMMON_OFF
                End If

                If Me.myOverWriteUserInfo.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myOverWriteUserInfo = COMMON_ON
                Else
                    Me.myOverWriteUserInfo = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 利用可否.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() _
         As Boolean
            Get

                ' The constructor does not set myEnable and no public string property exposes it,
                ' so it stays Nothing, and this returns False, until the setter runs.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    Return False
                End If

                ' Case-insensitive through ToUpper, so "on", "On" and "ON" all read True.
                If myEnable.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                End If

                Return False

            End Get
            Set(ByVal value As Boolean)

                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If

            End Set
        End Property
        ''' <summary>
        ''' 有効なチェックか.
        ''' </summary>
        ''' <value></value>
        ''' <returns>MFP上で「ある」場合true</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsValidChk() _
      As Boolean
            Get

                ' Unlike IsEnable, an empty or Nothing value is written back as Off before the
                ' test, so the first read sets the field.
                If String.IsNullOrEmpty(Me.myValiChk) Then
                    Me.myValiChk = COMMON_OFF
                End If

                ' Exact, case-sensitive match against On.
                If Me.myValiChk.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)

                If value Then
                    Me.myValiChk = COMMON_ON
                Else
                    Me.myValiChk = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 認証キャッシュの有効期限設定.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsCashExpirationDateSetting() As Boolean
            Get
                ' Nothing or empty reads False without changing the field.
                If myCashExpirationDateSetting Is Nothing OrElse myCashExpirationDateSetting.Length = 0 Then
                    Return False
                End If

                ' Compared case-insensitively against "TRUE", so "true" and "True" both read True,
                ' while "On" reads False.
                If myCashExpirationDateSetting.ToUpper.Equals(True.ToString.ToUpper) Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' Boolean.ToString writes "True" or "False", the same texts the constructor
                    ' uses and the getter reads.
                    myCashExpirationDateSetting = True.ToString
                Else
                    myCashExpirationDateSetting = False.ToString
                End If
            End Set
        End Property
    End Class
End Namespace
