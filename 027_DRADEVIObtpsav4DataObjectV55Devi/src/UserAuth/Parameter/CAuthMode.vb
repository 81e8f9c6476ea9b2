' Holds the user-authentication mode settings as one XML-serializable object with the XML type
' name AuthMode. Most settings are strings, and their text is what XmlSerializer writes and reads
' back. The Boolean views are marked XmlIgnore, and each translates its string in its own way:
' CBool parsing, an exact "On" or "Enable" match, or a case-insensitive "On" or "True" check. The
' constructor gives a default to the backing field of each public string and object property and
' creates the three nested setting objects, which Copy and Equals then use without null checks.
' Copy fills a freshly constructed instance field by field, and Equals walks the same fields in
' the same order, returning False at the first difference.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' 認証モードRoot
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="AuthMode")> _
    Public Class CAuthMode

        ''' <summary>認証タイプ</summary>
        Private myAuthType As String
        ''' <summary>
        ''' Compared against the AuthType_* constants. The constructor starts it as an empty string,
        ''' which matches none of them, so IsAuthTypeServer is False on a new instance.
        ''' </summary>
        Public Property AuthType() As String
            Get
                Return myAuthType
            End Get
            Set(ByVal value As String)
                myAuthType = value
            End Set
        End Property

        ''' <summary>中継サーバ連携使用有無</summary>
        Private myMiddleServerUse As String
        ''' <summary>
        ''' Stored as "On" or "Off" and read by IsMiddleServerUse with an exact match, so a value
        ''' such as "on" reads as False there but is still a distinct string to Equals.
        ''' </summary>
        Public Property MiddleServerUse() As String
            Get
                Return myMiddleServerUse
            End Get
            Set(ByVal value As String)
                myMiddleServerUse = value
            End Set
        End Property

        ''' <summary>認証カードIDの追加</summary>
        Private myAuthCardIDAddition As String
        Public Property AuthCardIDAddition() As String
            Get
                Return myAuthCardIDAddition
            End Get
            Set(ByVal value As String)
                myAuthCardIDAddition = value
            End Set
        End Property

        ''' <summary>カウント遠隔管理使用有無</summary>
        Private myCountRemoteManagement As String
        Public Property CountRemoteManagement() As String
            Get
                Return myCountRemoteManagement
            End Get
            Set(ByVal value As String)
                myCountRemoteManagement = value
            End Set
        End Property

        ''' <summary>ExtensionServerリストON/OFF</summary>
        Private myListOn As String
        ''' <summary>
        ''' Must hold text CBool can read, such as "True", "False" or a number, because IsListOn
        ''' parses it. Equals compares through IsListOn, so "1" here and "True" on the other
        ''' instance count as equal.
        ''' </summary>
        Public Property ListOn() As String
            Get
                Return myListOn
            End Get
            Set(ByVal value As String)
                myListOn = value
            End Set
        End Property

        ''' <summary>割り当てユーザー</summary>
        Private myAssignedAuthUser As String
        Public Property AssignedAuthUser() As String
            Get
                Return myAssignedAuthUser
            End Get
            Set(ByVal value As String)
                myAssignedAuthUser = value
            End Set
        End Property

        ''' <summary>外部サーバー連携メモリ使用率再起動強制解除有効時間</summary>
        Private myExtServerAllocation As String
        ''' <summary>
        ''' The only string that Equals compares with the shared String.Equals, so Nothing on both
        ''' sides counts as equal here instead of throwing.
        ''' </summary>
        Public Property ExtServerAllocation() As String
            Get
                Return myExtServerAllocation
            End Get
            Set(ByVal value As String)
                myExtServerAllocation = value
            End Set
        End Property

        ''' <summary>パブリックユーザー使用有無</summary>
        Private myPublicUser As String
        ''' <summary>
        ''' Parsed with CBool by IsPublicUser, with the same text rules as ListOn; Equals compares
        ''' the parsed value.
        ''' </summary>
        Public Property PublicUser() As String
            Get
                Return myPublicUser
            End Get
            Set(ByVal value As String)
                myPublicUser = value
            End Set
        End Property

        ''' <summary>パブリックユーザーログイン設定</summary>
        Private myPublicUserDefaultLogin As String
        ''' <summary>
        ''' Holds "Enable" or "Disable" (the PUDefaultLogin_* constants), not "On" or "Off";
        ''' IsPublicUserDefaultLogin reads and writes it.
        ''' </summary>
        Public Property PublicUserDefaultLogin() As String
            Get
                Return myPublicUserDefaultLogin
            End Get
            Set(ByVal value As String)
                myPublicUserDefaultLogin = value
            End Set
        End Property

        ''' <summary>利用者認証キャッシュ機能</summary>
        Private myAuthCasheFunction As String
        ''' <summary>
        ''' Defaults to the "Disable" text rather than "Off". This file has no Boolean view for it,
        ''' so only its exact string matters, in Equals.
        ''' </summary>
        Public Property AuthCasheFunction() As String
            Get
                Return myAuthCasheFunction
            End Get
            Set(ByVal value As String)
                myAuthCasheFunction = value
            End Set
        End Property

        ''' <summary>カウント管理</summary>
        Private myCounterManagement As String
        Public Property CounterManagement() As String
            Get
                Return myCounterManagement
            End Get
            Set(ByVal value As String)
                myCounterManagement = value
            End Set
        End Property

        ''' <summary>カウント管理制限</summary>
        Private myCounterLimit As String
        Public Property CounterLimit() As String
            Get
                Return myCounterLimit
            End Get
            Set(ByVal value As String)
                myCounterLimit = value
            End Set
        End Property

        ''' <summary>ボックス管理者設定</summary>
        Private myBoxAdmin As String
        ''' <summary>
        ''' Parsed with CBool by IsBoxAdmin, with the same text rules as ListOn; Equals compares the
        ''' parsed value.
        ''' </summary>
        Public Property BoxAdmin() As String
            Get
                Return myBoxAdmin
            End Get
            Set(ByVal value As String)
                myBoxAdmin = value
            End Set
        End Property

        ''' <summary>認証情報のキャッシュ機能(InnerServer)</summary>
        Private myAuthenticationCash As String
        Public Property AuthenticationCash() As String
            Get
                Return myAuthenticationCash
            End Get
            Set(ByVal value As String)
                myAuthenticationCash = value
            End Set
        End Property

        ''' <summary>コピー操作時に認証情報を上書き(stACCService)</summary>
        Private myOverWriteUserInfo As String
        Public Property OverWriteUserInfo() As String
            Get
                Return myOverWriteUserInfo
            End Get
            Set(ByVal value As String)
                myOverWriteUserInfo = value
            End Set
        End Property

        ''' <summary>デフォルト設定(デフォルトログイン)</summary>
        Private myDefaultAuthType As String
        Public Property DefaultAuthType() As String
            Get
                Return myDefaultAuthType
            End Get
            Set(ByVal value As String)
                myDefaultAuthType = value
            End Set
        End Property

        ''' <summary>サーバー情報</summary>
        Private myServerSetting As CServerSetting
        ''' <summary>
        ''' Created by the constructor. Copy calls its Copy and Equals calls its Equals directly, so
        ''' a Nothing value here makes both throw NullReferenceException.
        ''' </summary>
        Public Property ServerSetting() As CServerSetting
            Get
                Return myServerSetting
            End Get
            Set(ByVal value As CServerSetting)
                myServerSetting = value
            End Set
        End Property

        ''' <summary>ホームアドレス利用機能有効無効</summary>
        Private myEnableHomeAddress As String
        Public Property EnableHomeAddress() As String
            Get
                Return myEnableHomeAddress
            End Get
            Set(ByVal value As String)
                myEnableHomeAddress = value
            End Set
        End Property

        ''' <summary>送信アドレス制限機能</summary>
        Private mySendAddressLimit As String
        ''' <summary>
        ''' Starts as an empty string, not "Off". IsSendAddressLimit reads both as False, yet Equals
        ''' treats "" and "Off" as different values.
        ''' </summary>
        Public Property SendAddressLimit() As String
            Get
                Return mySendAddressLimit
            End Get
            Set(ByVal value As String)
                mySendAddressLimit = value
            End Set
        End Property

        ''' <summary>認証キャッシュ有効可否設定（認証キャッシュ）</summary>
        Private myCashExpirationDateSetting As String
        ''' <summary>
        ''' Holds "True" or "False" text rather than "On" or "Off", because
        ''' IsCashExpirationDateSetting compares it with True.ToString.
        ''' </summary>
        Public Property CashExpirationDateSetting() As String
            Get
                Return myCashExpirationDateSetting
            End Get
            Set(ByVal value As String)
                myCashExpirationDateSetting = value
            End Set
        End Property

        ''' <summary>認証キャッシュ有効期限（認証キャッシュ）</summary>
        Private myCashExpirationDate As String
        Public Property CashExpirationDate() As String
            Get
                Return myCashExpirationDate
            End Get
            Set(ByVal value As String)
                myCashExpirationDate = value
            End Set
        End Property

        ''' <summary>サーバー再接続設定</summary>
        Private myServerReconnectSetting As CServerReconnectSetting
        ''' <summary>
        ''' Created by the constructor and used by Copy and Equals without a null check, like
        ''' ServerSetting.
        ''' </summary>
        Public Property ServerReconnectSetting() As CServerReconnectSetting
            Get
                Return myServerReconnectSetting
            End Get
            Set(ByVal value As CServerReconnectSetting)
                myServerReconnectSetting = value
            End Set
        End Property

        ''' <summary>外部認証サーバー停止認証制限設定</summary>
        Private myServerDownLimitSetting As String
        Public Property ServerDownLimitSetting() As String
            Get
                Return myServerDownLimitSetting
            End Get
            Set(ByVal value As String)
                myServerDownLimitSetting = value
            End Set
        End Property

        ''' <summary>外部認証サーバー停止認証制限設定情報クラス</summary>
        Private myServerDownLimitSettingInfo As CServerDownLimitSettingInfo
        ''' <summary>
        ''' Also created by the constructor and dereferenced directly by Copy and Equals, so it must
        ''' not be set to Nothing.
        ''' </summary>
        Public Property ServerDownLimitSettingInfo() As CServerDownLimitSettingInfo
            Get
                Return myServerDownLimitSettingInfo
            End Get
            Set(ByVal value As CServerDownLimitSettingInfo)
                myServerDownLimitSettingInfo = value
            End Set
        End Property

        ''' <summary>クリック情報上書き可否設定</summary>
        Private myClickInfoOverwrite As String
        Public Property ClickInfoOverwrite() As String
            Get
                Return myClickInfoOverwrite
            End Get
            Set(ByVal value As String)
                myClickInfoOverwrite = value
            End Set
        End Property

        ''' <summary>
        ''' Has no public string property, so XmlSerializer does not write it and IsEnable is its
        ''' only accessor. The constructor leaves it Nothing, which IsEnable reads as False.
        ''' </summary>
        Private myEnable As String

        ''' <summary>
        ''' Reached only through IsValidChk and, like myEnable, not serialized. The constructor
        ''' leaves it Nothing until the first read or write of IsValidChk.
        ''' </summary>
        Private myValiChk As String

        '定型値 認証種別 なし
        Public Const AuthType_None = "None"
        '定型値 認証種別 サーバ
        Public Const AuthType_Server As String = "Server"
        '定型値 認証種別 本体(初期)
        Public Const AuthType_Device As String = "Device"
        '定型値 認証種別 本体&サーバ
        Public Const AuthType_DeviceAndServer As String = "DeviceAndServer"
        '定型値 認証種別 中継サーバー群での連携
        Public Const AuthType_MiddleServer As String = "MiddleServer"
        '定型値 認証種別 本体&外部サーバー連携
        Public Const AuthType_DeviceAndExtServer As String = "DeviceAndExtServer"
        '定型値 デフォルトログイン拡張サーバ
        Public Const DefaultAuthType_ExtentionServer As String = "ExtentionServer"
        '定型値 パブリックユーザーログイン設定 有効
        Public Const PUDefaultLogin_Enable As String = "Enable"
        '定型値 パブリックユーザーログイン設定 無効
        Public Const PUDefaultLogin_Disable As String = "Disable"
        '定型値 共通 有効
        Public Const COMMON_ON As String = "On"
        '定型値 共通 無効
        Public Const COMMON_OFF As String = "Off"
        '定数値 中継サーバー利用 有効 (CAuthSetting が MiddleServerUse と比べる)
        Public Const MiddleServerUse_On As String = COMMON_ON
        '定型値　デフォルトログイン 本体
        Public Const DefaultAuthType_Device As String = "Device"
        '定型値 デフォルトログイン サーバー認証
        Public Const DefaultAuthType_Server As String = "Server"

        ''' <summary>
        ''' 初期化
        ''' </summary>
        Public Sub New()
            ' Each default uses the spelling its reader expects: "True"/"False" for the CBool and
            ' True-check readers, "On"/"Off" for the exact-match switches, and "Enable"/"Disable"
            ' for the login setting. Changing a default's spelling can make its Boolean view throw
            ' or silently read False.
            myAuthType = ""
            ' CBool("False") is False, so IsListOn, IsPublicUser and IsBoxAdmin all start False.
            myListOn = "False"
            myAssignedAuthUser = "0"
            myExtServerAllocation = "300"
            myPublicUser = "False"
            myPublicUserDefaultLogin = CAuthMode.PUDefaultLogin_Disable
            myBoxAdmin = "False"
            myAuthenticationCash = CAuthMode.COMMON_OFF
            myOverWriteUserInfo = CAuthMode.COMMON_OFF
            ' The same text as DefaultAuthType_Device.
            myDefaultAuthType = "Device"
            ' The nested objects are created here so that Copy and Equals, which dereference them,
            ' work on any newly constructed or deserialized instance.
            myServerSetting = New CServerSetting()
            myEnableHomeAddress = CAuthMode.COMMON_OFF
            mySendAddressLimit = ""
            ' 中継サーバー
            myMiddleServerUse = CAuthMode.COMMON_OFF
            ' 認証ID追加
            myAuthCardIDAddition = CAuthMode.COMMON_OFF
            ' カウント遠隔管理
            myCountRemoteManagement = CAuthMode.COMMON_OFF
            myAuthCasheFunction = CAuthMode.PUDefaultLogin_Disable
            myCounterManagement = CAuthMode.COMMON_OFF
            myCounterLimit = CAuthMode.COMMON_OFF
            ' "False" rather than "Off", so that IsCashExpirationDateSetting, which looks for
            ' "True" in any case, reads the default as False.
            myCashExpirationDateSetting = "False"
            myCashExpirationDate = "1"
            myServerReconnectSetting = New CServerReconnectSetting()
            myServerDownLimitSetting = CAuthMode.COMMON_OFF
            myServerDownLimitSettingInfo = New CServerDownLimitSettingInfo()
            myClickInfoOverwrite = CAuthMode.COMMON_OFF
        End Sub


        ''' <summary>
        ''' ディープコピーを実行する
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        Public Function Copy() As CAuthMode
            ' Starting from a constructed instance means the nested objects already exist before
            ' they are overwritten. The string fields are then shared with this instance, which
            ' needs no cloning because .NET strings are immutable.
            Dim copyObj As New CAuthMode()
            With copyObj
                .AuthType = AuthType
                .MiddleServerUse = MiddleServerUse
                .AuthCardIDAddition = AuthCardIDAddition
                .CountRemoteManagement = CountRemoteManagement
                .ListOn = ListOn
                .AssignedAuthUser = AssignedAuthUser
                .ExtServerAllocation = ExtServerAllocation
                .PublicUser = PublicUser
                .PublicUserDefaultLogin = PublicUserDefaultLogin
                .BoxAdmin = BoxAdmin
                .AuthenticationCash = AuthenticationCash
                .OverWriteUserInfo = OverWriteUserInfo
                .DefaultAuthType = DefaultAuthType
                ' Nested settings go through their own Copy methods rather than being assigned by
                ' reference; a Nothing value in any of the three throws here.
                .ServerSetting = ServerSetting.Copy()
                .EnableHomeAddress = EnableHomeAddress
                .SendAddressLimit = SendAddressLimit
                .AuthCasheFunction = AuthCasheFunction
                .CounterManagement = CounterManagement
                .CounterLimit = CounterLimit
                .CashExpirationDateSetting = CashExpirationDateSetting
                .CashExpirationDate = CashExpirationDate
                .ServerReconnectSetting = ServerReconnectSetting.Copy()
                .ServerDownLimitSetting = ServerDownLimitSetting
                .ServerDownLimitSettingInfo = ServerDownLimitSettingInfo.Copy()
                .ClickInfoOverwrite = ClickInfoOverwrite
            End With
            Return copyObj
        End Function

        ''' <summary>
        ''' 比較関数
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthMode) As Boolean
            ' objInfo must not be Nothing. ListOn, PublicUser and BoxAdmin are compared through
            ' their Boolean forms, so "true" matches "True", but text CBool cannot read throws
            ' InvalidCastException. The other strings compare ordinally and case-sensitively, and
            ' a Nothing field on objInfo compares unequal.
            With objInfo
                ' Me's fields must not be Nothing either, because each check calls Equals on Me's
                ' value. A Nothing on this side throws NullReferenceException, except for
                ' ExtServerAllocation below.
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
                ' The CBool parse runs only after the earlier fields have matched, so an
                ' unreadable ListOn throws only when AuthType through CountRemoteManagement are
                ' equal.
                If Not Me.IsListOn.Equals(.IsListOn) Then
                    Return False
                End If
                If Not Me.AssignedAuthUser.Equals(.AssignedAuthUser) Then
                    Return False
                End If
                ' The shared String.Equals tolerates Nothing on either side: Nothing equals
                ' Nothing, and Nothing differs from "".
                If Not String.Equals(Me.ExtServerAllocation, .ExtServerAllocation) Then
                    Return False
                End If
                If Not Me.IsPublicUser.Equals(.IsPublicUser) Then
                    Return False
                End If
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
                If Not Me.ServerSetting.Equals(.ServerSetting) Then
                    Return False
                End If
                If Not Me.EnableHomeAddress.Equals(.EnableHomeAddress) Then
                    Return False
                End If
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
            End With
            Return True
        End Function

        ''' <summary>
        ''' 認証タイプがサーバーか
        ''' </summary>
        ''' <returns>True : サーバー認証</returns>
        Public Function IsAuthTypeServer() As Boolean
            ' Calling Equals on the constant rather than on AuthType means a Nothing AuthType
            ' returns False instead of throwing. The match is exact and case-sensitive, so
            ' "server" does not count.
            If AuthType_Server.Equals(AuthType) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' ExtensionServerリスト使用有無
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsListOn As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, and numeric text such as "0"
                ' (False) or "2" (True). Other text throws InvalidCastException.
                Return CBool(myListOn)
            End Get
            Set(ByVal value As Boolean)
                ' Assigning a Boolean to the String field stores "True" or "False" through
                ' implicit conversion, which CBool reads back unchanged.
                myListOn = value
            End Set
        End Property

        ''' <summary>
        ''' パブリックユーザー使用
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPublicUser As Boolean
            Get
                ' Same parsing and storage rules as IsListOn, applied to myPublicUser.
                Return CBool(myPublicUser)
            End Get
            Set(ByVal value As Boolean)
                myPublicUser = value
            End Set
        End Property

        ''' <summary>
        ''' ボックス管理者機能使用有
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsBoxAdmin As Boolean
            Get
                ' Same parsing and storage rules as IsListOn, applied to myBoxAdmin.
                Return CBool(myBoxAdmin)
            End Get
            Set(ByVal value As Boolean)
                myBoxAdmin = value
            End Set
        End Property

        ''' <summary>
        ''' パブリックユーザーログイン設定。
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPublicUserDefaultLogin As Boolean
            Get
                ' Only the exact text "Enable" reads True. Anything else reads False, including
                ' Nothing, which VB's = operator treats as an empty string.
                If myPublicUserDefaultLogin = PUDefaultLogin_Enable Then
                    Return True
                End If
                Return False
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
        ''' ホームアドレス利用機能有効無効
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableHomeAddress As Boolean
            Get
                ' Only the exact text "On" reads True, so the constructor's "Off" and any other
                ' spelling read False.
                If myEnableHomeAddress = COMMON_ON Then
                    Return True
                End If
                Return False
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
        ''' 送信アドレス制限機能有効無効
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSendAddressLimit As Boolean
            Get
                ' The constructor's empty default reads as False here. The setter writes "On" or
                ' "Off" through the public property, so after any set the field no longer holds
                ' "".
                If mySendAddressLimit = COMMON_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    SendAddressLimit = COMMON_ON
                Else
                    SendAddressLimit = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 中継サーバー使用状態
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMiddleServerUse As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty field is replaced with "Off"
                ' before the test. A later Equals or serialization therefore sees "Off" where it
                ' would have seen Nothing or "".
                If String.IsNullOrEmpty(myMiddleServerUse) Then myMiddleServerUse = CAuthMode.COMMON_OFF
                If myMiddleServerUse.Equals(CAuthMode.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myMiddleServerUse = CAuthMode.COMMON_ON
                Else
                    myMiddleServerUse = CAuthMode.COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' 認証ID追加状態
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAuthCardIDAddition As Boolean
            Get
                ' Same read-time replacement of Nothing or "" with "Off" as IsMiddleServerUse,
                ' then an exact "On" test.
                If String.IsNullOrEmpty(myAuthCardIDAddition) Then myAuthCardIDAddition = CAuthMode.COMMON_OFF
                If myAuthCardIDAddition.Equals(CAuthMode.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myAuthCardIDAddition = CAuthMode.COMMON_ON
                Else
                    myAuthCardIDAddition = CAuthMode.COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' カウント遠隔管理使用状態
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsCountRemoteManagement As Boolean
            Get
                ' Same read-time replacement with "Off" and exact "On" test as IsMiddleServerUse.
                If String.IsNullOrEmpty(myCountRemoteManagement) Then myCountRemoteManagement = CAuthMode.COMMON_OFF
                If myCountRemoteManagement.Equals(CAuthMode.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myCountRemoteManagement = CAuthMode.COMMON_ON
                Else
                    myCountRemoteManagement = CAuthMode.COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 本体 認証情報キャッシュ機能
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAuthenticationCash As Boolean
            Get
                ' Same read-time replacement with "Off" and exact "On" test as IsMiddleServerUse.
                If String.IsNullOrEmpty(myAuthenticationCash) Then myAuthenticationCash = CAuthMode.COMMON_OFF
                If myAuthenticationCash.Equals(CAuthMode.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myAuthenticationCash = CAuthMode.COMMON_ON
                Else
                    myAuthenticationCash = CAuthMode.COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' コピー操作時に認証情報を上書き
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsOverWriteUserInfo As Boolean
            Get
                ' Same read-time replacement with "Off" and exact "On" test as IsMiddleServerUse.
                If String.IsNullOrEmpty(myOverWriteUserInfo) Then myOverWriteUserInfo = CAuthMode.COMMON_OFF
                If myOverWriteUserInfo.Equals(CAuthMode.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myOverWriteUserInfo = CAuthMode.COMMON_ON
                Else
                    myOverWriteUserInfo = CAuthMode.COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' クリック情報上書きが有効かどうか
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable As Boolean
            Get
                ' Unlike the neighbouring getters, this one does not write back: Nothing or empty
                ' returns False. The comparison ignores case, so "on" and "ON" both read True.
                If String.IsNullOrEmpty(myEnable) Then Return False
                If myEnable.ToUpper.Equals(CAuthMode.COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = CAuthMode.COMMON_ON
                Else
                    myEnable = CAuthMode.COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 送信アドレス制限機能 有効性チェックフラグの状態を取得
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsValidChk As Boolean
            Get
                ' On the first read after construction this stores "Off" into myValiChk; after
                ' that the match against "On" is exact.
                If String.IsNullOrEmpty(myValiChk) Then myValiChk = CAuthMode.COMMON_OFF
                If myValiChk.Equals(CAuthMode.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myValiChk = CAuthMode.COMMON_ON
                Else
                    myValiChk = CAuthMode.COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 認証キャッシュ有効可否状態プロパティ BOOLEAN
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsCashExpirationDateSetting As Boolean
            Get
                ' Both sides are upper-cased, so "true", "True" and "TRUE" read True. Any other
                ' text, including "1" or "On", reads False without throwing, unlike the
                ' CBool-based views.
                If String.IsNullOrEmpty(myCashExpirationDateSetting) Then Return False
                If myCashExpirationDateSetting.ToUpper.Equals(True.ToString.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal val As Boolean)
                If val Then
                    ' True.ToString and False.ToString produce "True" and "False", the same text
                    ' the constructor stores.
                    myCashExpirationDateSetting = True.ToString
                Else
                    myCashExpirationDateSetting = False.ToString
                End If
            End Set
        End Property
    End Class
End Namespace
