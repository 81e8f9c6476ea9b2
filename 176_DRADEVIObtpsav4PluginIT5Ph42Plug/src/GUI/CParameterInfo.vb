' Declares the state of CParameterInfo as constants and fields only, with no methods in this
' declaration. The TreeItem_ integer constants give each function-tree entry a fixed numeric
' identity, and mySelectedFunction holds the chosen node as a
' CIT5Ph42PluginTypes.FunctionTreeNodeType value. Most instance fields are display strings or
' CListColumnCollection layouts; none has an initializer, so each holds Nothing, False or 0 until
' something assigns it, and any reader must handle that starting value. The two Imports let
' CListColumnCollection and CErrorItemCollection be written without namespace qualification. Two
' shared string arrays hold fixed OID lists, initialized once for the whole type rather than per
' instance.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Common.ErrorList
Namespace GUI

    ''' <summary>
    ''' グローバル変数を保持するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class CParameterInfo

#Region "Constants"
        ''' <summary>
        ''' Function-tree identifiers start at 0 and climb in declaration order, and every value in
        ''' this block is distinct. Because these are Public Const, any referencing assembly
        ''' compiles the number in as a literal, so changing a value only takes effect in consumers
        ''' after they are rebuilt.
        ''' </summary>
        Public Const TreeItem_DeviceInfo As Integer = 0
        Public Const TreeItem_SystemInfo As Integer = 1
        Public Const TreeItem_InOutputDevice_Setting As Integer = 2
        Public Const TreeItem_CounterInfo As Integer = 3
        Public Const TreeItem_AuthSetting As Integer = 4
        Public Const TreeItem_TrackSetting As Integer = 5
        Public Const TreeItem_UserSetting As Integer = 6
        Public Const TreeItem_AddressInfo As Integer = 7
        Public Const TreeItem_AddressSetting As Integer = 8
        Public Const TreeItem_GroupSetting As Integer = 9
        Public Const TreeItem_ProgramKeySetting As Integer = 10
        Public Const TreeItem_TitleSetting As Integer = 11
        Public Const TreeItem_TextSetting As Integer = 12
        Public Const TreeItem_PrefixSetting As Integer = 13
        Public Const TreeItem_BoxInfo As Integer = 14
        Public Const TreeItem_AdminSetting As Integer = 15
        Public Const TreeItem_OnLineSupport As Integer = 16
        Public Const TreeItem_Scan As Integer = 17
        Public Const TreeItem_FaxRoot As Integer = 18
        Public Const TreeItem_FaxMultiLine2 As Integer = 19
        Public Const TreeItem_SecurityRoot As Integer = 20
        Public Const TreeItem_PowerManageRoot As Integer = 21
        Public Const TreeItem_SleepSetting As Integer = 22
        Public Const TreeItem_WeeklySetting As Integer = 23
        Public Const TreeItem_LearningTimer As Integer = 24
        Public Const TreeItem_OperatingDaySetting As Integer = 25
        Public Const TreeItem_NetworkRoot As Integer = 26
        Public Const TreeItem_Dns As Integer = 27
        Public Const TreeItem_Raw As Integer = 28
        Public Const TreeItem_IpFilterRoot As Integer = 29
        Public Const TreeItem_IpFilterAdmission As Integer = 30
        Public Const TreeItem_IpFilterRejection As Integer = 31
        ''' <summary>
        ''' The sequence jumps from 31 to 33 here and from 36 to 38 before TreeItem_Bonjour, so no
        ''' constant in the block uses 32 or 37. The block declares 115 constants with a highest
        ''' value of 116, so code must not treat the values as contiguous or the highest value as
        ''' the count minus one.
        ''' </summary>
        Public Const TreeItem_Ipp As Integer = 33
        Public Const TreeItem_Ftp As Integer = 34
        Public Const TreeItem_Snmp As Integer = 35
        Public Const TreeItem_Smb As Integer = 36
        ''' <summary>
        ''' This value follows the second gap (37 is not used); TreeItem_Ldap at 39 then begins the
        ''' LDAP run that follows.
        ''' </summary>
        Public Const TreeItem_Bonjour As Integer = 38
        Public Const TreeItem_Ldap As Integer = 39
        ''' <summary>
        ''' The five LDAP server items are consecutive, so server n maps to 39 + n; for example
        ''' server 3 gives 39 + 3 = 42, matching TreeItem_LdapServer3, and server 5 gives 44.
        ''' </summary>
        Public Const TreeItem_LdapServer1 As Integer = 40
        Public Const TreeItem_LdapServer2 As Integer = 41
        Public Const TreeItem_LdapServer3 As Integer = 42
        Public Const TreeItem_LdapServer4 As Integer = 43
        Public Const TreeItem_LdapServer5 As Integer = 44
        Public Const TreeItem_EMailSmtp As Integer = 45
        Public Const TreeItem_EMailPop As Integer = 46
        Public Const TreeItem_TcpSocket As Integer = 47
        Public Const TreeItem_TimeCompensation As Integer = 48
        Public Const TreeItem_AuthModeServer As Integer = 49
        Public Const TreeItem_NetworkFaxSetting As Integer = 50
        Public Const TreeItem_SmimeSetting As Integer = 51
        Public Const TreeItem_EmailSmtpSetting As Integer = 52
        Public Const TreeItem_ReferenceGroupSetting As Integer = 53
        Public Const TreeItem_IpV6AddressSetting As Integer = 54
        Public Const TreeItem_IpSecSetting As Integer = 55
        Public Const TreeItem_WebDavServerSetting As Integer = 56
        Public Const TreeItem_WebDavSetting As Integer = 57
        Public Const TreeItem_WebServiceSetting As Integer = 58
        Public Const TreeItem_PrintServiceSetting As Integer = 59
        Public Const TreeItem_ScanServiceSetting As Integer = 60
        Public Const TreeItem_DistributedScan As Integer = 61
        Public Const TreeItem_DpwsExtension As Integer = 62
        ''' <summary>
        ''' The three proxy items are consecutive, so proxy setting n maps to 62 + n; proxy setting
        ''' 2 gives 62 + 2 = 64.
        ''' </summary>
        Public Const TreeItem_ProxySetting1 As Integer = 63
        Public Const TreeItem_ProxySetting2 As Integer = 64
        Public Const TreeItem_ProxySetting3 As Integer = 65
        Public Const TreeItem_SingleSignOnSetting As Integer = 66
        Public Const TreeItem_AuthDeviceInfo As Integer = 67
        Public Const TreeItem_PageNameSetting As Integer = 68
        Public Const TreeItem_ProhibitionSetting As Integer = 69
        Public Const TreeItem_AuthLdapServerSetting As Integer = 70
        Public Const TreeItem_PrintEasyAuthentication As Integer = 71
        Public Const TreeItem_AuthModeServerSetting As Integer = 72
        Public Const TreeItem_BoxSetting As Integer = 73
        Public Const TreeItem_PanelSetting As Integer = 74
        Public Const TreeItem_AppKeySetting As Integer = 75
        Public Const TreeItem_BoxList As Integer = 76
        Public Const TreeItem_AndroidPanel As Integer = 77
        Public Const TreeItem_FaxSendAuth As Integer = 78
        Public Const TreeItem_RegApp As Integer = 79
        ''' <summary>
        ''' The registered-application list sits at 80 with its six groups directly after it, so
        ''' group n maps to 80 + n; group 6 gives 86, and the next value, 87, already belongs to a
        ''' fax item.
        ''' </summary>
        Public Const TreeItem_RegApp_List As Integer = 80
        Public Const TreeItem_RegApp_Group1 As Integer = 81
        Public Const TreeItem_RegApp_Group2 As Integer = 82
        Public Const TreeItem_RegApp_Group3 As Integer = 83
        Public Const TreeItem_RegApp_Group4 As Integer = 84
        Public Const TreeItem_RegApp_Group5 As Integer = 85
        Public Const TreeItem_RegApp_Group6 As Integer = 86
        Public Const TreeItem_FaxMultiLine3 As Integer = 87
        Public Const TreeItem_FaxMultiLine4 As Integer = 88
        Public Const TreeItem_ExtensionServer_Setting As Integer = 89
        Public Const TreeItem_TempAttestation_Setting As Integer = 90
        Public Const TreeItem_ExtensionServer_Down As Integer = 91
        ''' <summary>
        ''' The IPv6 filter trio mirrors the IPv4 filter trio at a fixed offset of 63: root 29 + 63
        ''' = 92, admission 30 + 63 = 93, rejection 31 + 63 = 94.
        ''' </summary>
        Public Const TreeItem_Ipv6FilterRoot As Integer = 92
        Public Const TreeItem_Ipv6FilterAdmission As Integer = 93
        Public Const TreeItem_Ipv6FilterRejection As Integer = 94
        Public Const TreeItem_SoftKeySetting As Integer = 95
        Public Const TreeItem_JobExecution As Integer = 96
        Public Const TreeItem_AlternateExternalServer As Integer = 97
        Public Const TreeItem_LdapICAlternateExternalServer As Integer = 98
        Public Const TreeItem_PrintEasyAuthAlternateExternalServer As Integer = 99
        Public Const TreeItem_StrengthenAuthSetting As Integer = 100
        Public Const TreeItem_CommonPaperHandling As Integer = 101
        Public Const TreeItem_AuthLdapCardInformationWriteSetting As Integer = 102
        Public Const TreeItem_IpFilteringMain As Integer = 103
        Public Const TreeItem_PacketFilteringSetting As Integer = 104
        Public Const TreeItem_ServerGroupInfo As Integer = 105
        Public Const TreeItem_ICCServerGroupInfoList As Integer = 106
        Public Const TreeItem_ICCServerGroupServerInfoList As Integer = 107
        Public Const TreeItem_SimpleServerGroupInfoList As Integer = 108
        Public Const TreeItem_SimpleServerGroupServerInfoList As Integer = 109
        ''' <summary>
        ''' The VLAN variants form the final run, 110 through 116, and TreeItem_AuthDeviceInfoVLAN
        ''' at 116 is the highest identifier in the block.
        ''' </summary>
        Public Const TreeItem_AuthInformationVLAN As Integer = 110
        Public Const TreeItem_UserSettingVLAN As Integer = 111
        Public Const TreeItem_AddressInfoVLAN As Integer = 112
        Public Const TreeItem_AddressSettingVLAN As Integer = 113
        Public Const TreeItem_GroupSettingVLAN As Integer = 114
        Public Const TreeItem_ProgramKeySettingVLAN As Integer = 115
        Public Const TreeItem_AuthDeviceInfoVLAN As Integer = 116

        ''' <summary> 
        ''' 名称が設定されていない場合の代替名称
        ''' </summary>
        Public Const NO_SETTING As String = "NoSetting"


        Private Const SCROLLBAR_WIDTH As Integer = 22  ' スクロールバーの幅。スクロール可能なタブコントロールの場合、スクロールボタンを可視にしておくために、必要である。
#End Region

        ''' <summary> 機器管理情報 </summary>
        Private myDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo

        ''' <summary>メッセージボックスのタイトル </summary>
        Private myMessageBoxTitle As String
        ''' <summary>設定の入れ物フォルダのパス</summary>
        Private myDataFolderPath As String
        ''' <summary>ヘルプフォルダのパス</summary>
        Private myHelpFolderPath As String

        ''' <summary>選択中の諸元設定ツリーノード</summary>
        Private mySelectedFunction As CIT5Ph42PluginTypes.FunctionTreeNodeType

        ''' <summary>MDI子ウィンドウの格納配列</summary>
        Private myAbstractMfpView() As MdiChild.AbstractMfpView

        ''' <summary>ファイルインポートパネル</summary>
        Private myFDeviceView As Main.FDeviceView

#Region "選択ボタン"
        ''' <summary>
        ''' These three public arrays are declared without bounds, so each is Nothing until
        ''' assigned; reading Length or an element before then raises NullReferenceException, and
        ''' because they are Public any holder of an instance can replace them.
        ''' </summary>
        Public FunctionStringArray() As String
        Public FunctionValueArray() As CIT5Ph42PluginTypes.FunctionTreeNodeType
        Public FunctionNodeArray() As TreeNode
#End Region

#Region "IO機器設定値格納領域"
        ''' <summary>ロードボタン</summary>
        Private myLoadButton As Button
        ''' <summary>書き込みボタン</summary>
        Private myWriteButton As Button

#End Region

#Region "各種表示文字列"
        ''' <summary>
        ''' No description accompanies this field; like every string field in this region it starts
        ''' as Nothing.
        ''' </summary>
        Private myWellUse As String

        ''' <summary>
        ''' Pairs with myDisabledMessage below as the enabled/disabled label pair; both start as
        ''' Nothing.
        ''' </summary>
        Private myEnabledMessage As String
        ''' <summary>使用不可文字列</summary>
        Private myDisabledMessage As String


        ''' <summary>
        ''' On and off labels kept as a pair of separate fields, each Nothing until assigned.
        ''' </summary>
        Private myOnMessage As String
        Private myOffMessage As String
        ''' <summary>白黒印刷文字列</summary>
        Private myBwPrint As String
        ''' <summary>カラー印刷文字列</summary>
        Private myColorPrint As String

        ''' <summary>コピー機能文字列</summary>
        Private myEnableCopy As String
        ''' <summary>スキャン機能文字列</summary>
        Private myEnableScan As String
        ''' <summary>FAX送信機能文字列</summary>
        Private myEnableFaxSend As String
        ''' <summary>ボックス機能文字列</summary>
        Private myEnableBox As String
        ''' <summary>プリント機能文字列</summary>
        Private myEnablePrint As String
        ''' <summary>プリント機能(PrintBox)文字列</summary>
        Private myEnablePrintSend As String
        ''' <summary>カラー送信機能(カラー両面)文字列</summary>
        Private myColorSend As String

        ''' <summary>機能が有効</summary>
        Private myFunctionEnabled As String

        ''' <summary>スキャントゥUSB設定文字列</summary>
        Private myEnableScanToUSB As String
        ''' <summary>アドレス手入力文字列</summary>
        Private myEnableAddressManualInput As String
        ''' <summary>HDDONLY</summary>
        Private myEnableFileUpload As String
        ''' <summary>HDDONLY</summary>
        Private myEnableFileDownload As String

        ''' <summary>ボックス属性文字列</summary>
        Private myBoxAttributePublic As String
        ''' <summary>
        ''' Together with myBoxAttributePublic these seven strings cover the public, private and
        ''' group attributes and their combinations, one field for each.
        ''' </summary>
        Private myBoxAttributePrivate As String
        Private myBoxAttributePrivateAndPublic As String
        Private myBoxAttributeAllAttribute As String
        Private myBoxAttributeGroup As String
        Private myBoxAttributeGroupAndPublic As String
        Private myBoxAttributeGroupAndPrivate As String
        ' パケットの属性 
        Private myPacketAttributeEnable As String
        ''' <summary>
        ''' Together with myPacketAttributeEnable these strings form three opposing pairs:
        ''' enable/disable, receive/send and permit/deny.
        ''' </summary>
        Private myPacketAttributeDisable As String
        Private myPacketAttributeReceive As String
        Private myPacketAttributeSend As String
        Private myPacketAttributePermit As String
        Private myPacketAttributeDeny As String
        ''' <summary>ボックスタイプ文字列</summary>
        Private myBoxTypeUser As String
        ''' <summary>
        ''' With myBoxTypeUser these give three box-type labels: user, relay and bulletin board.
        ''' </summary>
        Private myBoxTypeRelay As String
        Private myBoxTypeBulletinBoard As String

        ''' <summary>無制限文字列</summary>
        Private myAllEnabled As String
        ''' <summary>制限あり文字列</summary>
        Private myTotalLimit As String
        ''' <summary>
        ''' Alongside myTotalLimit these split the restricted case into total, black-and-white and
        ''' colour limits, as distinct from myAllEnabled for the unrestricted case.
        ''' </summary>
        Private myBwLimit As String
        Private myColorLimit As String
        ''' <summary>制限なし文字列</summary>
        Private myNoLimitSetting As String
        ''' <summary>
        ''' This instance field is separate from the NO_SETTING constant: the constant is fixed at
        ''' compile time, while this field stays Nothing until assigned and can hold any text.
        ''' </summary>
        Private myNoSetting As String

        ''' <summary>ユーザー認証のON文字列</summary>
        Private myManageOn As String
        ''' <summary>ユーザー認証のOFF文字列</summary>
        Private myManageOff As String

        ''' <summary>双方向 FAX機能を「使用する」場合は、ONを意味している</summary>
        Private myFunctionOn As String
        ''' <summary>双方向 FAX機能を「使用しない」場合は、OFFを意味している</summary>
        Private myFunctionOff As String
        ''' <summary>双方向 FAX機能を「FAXのみ可」にする場合、 FAXのみ可を意味している</summary>
        Private myFunctionFaxOnly As String
        ''' <summary>双方向 FAX機能を「発信者モード」にする場合、 オートを意味している</summary>
        Private myFunctionAuto As String

        ''' <summary>機能が使用する文字</summary>
        Private myFunctionSetting As String
        ''' <summary>機能が使用しないの文字</summary>
        Private myFunctionNoSetting As String

        ''' <summary>機能が無効文字列</summary>
        Private myAllDisabled As String
        ''' <summary>
        ''' Sits between myAllEnabled and myAllDisabled as the third state, giving all, part or none
        ''' labels.
        ''' </summary>
        Private myPartEnabled As String

        ''' <summary>PCカード機能に表示される、黒のみ可、カードのみ可、があるか？</summary>
        Private myFunctionBlackOnly As String

        ''' <summary>接続を許可の文字列</summary>
        Private myConnectEnabled As String
        ''' <summary>接続を許可しないの文字列</summary>
        Private myConnectDisabled As String

        ''' <summary>本製品側で設定を変更する場合</summary>
        Private myDoUseMessage As String
        ''' <summary>コンピュータから設定を変更する場合</summary>
        Private myDoNotUseMessage As String

        ''' <summary>マシンの設定を優先する場合</summary>
        Private myDoUse2Message As String
        ''' <summary>コンピュータの設定を優先する場合</summary>
        Private myDoNotUse2Message As String

        ''' <summary>パスワードあり</summary>
        Private myEnablePassword As String
        ''' <summary>パスワードなし</summary>
        Private myDisablePassword As String

        '＜本地表示値＞
        ''' <summary>製本モード</summary>
        Private myBookCopyTypeNameBook As String
        ''' <summary>分割出力</summary>
        Private myBookCopyTypeNameDivide As String
        ''' <summary>表紙をつけて出力</summary>
        Private myBookCopyTypeNameFront As String
        ''' <summary>表紙と裏表紙</summary>
        Private myBookCopyTypeNameFrontRear As String
        ''' <summary>
        ''' Four binding-side labels: right and left for book copy, and right and left for page
        ''' copy, each in its own field.
        ''' </summary>
        Private myBookCopyBindNameRight As String
        Private myBookCopyBindNameLeft As String
        Private myPageCopyBindNameRight As String
        Private myPageCopyBindNameLeft As String
        ''' <summary>とじしろの位置（上）</summary>
        Private myBindDirectionNameTop As String
        ''' <summary>とじしろの位置（右）</summary>
        Private myBindDirectionNameRight As String
        ''' <summary>とじしろの位置（左）</summary>
        Private myBindDirectionNameLeft As String
        ''' <summary>ブック・とじしろの位置（上-下）</summary>
        Private myBindDirectionNameTopBottom As String
        ''' <summary>ブック・とじしろの位置（左-右）</summary>
        Private myBindDirectionNameLeftRight As String
        '＜白黒・カラー＞
        ''' <summary>位置（上）</summary>
        Private myDirectionNameTop As String
        ''' <summary>位置（右）</summary>
        Private myDirectionNameRight As String
        ''' <summary>位置（左）</summary>
        Private myDirectionNameLeft As String
        ''' <summary>位置（下）</summary>
        Private myDirectionNameBottom As String

        ''' <summary>
        ''' Three page-scope labels kept side by side: per page, all pages and separated pages.
        ''' </summary>
        Private myPerPage As String
        Private myAllPage As String
        Private mySeparationPage As String
        '＝＝＝＝ スキャン添付まとめ印刷 ＝＝＝＝
        ''' <summary>すべて1つのデータ</summary>
        Private myAttachAll As String
        ''' <summary>原稿ごとに分割して作成</summary>
        Private myAttachOnebyOne As String
        ' ＞原稿ごとに分割して作成した場合（表紙）
        ''' <summary>両面</summary>
        Private myBothSide As String
        ''' <summary>片面</summary>
        Private myOneSide As String
        ''' <summary>表１表４</summary>
        Private myCoverDuplex As String

        ''' <summary>原稿混合時</summary>
        Private mySpecialOriginMixed As String
        ''' <summary>設定しない</summary>
        Private mySpecialOriginNone As String

        'Keyword　記録用

        ' プラグインリソースの呼び出し
        Private myErrorResource As String
        ' プラグインリソースの呼び出し
        Private myEditedResource As String

        ''' <summary>実行中で「実行中 」を示す</summary>
        Private myControlsMessage As String
        ''' <summary>実行中でない時「停止中」を示す</summary>
        Private myNotControlsMessage As String

        ''' <summary>変更があった時、変更済みを表す</summary>
        Private myChangedMessage As String
        ''' <summary>変更なし時、未変更を表す</summary>
        ''' <remarks></remarks>
        Private myNotChangedMessage As String

        ''' <summary>
        ''' No description accompanies this field; it starts as Nothing like the other strings in
        ''' this region.
        ''' </summary>
        Private myInitMessage As String

#End Region

#Region "各種表示ラベル（列名など）"
        ''' <summary>
        ''' Column layouts for list views, each a CListColumnCollection reached through the imported
        ''' CListView namespace; every one is Nothing until assigned, so code that binds a list must
        ''' first see that its layout exists.
        ''' </summary>
        Private myTrackListColumn As CListColumnCollection
        Private myServerGroupInfoColumn As CListColumnCollection
        Private myUserListColumn As CListColumnCollection
        ''' <summary>アドレス帳(ACL) 個人の「ACL」の列設定をしている。</summary>
        Private myAbbrListColumn As CListColumnCollection
        ''' <summary>アドレス帳(ACL) グループの「ACL」の列設定をしている。</summary>
        Private myGroupAbbrListColumn As CListColumnCollection
        Private myProgramKeyListColumn As CListColumnCollection
        Private myUserVLANListColumn As CListColumnCollection
        Private myPrefixSuffixListColumn As CListColumnCollection
        Private mySubjectListColumn As CListColumnCollection
        Private myContentListColumn As CListColumnCollection
        Private myBoxListColumn As CListColumnCollection
        Private myDeviceBasicInfoColumn As CListColumnCollection
        Private myDeviceLastAccessInfoColumn As CListColumnCollection
        Private myDeviceStatusInfoColumn As CListColumnCollection
        Private myDeviceOptionInfoColumn As CListColumnCollection
        Private myDeviceFWVersionInfoColumn As CListColumnCollection
        Private myDeviceCounterInfoColumn As CListColumnCollection

        ''' <summary>
        ''' The column layouts from here to myServerGroupInfoListColumn are declared without
        ''' descriptions; each starts as Nothing.
        ''' </summary>
        Private myFingerVeinColumn As CListColumnCollection
        Private myDomainNameListColumn As CListColumnCollection
        Private myICCServerGroupInfoListColumn As CListColumnCollection
        Private myICCServerGroupServerInfoListColumn As CListColumnCollection
        Private mySimpleServerGroupInfoListColumn As CListColumnCollection
        Private mySimpleServerGroupServerInfoListColumn As CListColumnCollection
        ''' <summary>
        ''' This field is distinct from myServerGroupInfoColumn declared above, despite the similar
        ''' name; the two can hold different collections.
        ''' </summary>
        Private myServerGroupInfoListColumn As CListColumnCollection

        ''' <summary>
        ''' Page-name, prohibition and address-range layouts follow the same pattern of starting as
        ''' Nothing.
        ''' </summary>
        Private myPageNameListColumn As CListColumnCollection
        Private myProhibitionListColumn As CListColumnCollection
        Private myAddressRangeListColumn As CListColumnCollection
        ''' <summary>
        ''' Unlike its neighbours this holds a CErrorItemCollection from the imported ErrorList
        ''' namespace, not a column layout; it too is Nothing until assigned.
        ''' </summary>
        Private myAdminErrorList As CErrorItemCollection

        ''' <summary>
        ''' A column layout and a label string kept together; both start as Nothing.
        ''' </summary>
        Private myRunSettingColumn As CListColumnCollection
        Private myStartRunning As String

        ''' <summary>
        ''' Both flags start as False, so before anything sets them the admin setting counts as
        ''' unedited and free of errors.
        ''' </summary>
        Private myAdminSettingEdited As Boolean
        Private myAdminSettingOnError As Boolean

        ''' <summary>
        ''' Display year and month start at 0, outside the 1 to 12 month range, until a value is
        ''' assigned.
        ''' </summary>
        Private myRunSettingDispYear As Integer
        Private myRunSettingDispMonth As Integer

        ''' <summary>
        ''' Starts as False until set.
        ''' </summary>
        Private myIsSelectSsfc As Boolean

#End Region

        '####################################################################################################################
        '###  メール SMTP受信 使用SSLタイプ
        '####################################################################################################################
        Private myMailReceiveSmtp_SslTypeOff As String
        ''' <summary>
        ''' With myMailReceiveSmtp_SslTypeOff these form three SSL-type labels: off, SSL only and
        ''' both.
        ''' </summary>
        Private myMailReceiveSmtp_SslTypeSslOnly As String
        Private myMailReceiveSmtp_SslTypeSslBoth As String
#Region "メール機能用表示文字列"
        ''' <summary>使用禁止</summary>
        Private myDisapproval As String
        ''' <summary>設定を許可</summary>
        Private myPermission As String
        ''' <summary>暗号化</summary>
        Private myEncodeMessage As String
        ''' <summary>非暗号化</summary>
        Private myNotEncodeMessage As String
        ''' <summary>制限あり</summary>
        Private myLimitsMessage As String
        ''' <summary>制限なし</summary>
        Private myNotLimitsMessage As String
        ''' <summary>
        ''' Declared without a description next to the other mail permission labels; starts as
        ''' Nothing.
        ''' </summary>
        Private myWebBrowserPermission As String
#End Region
        ''' <summary>
        ''' Declared without a description outside any region; starts as Nothing.
        ''' </summary>
        Private myProhibition As String
        ''' <summary>ヘルプファイル名称 </summary>
        Public Const HELP_FILE_NAME As String = "\AdminToolHelp.chm"

        ''' <summary>アイコンチェンジ用アイコンリスト</summary>
        Public IconImageLst As ImageList

#Region "アドレス帳 確認ウィンドウで利用する"
        ''' <summary>停止中</summary>
        Private myStop As String
        ''' <summary>実行中</summary>
        Private myNonStop As String
        ''' <summary>実行間隔指定なし</summary>
        Private myNonIntervalMessage As String
        ''' <summary>実行間隔指定あり</summary>
        Private myIntervalMessage As String
        ''' <summary>自動登録の初期値</summary>
        Private myAddInitial As String
        ''' <summary>引用符あり</summary>
        Private myQuoteMessage As String
        ''' <summary>引用符なし</summary>
        Private myUnquoteMessage As String

        ''' <summary>登録可能</summary>
        Private myCanRegistMessage As String
        ''' <summary>登録上限数超過</summary>
        Private myCanNotRegistMessage As String
#End Region

        ''' <summary>
        ''' As a Public Const, 150 is compiled into every referencing assembly as a literal, so
        ''' changing the limit only reaches consumers after they are rebuilt.
        ''' </summary>
        Public Const USERBOX_LIMIT As Integer = 150 'ユーザーボックスの上限値を定数化

        ''' <summary>
        ''' Two labels for re-connection to the authentication server, by login and by time, kept as
        ''' separate strings.
        ''' </summary>
        Private myAuthServerReConnectLogin As String
        Private myAuthServerReConnectTime As String
        ''' <summary>
        ''' Overwrite and no-overwrite labels form a pair; both start as Nothing.
        ''' </summary>
        Private myOverwriteMessage As String
        Private myNoOverwriteMessage As String

        ''' <summary>
        ''' OIDテーブル（Minervaを識別するために使用）
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared mySysOidTblIsMinerva As String() _
            = {
                "1.3.6.1.4.1.18334.1.1.1.2.1.79.2",
                "1.3.6.1.4.1.18334.1.1.1.2.1.79.3",
                "1.3.6.1.4.1.18334.1.1.1.2.1.80.2",
                "1.3.6.1.4.1.18334.1.1.1.2.1.80.3",
                "1.3.6.1.4.1.18334.1.1.1.2.1.101.2",
                "1.3.6.1.4.1.18334.1.1.1.2.1.101.3",
                "1.3.6.1.4.1.18334.1.1.1.2.1.102.2",
                "1.3.6.1.4.1.18334.1.1.1.2.1.102.3",
                "1.3.6.1.4.1.18334.1.2.1.2.1.79.2",
                "1.3.6.1.4.1.18334.1.2.1.2.1.79.3",
                "1.3.6.1.4.1.18334.1.2.1.2.1.80.2",
                "1.3.6.1.4.1.18334.1.2.1.2.1.80.3",
                "1.3.6.1.4.1.18334.1.2.1.2.1.101.2",
                "1.3.6.1.4.1.18334.1.2.1.2.1.101.3",
                "1.3.6.1.4.1.18334.1.2.1.2.1.102.2",
                "1.3.6.1.4.1.18334.1.2.1.2.1.102.3"
            }
        ''' <summary>
        ''' OIDテーブル（Solrovik-Sを識別するために使用）
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared mySysOidTblIsSolrovikS As String() _
           = {
                "1.3.6.1.4.1.18334.1.1.1.2.1.10017.2",
                "1.3.6.1.4.1.18334.1.2.1.2.1.10017.2",
                "1.3.6.1.4.1.18334.1.1.1.2.1.10018.2",
                "1.3.6.1.4.1.18334.1.2.1.2.1.10018.2"
               }

    End Class

End Namespace
