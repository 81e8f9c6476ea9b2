' Declares the state for the CParameterInfo class. This includes public constants that number the
' function tree items, the function tree arrays, and references to the device management info,
' views, form and buttons. It also holds many private display strings and list-column collections.
' Because the class is Partial, every member here is shared with the class's other parts, so these
' fields are the common store its methods read and write. Only the constants and the shared
' identifier table get values here. Every other reference field starts as Nothing, so code that
' relies on one must run after something assigns it.
Imports System.Windows.Forms
Imports System.Drawing

Namespace GUI
    Partial Public Class CParameterInfo

        '2010.07.02/氏名が長い場合に列幅が足りない不具合対応
#Region "定数"
        ''' <summary>
        ''' Public, so code outside the class can compare against the literal "NoSetting". Being a
        ''' Const, the text is compiled into every assembly that references it, so changing it
        ''' requires rebuilding those callers too.
        ''' </summary>
        Public Const NO_SETTING As String = "NoSetting"
        ''' <summary>
        ''' Has no access modifier, and Const members of a class default to Private, so only this
        ''' class and its partial parts can use the value 22.
        ''' </summary>
        Const SCROLLBAR_WIDTH As Integer = 22

#End Region

#Region "デバイス管理情報オブジェクト"
        ''' <summary>
        ''' Declared without New, so it is Nothing until assigned, and any member access before then
        ''' throws NullReferenceException.
        ''' </summary>
        Private myDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo

#End Region

#Region "画面アイコンデータ"
        ''' <summary>
        ''' A public field rather than a property, so outside code can read or replace the whole
        ''' ImageList directly. It is Nothing until one is assigned.
        ''' </summary>
        Public IconImageLst As ImageList
#End Region

#Region "メッセージ用のタイトル"
        Private myMessageBoxTitle As String '// 系統的に、CParameterInfo.vbに移動
#End Region

#Region "パス"
        ''' <summary>
        ''' Both folder paths and the message box title start as Nothing. Joining Nothing with &amp;
        ''' gives an empty part rather than an error, so a path read before assignment silently
        ''' turns into a relative or root-based path instead of failing.
        ''' </summary>
        Private myDataFolderPath As String '// CParameterInfo.vb
        Private myHelpFolderPath As String

#End Region

#Region "機能"
        ''' <summary>
        ''' These three public arrays are declared without bounds, so each is Nothing until created.
        ''' Indexing one before it is sized throws NullReferenceException rather than
        ''' IndexOutOfRangeException.
        ''' </summary>
        Public FunctionStringArray() As String '// CParameterInfo.vb
        Public FunctionValueArray() As CIcarusPh10PluginTypes.FunctionTreeNodeType
        Public FunctionNodeArray() As TreeNode
        ''' <summary>
        ''' Item numbers run from 0 to 102 and no two names share a value. Values 32 and 37 are
        ''' unused, so 101 names exist, but an array indexed directly by these numbers needs an
        ''' upper bound of 102, which is 103 slots.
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
        ''' Value 32 is skipped before this line, and 37 is skipped before TreeItem_Bonjour. A new
        ''' item must take a value no other name uses, otherwise two names would select the same
        ''' entry.
        ''' </summary>
        Public Const TreeItem_Ipp As Integer = 33
        Public Const TreeItem_Ftp As Integer = 34
        Public Const TreeItem_Snmp As Integer = 35
        Public Const TreeItem_Smb As Integer = 36
        Public Const TreeItem_Bonjour As Integer = 38
        Public Const TreeItem_Ldap As Integer = 39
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

#End Region

#Region "選択中の機能"
        ''' <summary>
        ''' An enum field defaults to the value 0, not to Nothing. Until it is assigned, code cannot
        ''' tell "nothing selected yet" apart from whichever member has the value 0.
        ''' </summary>
        Private mySelectedFunction As v4.Plugin.IcarusPh10Plugin.CIcarusPh10PluginTypes.FunctionTreeNodeType

#End Region

#Region "表示中の機能"
        ''' <summary>
        ''' Declared without bounds, so it is Nothing until created. Its element type lets it hold
        ''' any subclass of AbstractMfpView side by side.
        ''' </summary>
        Private myAbstractMfpView() As GUI.MdiChild.AbstractMfpView

#End Region

#Region "機能同期時にフォーム終了処理を行うフォーム"
        ''' <summary>
        ''' Only a reference is kept here; the form itself is created elsewhere, and this field
        ''' stays Nothing until assigned.
        ''' </summary>
        Private myFDeviceView As Main.FDeviceView

#End Region

#Region "機能同期を行うボタン"
        ''' <summary>
        ''' The buttons are stored, not created, here, so whoever assigns them owns the controls.
        ''' Until then both are Nothing, and any property access on them throws
        ''' NullReferenceException.
        ''' </summary>
        Private myLoadButton As Button
        Private myWriteButton As Button

#End Region

#Region "実行パラメータに問題があったノード"

#End Region

#Region "値が変更されたノード"

#End Region

#Region "編集モード"

#End Region

#Region "宛先種類"

#End Region

#Region "宛先一覧の関連データ"

#End Region

#Region "その他"
        Private myWellUse As String
#End Region

#Region "表示用"
        ''' <summary>
        ''' Every display string in this region starts as Nothing until loaded. Concatenating one
        ''' with &amp; yields an empty part, but calling a String member on it, such as Length or
        ''' Trim, throws NullReferenceException.
        ''' </summary>
        Private myEnabledMessage As String
        Private myDisabledMessage As String
        Private myOnMessage As String
        Private myOffMessage As String
        Private myBwPrint As String
        Private myColorPrint As String
        Private myEnableCopy As String
        Private myEnableScan As String
        Private myEnableFaxSend As String
        Private myEnableBox As String
        Private myEnablePrint As String
        Private myEnablePrintSend As String
        Private myColorSend As String
        Private myFunctionEnabled As String
        Private myEnableScanToUSB As String
        Private myEnableAddressManualInput As String
        Private myEnableFileUpload As String
        Private myEnableFileDownload As String
        Private myBoxAttributePublic As String
        Private myBoxAttributePrivate As String
        Private myBoxAttributePrivateAndPublic As String
        Private myBoxAttributeAllAttribute As String
        Private myBoxAttributeGroup As String
        Private myBoxAttributeGroupAndPublic As String
        Private myBoxAttributeGroupAndPrivate As String
        Private myBoxTypeUser As String
        Private myBoxTypeRelay As String
        Private myBoxTypeBulletinBoard As String
        ''' <summary>
        ''' The job-management strings below follow the same rule: none has a value until something
        ''' assigns it, and each instance holds its own copy.
        ''' </summary>
        Private myAllEnabled As String      'デバイス管理_ジョブ管理機能追加対応
        Private myTotalLimit As String      'デバイス管理_ジョブ管理機能追加対応
        Private myBwLimit As String         'デバイス管理_ジョブ管理機能追加対応
        Private myColorLimit As String      'デバイス管理_ジョブ管理機能追加対応
        Private myNoLimitSetting As String   'デバイス管理_ジョブ管理機能追加対応 2012/11/07
        Private myNoSetting As String   'デバイス管理_ジョブ管理機能追加対応  2012/11/07
        Private myManageOn As String        'デバイス管理_ジョブ管理機能追加対応
        Private myManageOff As String       'デバイス管理_ジョブ管理機能追加対応
        Private myFunctionOn As String      'デバイス管理_ジョブ管理機能追加対応
        Private myFunctionOff As String     'デバイス管理_ジョブ管理機能追加対応
        Private myFunctionFaxOnly As String   'デバイス管理_ジョブ管理機能追加対応
        Private myFunctionAuto As String    'デバイス管理_ジョブ管理機能追加対応 2012/07/13
        Private myFunctionSetting As String    'デバイス管理_ジョブ管理機能追加対応 2012/07/13
        Private myFunctionNoSetting As String    'デバイス管理_ジョブ管理機能追加対応 2012/07/13   
        Private myAllDisabled As String            'デバイス管理_ジョブ管理機能追加対応
        Private myPartEnabled As String            'デバイス管理_ジョブ管理機能追加対応
        Private myFunctionBlackOnly As String		'デバイス管理_ジョブ管理機能追加対応 2012/11/07   
        Private myConnectEnabled As String         'デバイス管理_ジョブ管理機能追加対応
        Private myConnectDisabled As String        'デバイス管理_ジョブ管理機能追加対応
        Private myDoUseMessage As String
        Private myDoNotUseMessage As String
        Private myDoUse2Message As String       'デバイス管理_認証機能追加対応
        Private myDoNotUse2Message As String    'デバイス管理_認証機能追加対応
        Private myEnablePassword As String     'デバイス管理_認証機能追加対応
        Private myDisablePassword As String    'デバイス管理_認証機能追加対応
        Private myBookCopyTypeNameBook As String
        Private myBookCopyTypeNameDivide As String
        Private myBookCopyTypeNameFront As String
        Private myBookCopyTypeNameFrontRear As String
        Private myBookCopyBindNameRight As String
        Private myBookCopyBindNameLeft As String
        Private myPageCopyBindNameRight As String
        Private myPageCopyBindNameLeft As String
        Private myBindDirectionNameTop As String
        Private myBindDirectionNameRight As String
        Private myBindDirectionNameLeft As String
        Private myBindDirectionNameTopBottom As String
        Private myBindDirectionNameLeftRight As String
        Private myDirectionNameTop As String
        Private myDirectionNameRight As String
        Private myDirectionNameLeft As String
        Private myDirectionNameBottom As String
        Private myPerPage As String
        Private myAllPage As String
        Private mySeparationPage As String
        Private myAttachAll As String
        Private myAttachOnebyOne As String
        Private myBothSide As String
        Private myOneSide As String
        Private myCoverDuplex As String
        Private mySpecialOriginMixed As String
        Private mySpecialOriginNone As String
        Private myErrorResource As String
        Private myEditedResource As String
        Private myControlsMessage As String 'SDK品質向上 2011/04/20
        Private myNotControlsMessage As String 'SDK品質向上 2011/04/20
        Private myChangedMessage As String 'SDK品質向上 2011/04/20
        Private myNotChangedMessage As String 'SDK品質向上 2011/04/20

        Private myInitMessage As String 'SDK品質向上 2011/04/20

#End Region

#Region "各ビューのカラム設定"
        ''' <summary>
        ''' None of these column collections is created here, so each one must be built before it is
        ''' read. Each instance of the class keeps its own set.
        ''' </summary>
        Private myTrackListColumn As MainControl.CListView.CListColumnCollection
        Private myUserListColumn As MainControl.CListView.CListColumnCollection
        Private myAbbrListColumn As MainControl.CListView.CListColumnCollection
        Private myGroupAbbrListColumn As MainControl.CListView.CListColumnCollection
        Private myProgramKeyListColumn As MainControl.CListView.CListColumnCollection
        Private myPrefixSuffixListColumn As MainControl.CListView.CListColumnCollection
        Private mySubjectListColumn As MainControl.CListView.CListColumnCollection
        Private myContentListColumn As MainControl.CListView.CListColumnCollection
        Private myBoxListColumn As MainControl.CListView.CListColumnCollection

        ''' <summary>
        ''' The device information column sets follow the same rule as the list columns above: each
        ''' is Nothing until assigned.
        ''' </summary>
        Private myDeviceBasicInfoColumn As MainControl.CListView.CListColumnCollection
        Private myDeviceLastAccessInfoColumn As MainControl.CListView.CListColumnCollection
        Private myDeviceStatusInfoColumn As MainControl.CListView.CListColumnCollection
        Private myDeviceOptionInfoColumn As MainControl.CListView.CListColumnCollection
        Private myDeviceFWVersionInfoColumn As MainControl.CListView.CListColumnCollection
        'SDK品質向上 2011/07/13 課題表NO5_カウンター取得 追加 対応START
        Private myDeviceCounterInfoColumn As MainControl.CListView.CListColumnCollection
        'SDK品質向上 2011/07/13 課題表NO5_カウンター取得 追加 対応END
        Private myFingerVeinColumn As MainControl.CListView.CListColumnCollection 'SDK品質向上 2011/06/09
        Private myDomainNameListColumn As MainControl.CListView.CListColumnCollection 'SDK品質向上 2011/04/13
        Private myPageNameListColumn As MainControl.CListView.CListColumnCollection 'SDK品質向上 2011/04/13
        Private myProhibitionListColumn As MainControl.CListView.CListColumnCollection 'SDK品質向上 2011/04/13

#End Region

#Region "システム管理設定のエラーリスト"
        ''' <summary>
        ''' Holds the error items for the admin setting views. It is Nothing until a collection is
        ''' created, so any member call on it before then throws NullReferenceException.
        ''' </summary>
        Private myAdminErrorList As MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection
#End Region

#Region "スケジュール設定用"
        ''' <summary>
        ''' The run-setting column set and start text start as Nothing, like the other column and
        ''' display fields.
        ''' </summary>
        Private myRunSettingColumn As MainControl.CListView.CListColumnCollection
        Private myStartRunning As String

#End Region

#Region "システム管理設定の関連パラメータ"
        ''' <summary>
        ''' Both flags start False. Until something sets them, any check that reads them treats the
        ''' admin setting as unedited and error-free.
        ''' </summary>
        Private myAdminSettingEdited As Boolean         'システム管理設定記憶用
        Private myAdminSettingOnError As Boolean        'システム管理設定エラーフラグ記憶用
        ''' <summary>
        ''' Both default to 0. That is outside what DateTime accepts (year 1 to 9999, month 1 to
        ''' 12), so calling New DateTime(myRunSettingDispYear, myRunSettingDispMonth, 1) before they
        ''' are set throws ArgumentOutOfRangeException.
        ''' </summary>
        Private myRunSettingDispYear As Integer         'スケジュールの表示年
        Private myRunSettingDispMonth As Integer        'スケジュールの表示月

#End Region

#Region "セキュリティタブフラグ"
        ''' <summary>
        ''' A Boolean field defaults to False, so the false case of this flag holds until it is set.
        ''' </summary>
        Private myIsSelectSsfc As Boolean ' 2012/06/18 デバイス管理_情報漏洩対策 メール受信設定 ssl対応   true:ssfc

#End Region

#Region "SSL/TLS設定用定数"
        ''' <summary>
        ''' These are instance String fields, not Const, so each starts as Nothing and may differ
        ''' between instances. In Visual Basic, comparing with = treats Nothing like an empty
        ''' string, so "" = myMailReceiveSmtp_SslTypeOff is True before assignment.
        ''' </summary>
        Private myMailReceiveSmtp_SslTypeOff As String ' 2012/06/18 デバイス管理_情報漏洩対策 メール受信設定 ssl対応 OFF
        Private myMailReceiveSmtp_SslTypeSslOnly As String ' 2012/06/18 デバイス管理_情報漏洩対策 メール受信設定 ssl対応 ssl
        Private myMailReceiveSmtp_SslTypeSslBoth As String ' 2012/06/18 デバイス管理_情報漏洩対策 メール受信設定 ssl対応 sslBoth

#End Region

#Region "表示用"
        ''' <summary>
        ''' More display strings, also Nothing until loaded. Note that this class has several
        ''' regions with the same title, so a search for a display field must cover all of them.
        ''' </summary>
        Private myDisapproval As String
        Private myPermission As String
        Private myEncodeMessage As String
        Private myNotEncodeMessage As String
        Private myLimitsMessage As String             'デバイス管理_情報漏洩対策対応
        Private myNotLimitsMessage As String          'デバイス管理_情報漏洩対策対応
        Private myWebBrowserPermission As String      'デバイス管理_情報漏洩対策対応
        Private myProhibition As String               'デバイス管理_情報漏洩対策対応
#End Region

#Region "ヘルプファイル関連"
        ''' <summary>
        ''' The leading backslash lets the name be appended straight to a folder path without a
        ''' trailing separator: "D:\Help" &amp; HELP_FILE_NAME gives "D:\Help\AdminToolHelp.chm".
        ''' Path.Combine, by contrast, treats a second argument starting with a backslash as rooted
        ''' and drops the folder part.
        ''' </summary>
        Public Const HELP_FILE_NAME As String = "\AdminToolHelp.chm"
#End Region


#Region "表示用"
        ''' <summary>
        ''' Like the other display strings, these start as Nothing and are only usable after
        ''' something assigns them.
        ''' </summary>
        Private myStop As String           'デバイス管理_情報漏洩対策強化対応_そのほかのセキュリティー設定 追加対応 2012/12/20
        Private myNonStop As String        'デバイス管理_情報漏洩対策強化対応_そのほかのセキュリティー設定 追加対応 2012/12/20
        Private myNonIntervalMessage As String 'デバイス管理_オートリセット機能追加対応_フラグ未設定:消去 WSリストア 2012/10/01
        Private myIntervalMessage As String    'デバイス管理_オートリセット機能追加対応_フラグ未設定:消去 WSリストア 2012/10/01
        Private myAddInitial As String     'デバイス管理_オートリセット機能追加対応_フラグ未設定:消去 WSリストア 2012/10/01
        Private myQuoteMessage As String    'デバイス管理_Scan to Meタブの移動 WSリストア対応 2012/08/16 
        Private myUnquoteMessage As String  'デバイス管理_Scan to Meタブの移動 WSリストア対応 2012/08/16 
        Private myCanRegistMessage As String   'SDK_#306_USBメモリからの認証ユーザー登録対応 追加対応(WSリストア) 2012/05/23
        Private myCanNotRegistMessage As String 'SDK_#306_USBメモリからの認証ユーザー登録対応 追加対応(WSリストア) 2012/05/23

#End Region
        ''' <summary>
        ''' A public Integer Const with the value 150, so it can bound arrays or loops at compile
        ''' time. For example, Dim a(USERBOX_LIMIT - 1) gives exactly 150 elements, because a Visual
        ''' Basic array bound is the last index, not the count.
        ''' </summary>
        Public Const USERBOX_LIMIT As Integer = 150

#Region "ユーザ設定"
        ''' <summary>
        ''' Both settings are held as strings rather than Booleans, so any reader must compare them
        ''' with the exact text that was stored.
        ''' </summary>
        Private myAuthServerReConnectLogin As String 'ユーザー設定-ログイン済みの場合に認証サーバコックピットへの再接続を行なう   デバイス管理_インテル無線対応
        Private myAuthServerReConnectTime As String 'ユーザー設定-タイムアウトした場合に認証サーバコックピットへの再接続を行なう   デバイス管理_インテル無線対応
#End Region

#Region "ユーザー設定登録　上書き時のメッセージ"
        ''' <summary>
        ''' Both overwrite messages start as Nothing until assigned, like the other display strings.
        ''' </summary>
        Private myOverwriteMessage As String                    'デバイス管理_ユーザー機能追加対応 2012/07/13 追加
        Private myNoOverwriteMessage As String                  'デバイス管理_ユーザー機能追加対応 2012/07/13 追加
#End Region

#Region "ユーザートラック設定　更新時にボックス情報を削除"
#End Region

#Region "<ユーザー設定　認証項目　カードID併用設定>"
#End Region

#Region "<ユーザー設定　認証項目　カードID使用時のユーザー名属性選択>"
#End Region

#Region "<Minerva判別用definition>"
        ''' <summary>
        ''' Holds sixteen dotted object identifiers in two groups of eight, one group ending in
        ''' 1.1.1.2.1 and the other in 1.2.1.2.1 before the last two parts. In each group the next
        ''' part is 79, 80, 101 or 102, followed by 2 or 3. Entries are whole strings, so an exact
        ''' lookup such as Array.IndexOf matches only the full identifier, and "…79.2.0" would not
        ''' match. The field is Shared and not ReadOnly, so all instances use one array, and
        ''' replacing it or changing an element affects every instance.
        ''' </summary>
        Private Shared mySysOidTblIsMinerva As String() = { _
        "1.3.6.1.4.1.18334.1.1.1.2.1.79.2", "1.3.6.1.4.1.18334.1.1.1.2.1.79.3", "1.3.6.1.4.1.18334.1.1.1.2.1.80.2", "1.3.6.1.4.1.18334.1.1.1.2.1.80.3", _
        "1.3.6.1.4.1.18334.1.1.1.2.1.101.2", "1.3.6.1.4.1.18334.1.1.1.2.1.101.3", "1.3.6.1.4.1.18334.1.1.1.2.1.102.2", "1.3.6.1.4.1.18334.1.1.1.2.1.102.3", _
        "1.3.6.1.4.1.18334.1.2.1.2.1.79.2", "1.3.6.1.4.1.18334.1.2.1.2.1.79.3", "1.3.6.1.4.1.18334.1.2.1.2.1.80.2", "1.3.6.1.4.1.18334.1.2.1.2.1.80.3", _
        "1.3.6.1.4.1.18334.1.2.1.2.1.101.2", "1.3.6.1.4.1.18334.1.2.1.2.1.101.3", "1.3.6.1.4.1.18334.1.2.1.2.1.102.2", "1.3.6.1.4.1.18334.1.2.1.2.1.102.3"}
#End Region

    End Class
End Namespace
