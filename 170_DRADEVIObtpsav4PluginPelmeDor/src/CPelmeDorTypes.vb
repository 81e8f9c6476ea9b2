''' <summary>
''' Holds only the nested FunctionTreeNodeType enum, so callers name it as
''' CPelmeDorTypes.FunctionTreeNodeType.
''' </summary>
Public Class CPelmeDorTypes
    ''' <summary>
    ''' Every value is explicit, and they run without gaps from 0 to 102. PanelTypeNone is 0,
    ''' which is also what an unset variable of this type holds. The numbers inside the Japanese
    ''' comments are separate labels and differ from the values; for example, the device info
    ''' root is labelled 2 but is 1. Categories are not contiguous, because address, FAX and
    ''' auth members also appear near the end. A range test such as AddressRootType to BoxInfo
    ''' therefore misses AddressPageName (80). AdminAll (57) is not the highest value.
    ''' </summary>
    Public Enum FunctionTreeNodeType As Integer
        '0　なし
        PanelTypeNone = 0
        '2 デバイス情報
        DeviceInfoRootType = 1
        '3 システム
        DeviceSystemType = 2
        '4 カウンタ
        DeviceCounterType = 3
        '5 認証機能
        AuthRootType = 4
        '6 アカウント制
        AuthAccountType = 5
        '7 ユーザ認証
        AuthUserType = 6
        '8 ゲスト制
        AuthJobExecution = 7
        '9 強化認証設定
        AuthStrengthenAuthSetting = 8
        '10 代替サーバー設定,
        AuthAlternateServerSetting = 9
        '31 ユーザ認証(外部サーバ)
        AuthLdapIcAlternateExternalServer = 10
        ''' <summary>
        ''' Shares the external-server label above but has its own value, 11.
        ''' </summary>
        AuthPrintEasyAuthAkternateExternalServer = 11
        '11 アドレス帳
        AddressRootType = 12
        '12 宛先表
        AddressSpeedDialType = 13
        '13 グループ表
        AddressGroupType = 14
        '14 個別表
        AddressProgramType = 15
        '15 タイトル表
        AddressTitleType = 16
        '16 宛先表 文字列検索
        AddressTextType = 17
        '17 宛先表 プレフィックス・サフィックス
        AddressPrefixSuffixType = 18
        '18 ボックス情報
        BoxInfo = 19
        '19 管理
        AdminRootType = 20
        '30 オンラインマニュアル設定 ※仮の番号
        AdminOnLineSupportType = 21
        '20 スキャン
        AdminScanType = 22
        '21 FAX
        AdminFaxRootType = 23
        AdminFaxMultiLine2Type = 24
        '22 セキュリティ
        AdminSecurityRootType = 25
        '23 省電力
        AdminPowerManageRootType = 26
        ' 24 スリープ設定
        AdminSleepSettingType = 27
        '25 曜日別設定
        AdminWeeklySettingType = 28
        '25 学習タイマー
        AdminLearningTimer = 29
        '27 動作日設定
        AdminOperatingDaySettingType = 30
        '28 ネットワーク
        AdminNetworkRootType = 31
        '29 DNS
        AdminDnsType = 32
        '61 RAW印刷 ※仮の番号
        AdminRawType = 33
        '47 IPフィルタリング
        AdminIpFilterRootType = 34
        '48 アドミッション
        AdminIpFilterAdmissionType = 35
        '49 リジェクション
        AdminIpFilterRejectionType = 36
        'V60 IPv6フィルタリング
        AdminIpv6FilterRootType = 37
        'V60 アドミッションV6
        AdminIpv6FilterAdmissionType = 38
        'V60 リジェクションV6
        AdminIpv6FilterRejectionType = 39
        ' 32 NetWare
        AdminNetWareType = 40
        'IPP ※仮の番号 ※取得できないのに適用の判断が必要
        AdminIppType = 41
        '33 FTP
        AdminFtpType = 42
        '41 SNMP
        AdminSnmpType = 43
        '50 SMB
        AdminSmbType = 44
        '34 AppleTalk
        AdminAppleTalkType = 45
        'V60 Bonjour
        AdminBonjourType = 46
        '35 LDAP
        AdminLdapType = 47
        '36 LDAPサーバ1
        AdminLdapServer1Type = 48
        '37 LDAPサーバ2
        AdminLdapServer2Type = 49
        '38 LDAPサーバ3
        AdminLdapServer3Type = 50
        '39 LDAPサーバ4
        AdminLdapServer4Type = 51
        '40 LDAPサーバ5
        AdminLdapServer5Type = 52
        '42 eメール(SMTP)
        AdminEMailSmtpType = 53
        '43 eメール(POP)
        AdminEMailPopType = 54
        '44 TCP通信
        AdminTcpSocketType = 55
        '? 時刻補正
        AdminTimeCompensationType = 56
        '全件取得のため
        AdminAll = 57
        '管理者権限ダイアログ判断の時に利用します（サーバ認証設定）
        AuthModeServerType = 58
        '管理者権限ダイアログ判断の時に利用します（サーバ認証設定_LDAP）
        AuthModeServerDetailType = 59
        'V50 FAX詳細設定（全項目共通）
        AdminNetworkFaxSettingType = 60
        'V50 S/MIME設定
        AdminSmimeSettingType = 61
        'V50 eメール(共通設定)
        AdminEmailSmtpSettingType = 62
        'V50 参照グループ
        AdminReferenceGroupSettingType = 63
        'V50 IPv6アドレス設定
        AdminIpV6AddressSettingType = 64
        'V50 IPsec設定
        AdminIpSecSettingType = 65
        'V50 WebDavサーバ(基本設定)
        AdminWebDavServerSettingType = 66
        'V50 WebDav設定
        AdminWebDavSettingType = 67
        'V50 Web Service設定
        AdminWebServiceSettingType = 68
        'V50 印刷サービス設定
        AdminPrintServiceSettingType = 69
        'V50 スキャンサービス設定
        AdminScanServiceSettingType = 70
        'V50 分散スキャン設定
        AdminDistributedScanSettingType = 71
        'V50 DPWS拡張機能
        AdminDpwsExtensionType = 72
        'V50 プロキシ設定
        AdminProxySetting1 = 73
        ''' <summary>
        ''' The three proxy settings are separate values 73, 74 and 75 under one label.
        ''' </summary>
        AdminProxySetting2 = 74
        AdminProxySetting3 = 75
        ' シングルサインオン（利用機能）
        AdminSingleSignOnType = 76
        ' BOX設定
        AdminBoxSettingType = 77
        ' 入出力設定
        DeviceInOutputType = 78
        ' デバイス情報
        AuthDeviceInfoType = 79

        'V60 宛先表検索
        AddressPageName = 80

        'V60 認証非適用機能
        AuthProhibitionSetting = 81

        'V60 ユーザ認証(外部サーバ)
        AuthLdapServerSetting = 82

        ' V60 プリントかんたん認証設定
        PrintEasyAuthentication = 83
        'ボタン設定
        AdminPanelSettingType = 84

        ''' <summary>
        ''' Key setting types follow AdminPanelSettingType: app keys are 85 and soft keys are
        ''' 86.
        ''' </summary>
        AdminAppKeySettingType = 85
        AdminSoftKeySettingType = 86
        'V70 BOX一覧取得
        BoxList = 87
        'V70 Android
        AndroidPanel = 88


        'V70 FAX送信認証
        AdminFaxSendAuthType = 89

        'ハードキー
        RegApp = 90
        RegApp_List = 91
        ''' <summary>
        ''' Group1 to Group6 are consecutive, so group n is Group1 + (n - 1); Group4 is 92 + 3 =
        ''' 95.
        ''' </summary>
        Group1 = 92
        Group2 = 93
        Group3 = 94
        Group4 = 95
        Group5 = 96
        Group6 = 97

        'V70 3回線目
        AdminFaxMultiLine3Type = 98
        'V70 4回線目
        AdminFaxMultiLine4Type = 99

        '外部サーバー設定
        ExtensionServerSetting = 100
        ' 代替サーバー設定,
        TempAttestationSetting = 101
        '外部サーバーダウン
        ExtensionServerDown = 102

    End Enum
End Class
