' Declares, for this part of the CParameterInfo class, the integer indexes that identify items in
' a settings tree, along with the instance fields that hold views, buttons, per-item flag arrays,
' list column layouts and display strings. The tree indexes are public constants from 0 to 104,
' and each value in that range is used exactly once, except 32 and 37, which no constant uses. No
' methods appear here, so every field starts at its type's default: Nothing for strings, arrays
' and object references, False for Booleans and 0 for integers. Each field must therefore be
' assigned before it is read. The OID table is the only Shared field, and it is filled inline, so
' it exists before any instance is created.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Common
Namespace GUI

    Partial Public Class CParameterInfo
        '**********************************************************
        '   Declaration of Variables for user customize
        '
        '**********************************************************

#Region "TreeItemに使用するインデックス"
        ''' <summary>デバイス情報</summary>
        Public Const TreeItem_DeviceInfo As Integer = 0
        ''' <summary>システム情報</summary>
        Public Const TreeItem_SystemInfo As Integer = 1
        ''' <summary>入出力デバイス設定</summary>
        Public Const TreeItem_InOutputDevice_Setting As Integer = 2
        ''' <summary>カウンター情報</summary>
        Public Const TreeItem_CounterInfo As Integer = 3
        ''' <summary>認証</summary>
        Public Const TreeItem_AuthSetting As Integer = 4
        ''' <summary>トラック</summary>
        Public Const TreeItem_TrackSetting As Integer = 5
        ''' <summary>ユーザ一括設定</summary>
        Public Const TreeItem_UserSetting As Integer = 6
        ''' <summary>アドレス情報</summary>
        Public Const TreeItem_AddressInfo As Integer = 7
        ''' <summary>アドレス一括設定</summary>
        Public Const TreeItem_AddressSetting As Integer = 8
        ''' <summary>宛先グルーピング一括設定</summary>
        Public Const TreeItem_GroupSetting As Integer = 9
        ''' <summary>短縮設定</summary>
        Public Const TreeItem_ProgramKeySetting As Integer = 10
        ''' <summary>件名設定</summary>
        Public Const TreeItem_TitleSetting As Integer = 11
        ''' <summary>本文設定</summary>
        Public Const TreeItem_TextSetting As Integer = 12
        ''' <summary>プレフィクス/サフィックス一括設定</summary>
        Public Const TreeItem_PrefixSetting As Integer = 13
        ''' <summary>ボックス情報</summary>
        Public Const TreeItem_BoxInfo As Integer = 14
        ''' <summary>管理者設定</summary>
        Public Const TreeItem_AdminSetting As Integer = 15
        ''' <summary>オンラインサポート</summary>
        Public Const TreeItem_OnLineSupport As Integer = 16

        '<!-- 機能固有情報
        ''' <summary>スキャン</summary>
        Public Const TreeItem_Scan As Integer = 17
        ''' <summary>FAXルート</summary>
        Public Const TreeItem_FaxRoot As Integer = 18
        ''' <summary>FAXマルチライン設定SC</summary>
        Public Const TreeItem_FaxMultiLine2 As Integer = 19
        '-->

        '<!-- セキュリティマネジメントルート
        ''' <summary>セキュリティルート</summary>
        Public Const TreeItem_SecurityRoot As Integer = 20
        '-->

        '<!-- 省電力マネジメントルート
        ''' <summary>省電力マネジメントルート</summary>
        Public Const TreeItem_PowerManageRoot As Integer = 21
        ''' <summary>スリープ設定</summary>
        Public Const TreeItem_SleepSetting As Integer = 22
        ''' <summary>ウィークリータイマー設定</summary>
        Public Const TreeItem_WeeklySetting As Integer = 23
        ''' <summary>ラーニングタイマー設定</summary>
        Public Const TreeItem_LearningTimer As Integer = 24
        ' Add 2013/03/04 No.12
        ''' <summary>振分け月</summary>
        Public Const TreeItem_OperatingDaySetting As Integer = 25
        'ADD-E 2013/03/04
        '-->

#Region "1,DEV_MEMORY1*"
        '<!-- ネットワークルート 2007.08.02
        ''' <summary>ネットワークルート</summary>
        Public Const TreeItem_NetworkRoot As Integer = 26
        ''' <summary>DNS</summary>
        Public Const TreeItem_Dns As Integer = 27
        ''' <summary>RAW</summary>
        Public Const TreeItem_Raw As Integer = 28
        'Add 2008/08/05 IPv4/IPv6隔離フェーズ2:TCP_710
        ''' <summary>IPフィルタリングルート</summary>
        Public Const TreeItem_IpFilterRoot As Integer = 29
        ''' <summary>IPフィルタリング許可アドレス</summary>
        Public Const TreeItem_IpFilterAdmission As Integer = 30
        ''' <summary>IPフィルタリング拒否アドレス</summary>
        Public Const TreeItem_IpFilterRejection As Integer = 31
        ''' <summary>ディスカバリー</summary>
        Public Const TreeItem_Ipp As Integer = 33
        ''' <summary>FTP</summary>
        Public Const TreeItem_Ftp As Integer = 34
        ''' <summary>SNMP</summary>
        Public Const TreeItem_Snmp As Integer = 35
        ''' <summary>SMB</summary>
        Public Const TreeItem_Smb As Integer = 36
        'Bonjour
        ''' <summary>Bonjour</summary>
        Public Const TreeItem_Bonjour As Integer = 38
        'LDAP
        ''' <summary>LDAPルート</summary>
        Public Const TreeItem_Ldap As Integer = 39
        ''' <summary>LDAP認証サーバー設定1</summary>
        Public Const TreeItem_LdapServer1 As Integer = 40
        ''' <summary>LDAP認証サーバー設定2</summary>
        Public Const TreeItem_LdapServer2 As Integer = 41
        ''' <summary>LDAP認証サーバー設定3</summary>
        Public Const TreeItem_LdapServer3 As Integer = 42
        ''' <summary>LDAP認証サーバー設定4</summary>
        Public Const TreeItem_LdapServer4 As Integer = 43
        ''' <summary>LDAP認証サーバー設定5</summary>
        Public Const TreeItem_LdapServer5 As Integer = 44

        'e-mail 2007.08.02
        ''' <summary>e-mail SMTP</summary>
        Public Const TreeItem_EMailSmtp As Integer = 45
        ''' <summary>e-mail POP</summary>
        Public Const TreeItem_EMailPop As Integer = 46
        '    ''' <summary>TCP Socket</summary>
        Public Const TreeItem_TcpSocket As Integer = 47
        '   ''' <summary>Time Compensation</summary>
        Public Const TreeItem_TimeCompensation As Integer = 48

        ' Add 2013/03/04 No.19
        '   ''' <summary>認証方式別サーバー</summary>
        Public Const TreeItem_AuthModeServer As Integer = 49

        'Add -S 2013/03/03 No.13
        ''' <summary>NOS FAX設定</summary>
        Public Const TreeItem_NetworkFaxSetting As Integer = 50
        'Add -E 2013/03/03

        ''' <summary>S/MIME設定</summary>
        Public Const TreeItem_SmimeSetting As Integer = 51

        ''' <summary>E-Mail/SMTP設定</summary>
        Public Const TreeItem_EmailSmtpSetting As Integer = 52

        '2019.08.20 アクティベーションH136 : M002
        ''' <summary>グルーピング設定</summary>
        Public Const TreeItem_ReferenceGroupSetting As Integer = 53

        'ADD 2022/02/01 対象拡大No.108
        ''' <summary>IPv6アドレス設定</summary>
        Public Const TreeItem_IpV6AddressSetting As Integer = 54

        'Add 2020/10/29 不具合修正：002
        ''' <summary>IPSECコマンド追加</summary>
        Public Const TreeItem_IpSecSetting As Integer = 55
        ''' <summary>WebDavServer設定</summary>
        Public Const TreeItem_WebDavServerSetting As Integer = 56
        ''' <summary>WebDav設定</summary>
        Public Const TreeItem_WebDavSetting As Integer = 57
        ''' <summary>Web Service設定</summary>
        Public Const TreeItem_WebServiceSetting As Integer = 58
        ''' <summary>Print Service設定</summary>
        Public Const TreeItem_PrintServiceSetting As Integer = 59
        ''' <summary>Scan Service設定</summary>
        Public Const TreeItem_ScanServiceSetting As Integer = 60

        '2023.11.20 ADC要件定義書2023-0126：No.2
        ''' <summary>分割スキャン</summary>
        Public Const TreeItem_DistributedScan As Integer = 61
        ''' <summary>DpwsExtension設定</summary>
        Public Const TreeItem_DpwsExtension As Integer = 62

        'Add 2023/07/12 スマートシート対応Phase8：No.5
        ''' <summary>他拠点グルーピング設定</summary>
        Public Const TreeItem_ProxySetting1 As Integer = 63
        ''' <summary>他拠点グルーピング設定</summary>
        Public Const TreeItem_ProxySetting2 As Integer = 64
        ''' <summary>他拠点グルーピング設定</summary>
        Public Const TreeItem_ProxySetting3 As Integer = 65
        'Add 2023-11-06 機能追加-H87-0501
        ''' <summary>ログイン認証設定(Active Directory連携)</summary>
        Public Const TreeItem_SingleSignOnSetting As Integer = 66
        'Add 2024-12-09 機能追加-G GWS Design: G-G-15　記名開発_管理者ツール開発
        ''' <summary>認証デバイス情報</summary>
        Public Const TreeItem_AuthDeviceInfo As Integer = 67

        '2024-12-09 ログインユーザー認証設定対応
        ''' <summary>ページ設定</summary>
        Public Const TreeItem_PageNameSetting As Integer = 68
        ''' <summary>ログイン規制設定</summary>
        Public Const TreeItem_ProhibitionSetting As Integer = 69

        '2025-01-10 ログイン表示連携(T108-1)
        '2025-03-09 ログイン表示連携(T108-2)
        'ただし、SMB認証は実現できないので、ボード上の名前にだけ対応する
        'Ldap認証 一次
        ''' <summary>Ldap認証 一次</summary>
        Public Const TreeItem_AuthLdapServerSetting As Integer = 70

        '2025-01-10 ログイン表示連携(T108-1)
        '2025-03-09 ログイン表示連携(T108-2)
        '元々はPrintEasyAuthのコーディングだがp2lもサーバー定義を作成するためコピー
        ''' <summary>PrintEasyAuth</summary>
        Public Const TreeItem_PrintEasyAuthentication As Integer = 71
        'Add-S 2023-03-09 スマートシート対応Phase8(No.25)
        ''' <summary>認証方式別サーバー設定</summary>
        Public Const TreeItem_AuthModeServerSetting As Integer = 72
#End Region

        'Box用
        ''' <summary>ボックス設定</summary>
        Public Const TreeItem_BoxSetting As Integer = 73
        ''' <summary></summary>
        Public Const TreeItem_PanelSetting As Integer = 74
        ''' <summary></summary>
        Public Const TreeItem_AppKeySetting As Integer = 75
        ''' <summary>
        ''' This index has no summary, unlike its neighbours, and continues the box group that
        ''' starts at 73. Like every index here it must stay unique, because an Integer comparison
        ''' or Select Case cannot tell apart two items that share a number.
        ''' </summary>
        Public Const TreeItem_BoxList As Integer = 76

        'Add 2021/11/29 対象拡大No.57
        Public Const TreeItem_AndroidPanel As Integer = 77
        'Add 2023/06/01 要件No.????
        '' <summary>FaxSendAuth</summary>
        Public Const TreeItem_FaxSendAuth As Integer = 78

        'アプリケーション
        ''' <summary>アプリケーション</summary>
        Public Const TreeItem_RegApp As Integer = 79
        ''' <summary></summary>
        Public Const TreeItem_RegApp_List As Integer = 80
        ''' <summary></summary>
        Public Const TreeItem_RegApp_Group1 As Integer = 81
        ''' <summary></summary>
        Public Const TreeItem_RegApp_Group2 As Integer = 82
        ''' <summary></summary>
        Public Const TreeItem_RegApp_Group3 As Integer = 83
        ''' <summary></summary>
        Public Const TreeItem_RegApp_Group4 As Integer = 84
        ''' <summary></summary>
        Public Const TreeItem_RegApp_Group5 As Integer = 85
        ''' <summary></summary>
        Public Const TreeItem_RegApp_Group6 As Integer = 86

        ''' <summary>FAXマルチライン設定SC</summary>
        Public Const TreeItem_FaxMultiLine3 As Integer = 87
        ''' <summary>FAXマルチライン設定SC</summary>
        Public Const TreeItem_FaxMultiLine4 As Integer = 88

        ' Add 2013/03/04 No.16
        ''' <summary>外部サーバー設定</summary>
        Public Const TreeItem_ExtensionServer_Setting As Integer = 89
        ' Add 2013/03/04 No.19
        ''' <summary>改ざん検知</summary>
        Public Const TreeItem_TempAttestation_Setting As Integer = 90

        ' 2013/11/12
        ''' <summary>外部サーバー設定</summary>
        Public Const TreeItem_ExtensionServer_Down As Integer = 91

        'Add -S 2015/04/16 対象拡大No.65
        '<!-- IPv6フィルタリングルート
        ''' <summary>IPv6フィルタリングルート</summary>
        Public Const TreeItem_Ipv6FilterRoot As Integer = 92
        ''' <summary>IPv6フィルタリング許可アドレス</summary>
        Public Const TreeItem_Ipv6FilterAdmission As Integer = 93
        ''' <summary>IPv6フィルタリング拒否アドレス</summary>
        Public Const TreeItem_Ipv6FilterRejection As Integer = 94
        'Add -E 2015/04/16

        ''' <summary>ソフトキー設定</summary>
        'Add 2015/08/21 2015年機能追加要件2-No.90 
        Public Const TreeItem_SoftKeySetting As Integer = 95
        'Add -S 2016/11/18
        ''' <summary>ジョブ実行設定</summary>
        Public Const TreeItem_JobExecution As Integer = 96
        'Add -E 2016/11/18

        ''' <summary>代替外部サーバー設定</summary>
        'Add -S 2017/06/22 対象拡大No.38
        Public Const TreeItem_AlternateExternalServer As Integer = 97
        'Add -E 2017/06/22

        ' Add 2019/11/05 IDCMS認証対応
        ''' <summary>代替外部サーバー設定()</summary>
        Public Const TreeItem_LdapICAlternateExternalServer As Integer = 98

        ''' <summary>代替外部サーバー設定(Print Easy Authentication)</summary>
        'Add -S 2019/11/14 不具合対応：No.73
        Public Const TreeItem_PrintEasyAuthAlternateExternalServer As Integer = 99
        'Add -E 2019/11/14

        'Add-S 2021/06/22 対象拡大No.41
        ''' <summary>印刷データ保護</summary>
        Public Const TreeItem_StrengthenAuthSetting As Integer = 100
        'Add-E 2021/06/22

        'Add-S 2022/10/26 要件定義【サプライ・用紙】No.5
        ''' <summary>前面認証時の用紙設定</summary>
        Public Const TreeItem_CommonPaperHandling As Integer = 101
        'Add-E 2022/10/26

        '2025-01-10 ログイン表示連携(T108-1)
        '2025-03-09 ログイン表示連携(T108-2)
        ''' <summary>Ldap認証 二次</summary>
        Public Const TreeItem_AuthLdapCardInformationWriteSetting As Integer = 102

        'Add -S 2019/1/21 PrintAuth区画2拡張対応
        ''' <summary>IPフィルタリング設定()</summary>
        Public Const TreeItem_IpFilteringMain As Integer = 103
        'Add -E 2019/1/21

        ' Add 2019/11/01 IDCMS認証対応
        ''' <summary>パケットフィルタリング設定</summary>
        Public Const TreeItem_PacketFilteringSetting As Integer = 104

        ''' <summary>異なるデバイスID</summary>
        Public Const NO_SETTING As String = "NoSetting"
#End Region


        ''' <summary>
        ''' Public and not assigned here, so a caller that reads it before it is set gets Nothing.
        ''' Indexing into it at that point throws NullReferenceException.
        ''' </summary>
        Public FunctionStringArray As String()
        ''' <summary>
        ''' Elements share the type of mySelectedFunction, so a selected value can be copied from,
        ''' or compared with, an element of this array without conversion under Option Strict.
        ''' </summary>
        Public FunctionValueArray As CIT5Ph33PluginTypes.FunctionTreeNodeType()
        ''' <summary>
        ''' Holds Windows Forms TreeNode objects. A TreeNode can sit in only one tree at a time, so
        ''' a node stored here must be removed from its current tree before it is added to another.
        ''' </summary>
        Public FunctionNodeArray As System.Windows.Forms.TreeNode()


        ''' <summary>スクロールバーの幅</summary>
        Private Const SCROLLBAR_WIDTH As Integer = 22
        'In DLL use only
        '**********************************************************
        '   Declaration of Variables for user customize
        '
        '**********************************************************
        ' DLLファイル実行環境
        Private myDeviceManagementInfo As DeviceManagement.CDeviceManagementInfo
        ''' <summary>
        ''' Message box caption text, kept as a field so that every box raised by this class can
        ''' show the same title once it is assigned.
        ''' </summary>
        Private myMessageBoxTitle As String


        ''' <summary>
        ''' Data folder kept as a plain String; nothing in these declarations checks that the folder
        ''' exists or ends with a separator.
        ''' </summary>
        Private myDataFolderPath As String

        ''' <summary>
        ''' HELP_FILE_NAME begins with a backslash, so plain concatenation needs this path without a
        ''' trailing separator. For example, "...\Help" &amp; "\AdminToolHelp.chm" gives
        ''' "...\Help\AdminToolHelp.chm", while "...\Help\" would produce a doubled backslash.
        ''' </summary>
        Private myHelpFolderPath As String


        'Common
        Private mySelectedFunction As CIT5Ph33PluginTypes.FunctionTreeNodeType
        ''' <summary>
        ''' An array rather than a single view, so several views can be held at once. Each slot
        ''' stays Nothing until it is filled.
        ''' </summary>
        Private myAbstractMfpView As MdiChild.AbstractMfpView()
        ''' <summary>
        ''' A single reference to the main device view form; it is Nothing until assigned.
        ''' </summary>
        Private myFDeviceView As Main.FDeviceView

        ''' <summary>
        ''' Public and constant, so any code can build the help path from it. The leading backslash
        ''' is part of the value and decides how it joins a folder path (see myHelpFolderPath).
        ''' </summary>
        Public Const HELP_FILE_NAME As String = "\AdminToolHelp.chm"

        ' 2014/09/16
        '   AbstractMfpView.vb から Move
        Private myLoadButton As Button 'ボタン
        ''' <summary>
        ''' Both buttons are declared without WithEvents, so a Handles clause cannot bind to them;
        ''' their Click handlers have to be attached with AddHandler.
        ''' </summary>
        Private myWriteButton As Button 'ボタン

        ''' <summary>
        ''' A Boolean array is Nothing until it is created. Once it is created with a size, every
        ''' element starts False, so nothing counts as in error until it is set.
        ''' </summary>
        Private myIsErrorNode As Boolean()
        ''' <summary>
        ''' Kept apart from the error flags, so one entry can be marked both edited and in error at
        ''' the same time. The two arrays must be sized alike if the same index is to address both.
        ''' </summary>
        Private myIsEditedNode As Boolean()
        ''' <summary>
        ''' A String array for mode text; the array is Nothing until created, and its elements are
        ''' Nothing until filled.
        ''' </summary>
        Private myEditModeString As String()
        ''' <summary>
        ''' Sits beside the edit mode strings but is a separate array, so send and edit choices can
        ''' list different text.
        ''' </summary>
        Private mySendModeString As String()
        Private mySendGroupString As String()
        ''' <summary>
        ''' Like the arrays around it, this must be created before any element is read or written.
        ''' </summary>
        Private myTargetModelString As String()
        Private mySearchKey As String()
        ''' <summary>
        ''' A single String, not an array like the fields on either side of it.
        ''' </summary>
        Private myWellUse As String
        ''' <summary>
        ''' Another String array; it is unset until it is created with a size.
        ''' </summary>
        Private myServerType As String()

        ' 2012/04/01
        '   共通文字列
        Private myEnabledMessage As String
        ''' <summary>
        ''' Pairs with myEnabledMessage. Keeping each state's text in its own field lets the two
        ''' states show different words without a shared lookup.
        ''' </summary>
        Private myDisabledMessage As String
        ''' <summary>
        ''' The On/Off pair is kept apart from the Enabled/Disabled pair, so the two wordings can
        ''' differ even where both describe the same yes/no state.
        ''' </summary>
        Private myOnMessage As String
        Private myOffMessage As String

        ''' <summary>
        ''' Black-and-white and colour print text are held apart so each can be shown on its own.
        ''' </summary>
        Private myBwPrint As String
        Private myColorPrint As String

        ''' <summary>
        ''' One string per function that can be enabled (copy, scan, fax send, box), each assigned
        ''' separately.
        ''' </summary>
        Private myEnableCopy As String
        Private myEnableScan As String
        Private myEnableFaxSend As String
        ''' <summary>
        ''' Box is kept as its own string, apart from copy, scan and fax send.
        ''' </summary>
        Private myEnableBox As String '2011/12/01
        'Add 2011/12/09
        Private myEnablePrint As String
        ''' <summary>
        ''' Print-and-send text, held separately from the plain print string above.
        ''' </summary>
        Private myEnablePrintSend As String
        ''' <summary>
        ''' Colour send text, distinct from the colour print string.
        ''' </summary>
        Private myColorSend As String

        ''' <summary>
        ''' A general "function enabled" string, next to the function-specific ones that follow.
        ''' </summary>
        Private myFunctionEnabled As String
        ''' <summary>
        ''' Each of these capability strings (scan to USB, manual address input, upload, download)
        ''' is its own field, so each can be worded independently.
        ''' </summary>
        Private myEnableScanToUSB As String
        Private myEnableAddressManualInput As String
        Private myEnableFileUpload As String
        Private myEnableFileDownload As String

        ''' <summary>
        ''' Public box attribute text; the private form and the combined forms follow below.
        ''' </summary>
        Private myBoxAttributePublic As String

        ''' <summary>
        ''' The private attribute and the combined public/private form have their own fields, so a
        ''' combined value is shown as one string rather than two joined together.
        ''' </summary>
        Private myBoxAttributePrivate As String
        Private myBoxAttributePrivateAndPublic As String
        ''' <summary>
        ''' Text for "all attributes", kept apart from every single or combined attribute string.
        ''' </summary>
        Private myBoxAttributeAllAttribute As String

        '                                 'ADD 2017/11/10 対象拡大No.70
        Private myBoxAttributeGroup As String
        ''' <summary>
        ''' Group combined with public; the next field covers group combined with private.
        ''' </summary>
        Private myBoxAttributeGroupAndPublic As String
        ''' <summary>
        ''' Completes the set of group combinations, next to the public and private combinations
        ''' above.
        ''' </summary>
        Private myBoxAttributeGroupAndPrivate As String
        ' add -s 2019/01/21 パケットフィルタイリング設定機能追加
        Private myPacketAttributeEnable As String
        ''' <summary>
        ''' Packet filter text comes in opposite pairs: enable/disable, receive/send and
        ''' permit/deny, one field per side.
        ''' </summary>
        Private myPacketAttributeDisable As String
        Private myPacketAttributeReceive As String
        ''' <summary>
        ''' The send direction, the counterpart of the receive string just above.
        ''' </summary>
        Private myPacketAttributeSend As String
        Private myPacketAttributePermit As String
        ''' <summary>
        ''' Deny text, the counterpart of the permit string above it.
        ''' </summary>
        Private myPacketAttributeDeny As String
        ''' <summary>
        ''' Box type strings for user, relay and bulletin board boxes, kept apart from the box
        ''' attribute strings.
        ''' </summary>
        Private myBoxTypeUser As String
        Private myBoxTypeRelay As String
        ''' <summary>
        ''' The last of the three box type strings.
        ''' </summary>
        Private myBoxTypeBulletinBoard As String
        ' add -e 2019/01/21 パケットフィルタイリング設定機能追加

        Private myAllEnabled As String
        ''' <summary>
        ''' Total, black-and-white and colour limit text are separate fields, so each limit can be
        ''' labelled on its own.
        ''' </summary>
        Private myTotalLimit As String
        Private myBwLimit As String
        Private myColorLimit As String
        ''' <summary>
        ''' Text for when no limit is set, distinct from the three limit kinds above.
        ''' </summary>
        Private myNoLimitSetting As String

        ''' <summary>
        ''' This instance field is separate from the NO_SETTING constant. The constant is always
        ''' "NoSetting", while this field is Nothing until it is assigned.
        ''' </summary>
        Private myNoSetting As String
        ''' <summary>
        ''' Management on/off text, kept apart from the function on/off pair that follows.
        ''' </summary>
        Private myManageOn As String
        Private myManageOff As String
        ''' <summary>
        ''' Function on/off; fax-only and auto follow as further separate states.
        ''' </summary>
        Private myFunctionOn As String
        Private myFunctionOff As String
        ' 2013/10/15
        Private myFunctionFaxOnly As String
        ' 2017/08/18
        Private myFunctionAuto As String
        ''' <summary>
        ''' The setting/no-setting text is separate from the manage and function pairs above.
        ''' </summary>
        Private myFunctionSetting As String
        Private myFunctionNoSetting As String
        ''' <summary>
        ''' All-disabled and part-enabled give two more states, beyond the on/off pairs, for a group
        ''' of functions.
        ''' </summary>
        Private myAllDisabled As String
        Private myPartEnabled As String
        ''' <summary>
        ''' Text for a black-only function state.
        ''' </summary>
        Private myFunctionBlackOnly As String
        ''' <summary>
        ''' Connect enabled/disabled pair.
        ''' </summary>
        Private myConnectEnabled As String
        Private myConnectDisabled As String
        ''' <summary>
        ''' Two use/don't-use pairs exist, the second with its own fields, so two different wordings
        ''' can be offered for the same choice.
        ''' </summary>
        Private myDoUseMessage As String
        Private myDoNotUseMessage As String
        ''' <summary>
        ''' The second use/don't-use wording, counterpart of the pair on the two lines above.
        ''' </summary>
        Private myDoUse2Message As String
        Private myDoNotUse2Message As String
        ''' <summary>
        ''' Password enable/disable pair.
        ''' </summary>
        Private myEnablePassword As String
        Private myDisablePassword As String
        ''' <summary>
        ''' Book copy type names, one field per type: book, divide, front, front-rear.
        ''' </summary>
        Private myBookCopyTypeNameBook As String
        Private myBookCopyTypeNameDivide As String
        Private myBookCopyTypeNameFront As String
        Private myBookCopyTypeNameFrontRear As String
        ''' <summary>
        ''' Binding-side names for book copy and for page copy are separate fields, so the two modes
        ''' can word left and right differently.
        ''' </summary>
        Private myBookCopyBindNameRight As String
        Private myBookCopyBindNameLeft As String
        ''' <summary>
        ''' The page copy binding names, set apart from the book copy binding names just above.
        ''' </summary>
        Private myPageCopyBindNameRight As String
        Private myPageCopyBindNameLeft As String
        ''' <summary>
        ''' Bind directions include the combined top-bottom and left-right forms, while the plain
        ''' directions that follow have a bottom but no combined forms.
        ''' </summary>
        Private myBindDirectionNameTop As String
        Private myBindDirectionNameRight As String
        Private myBindDirectionNameLeft As String
        Private myBindDirectionNameTopBottom As String
        Private myBindDirectionNameLeftRight As String
        ''' <summary>
        ''' Plain direction names, one per side.
        ''' </summary>
        Private myDirectionNameTop As String
        Private myDirectionNameRight As String
        Private myDirectionNameLeft As String
        Private myDirectionNameBottom As String
        ''' <summary>
        ''' Per-page, all-page and separation-page text.
        ''' </summary>
        Private myPerPage As String
        Private myAllPage As String
        Private mySeparationPage As String
        ''' <summary>
        ''' Attach-all and one-by-one text.
        ''' </summary>
        Private myAttachAll As String
        Private myAttachOnebyOne As String
        ''' <summary>
        ''' Both-side and one-side text.
        ''' </summary>
        Private myBothSide As String
        Private myOneSide As String
        ''' <summary>
        ''' Cover duplex text; the two special-origin strings that follow cover the mixed and none
        ''' cases.
        ''' </summary>
        Private myCoverDuplex As String
        Private mySpecialOriginMixed As String
        ''' <summary>
        ''' Text for the special-origin "none" case.
        ''' </summary>
        Private mySpecialOriginNone As String
        ' add -s 2022/05/10 要件定義No.62
        ''' <summary>キーワード文字列「検索キー」</summary>
        Private myFindKeyWord As String
        ' add -e 2022/05/10 要件定義No.62

        '定数文字列
        '　エラー文字列
        Private myErrorResource As String
        '　データ編集文字列
        Private myEditedResource As String

        '　コントロール操作（setteing変更）
        Private myControlsMessage As String
        ''' <summary>
        ''' Controls message pair; the changed message pair below has its own fields, so the two can
        ''' be worded differently.
        ''' </summary>
        Private myNotControlsMessage As String
        '　コントロール操作（setteing変更）
        Private myChangedMessage As String
        ''' <summary>
        ''' Not-changed text, the counterpart of myChangedMessage.
        ''' </summary>
        Private myNotChangedMessage As String

        ''' <summary>
        ''' A lone initial-message string.
        ''' </summary>
        Private myInitMessage As String


        '　ListView横スクロール防止
        Private myTrackListColumn As MainControl.CListView.CListColumnCollection   '　Track
        ''' <summary>
        ''' One column collection field per list (track, user, abbreviations, group abbreviations,
        ''' program key, prefix/suffix, subject, content, box info), so each list's columns can be
        ''' set up on their own.
        ''' </summary>
        Private myUserListColumn As MainControl.CListView.CListColumnCollection    '　User Setting
        Private myAbbrListColumn As MainControl.CListView.CListColumnCollection    '　Address Setting(Abbr.)
        Private myGroupAbbrListColumn As MainControl.CListView.CListColumnCollection    'Add 2013/02/19 No.40　Address Setting(Group Abbr.)
        Private myProgramKeyListColumn As MainControl.CListView.CListColumnCollection   '　Program Key
        Private myPrefixSuffixListColumn As MainControl.CListView.CListColumnCollection '　Prefix/Suffix
        Private mySubjectListColumn As MainControl.CListView.CListColumnCollection '　Subject Setting
        Private myContentListColumn As MainControl.CListView.CListColumnCollection '　Content Setting
        Private myBoxListColumn As MainControl.CListView.CListColumnCollection      '　Box Info


        ''' <summary>
        ''' Device information views each get their own column collection: basic, last access,
        ''' status, option, firmware version, counter.
        ''' </summary>
        Private myDeviceBasicInfoColumn As MainControl.CListView.CListColumnCollection
        Private myDeviceLastAccessInfoColumn As MainControl.CListView.CListColumnCollection
        Private myDeviceStatusInfoColumn As MainControl.CListView.CListColumnCollection
        Private myDeviceOptionInfoColumn As MainControl.CListView.CListColumnCollection
        Private myDeviceFWVersionInfoColumn As MainControl.CListView.CListColumnCollection
        ''' <summary>
        ''' Counter info columns, the last of the device information column sets.
        ''' </summary>
        Private myDeviceCounterInfoColumn As MainControl.CListView.CListColumnCollection
        ' Add 2014/09/16
        '   FingerVein対応
        Private myFingerVeinColumn As MainControl.CListView.CListColumnCollection
        'add start 20120501
        Private myDomainNameListColumn As MainControl.CListView.CListColumnCollection '　DomainName

        ' 2013/03/27
        '   IPSEC
        Private myPageNameListColumn As MainControl.CListView.CListColumnCollection
        ''' <summary>
        ''' The prohibition and address range lists have their own column collections, next to the
        ''' page name collection.
        ''' </summary>
        Private myProhibitionListColumn As MainControl.CListView.CListColumnCollection
        ''' <summary>
        ''' Address range list columns.
        ''' </summary>
        Private myAddressRangeListColumn As MainControl.CListView.CListColumnCollection
        'add end 20120501

        'Admin Setting の Error List 用
        Private myAdminErrorList As ErrorList.CErrorItemCollection

        '2011/08/02
        '   WeeklySetting
        Private myWeekDayName As String()
        ''' <summary>
        ''' Run settings have their own columns; the start-running text follows.
        ''' </summary>
        Private myRunSettingColumn As MainControl.CListView.CListColumnCollection
        ''' <summary>
        ''' A lone start-running string.
        ''' </summary>
        Private myStartRunning As String

        ''' <summary>
        ''' Both flags start False, so the admin settings count as unedited and error-free until
        ''' code sets them.
        ''' </summary>
        Private myAdminSettingEdited As Boolean
        ''' <summary>
        ''' Kept separate from the edited flag, so edited and in-error can be true at the same time.
        ''' </summary>
        Private myAdminSettingOnError As Boolean

        ''' <summary>
        ''' Year and month both start at 0. Neither is a valid calendar value (months run 1 to 12),
        ''' so they must be assigned before they are used to build a date.
        ''' </summary>
        Private myRunSettingDispYear As Integer
        ''' <summary>
        ''' See myRunSettingDispYear; a month of 0 is not a valid calendar month.
        ''' </summary>
        Private myRunSettingDispMonth As Integer

        ''' <summary>
        ''' Starts False until set.
        ''' </summary>
        Private myIsSelectSsfc As Boolean   ' 2024/01/17

        ''' <summary>
        ''' Three SSL type texts for the SMTP receive setting: off, SSL only, and both.
        ''' </summary>
        Private myMailReceiveSmtp_SslTypeOff As String
        Private myMailReceiveSmtp_SslTypeSslOnly As String
        ''' <summary>
        ''' The last of the three SSL type texts.
        ''' </summary>
        Private myMailReceiveSmtp_SslTypeSslBoth As String

        ''' <summary>
        ''' Disapproval and permission text pair.
        ''' </summary>
        Private myDisapproval As String
        Private myPermission As String

        ''' <summary>
        ''' Encode and not-encode text pair.
        ''' </summary>
        Private myEncodeMessage As String
        Private myNotEncodeMessage As String

        ''' <summary>
        ''' Limits and not-limits text pair.
        ''' </summary>
        Private myLimitsMessage As String
        Private myNotLimitsMessage As String

        ''' <summary>
        ''' 許可/禁止
        ''' </summary>
        ''' <remarks></remarks>
        'ADD 2023-02-21 スマートシート対応Phase9 No.18
        Private myWebBrowserPermission As String
        ''' <summary>
        ''' Pairs with myWebBrowserPermission as the other side of the permission choice.
        ''' </summary>
        Private myProhibition As String

        ''' <summary>
        ''' A public ImageList; it is Nothing until assigned, so any control that takes images from
        ''' it has none to show until then.
        ''' </summary>
        Public IconImageLst As System.Windows.Forms.ImageList


#Region "タイマー設定"
        ' 2013/02/08
        '   Timer Setting
        Private myStop As String
        ''' <summary>
        ''' Stop and non-stop text for timer settings, with the interval and no-interval pair next
        ''' to it.
        ''' </summary>
        Private myNonStop As String
        Private myNonIntervalMessage As String
        ''' <summary>
        ''' Interval text, the counterpart of myNonIntervalMessage.
        ''' </summary>
        Private myIntervalMessage As String
#End Region

        ''' <summary>
        ''' A lone add-initial string.
        ''' </summary>
        Private myAddInitial As String

#Region "Simple Address Setting"
        '2009.08.22
        '   Simple Address Setting
        Private myQuoteMessage As String
        ''' <summary>
        ''' Quote/unquote and can/cannot register text pairs for simple address settings.
        ''' </summary>
        Private myUnquoteMessage As String
        Private myCanRegistMessage As String
        ''' <summary>
        ''' Cannot-register text, the counterpart of myCanRegistMessage.
        ''' </summary>
        Private myCanNotRegistMessage As String
#End Region


        'Add 2014/12/16 Size Copy ポケット構成見直し対応
#Region "Size Copy"
        ''' <summary>ユーザーBOX登録上限数</summary>
        Public Const USERBOX_LIMIT As Integer = 150
#End Region

        ' 2014/09/16
        '   Add-Start Track Info.　の'ユーザーBOX削除'のオンオフ設定
        ''' <summary>Track Info -> 'ユーザーBOX削除'</summary>
        ''' <remarks>MDIChildInformation_Track_Info.vbから移行</remarks>
        Private myUserTrackBoxDeleteON As Boolean

        ''' <summary>
        ''' Re-login and re-connect-time text for auth server re-connection, one field each.
        ''' </summary>
        Private myAuthServerReConnectLogin As String
        Private myAuthServerReConnectTime As String

        ''' <summary>
        ''' Overwrite and no-overwrite text pair.
        ''' </summary>
        Private myOverwriteMessage As String
        Private myNoOverwriteMessage As String

        'Add-S 2022-02-21 対象拡大No.111

        Private myManageOnCardID As String

        ''' <summary>
        ''' User name attribute text, held apart from the card ID text above.
        ''' </summary>
        Private myManageOnUserNameAttribute As String

        ''' <summary>
        ''' Being Shared, one array serves every instance, so a change to its elements from any
        ''' instance is seen by all. It holds 16 dotted strings: two prefixes, each followed by 79,
        ''' 80, 101 and 102, each ending in .2 and .3. An exact string match would find
        ''' "1.3.6.1.4.1.18334.1.1.1.2.1.79.2" but not a string ending ".79.1".
        ''' </summary>
        Private Shared mySysOidTblIsMinerva() As String = {"1.3.6.1.4.1.18334.1.1.1.2.1.79.2",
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
                                                          "1.3.6.1.4.1.18334.1.2.1.2.1.102.3"}
    End Class

End Namespace
