' Holds the shared state of the partial class CParameterInfo and declares no methods. Integer
' constants number the function-tree items. Public arrays hold the tree's text, node types and
' TreeNode objects. Private fields reference the device views and the load and write buttons,
' cache display strings and list column layouts, and carry edit and error flags for the
' run-setting display. No field has an initializer, so arrays, strings and collections stay
' Nothing, Booleans False and Integers 0 until other members of the class assign them.
Imports Microsoft.VisualBasic.CompilerServices

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Lib
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.Common.ErrorList

Namespace GUI
    Partial Public Class CParameterInfo


#Region "定数およびフィールド"

        ''*** 定数宣言 ***
        '機能ツリーの構造番号を定義する定数
        Public Const TreeItem_DeviceInfo As Integer = 0
        ''' <summary>
        ''' The tree item numbers run from 0 (TreeItem_DeviceInfo, above) to 62 without gaps or
        ''' repeats, giving 63 distinct items, so any of these values can act as a zero-based
        ''' position. For example, TreeItem_SystemInfo = 1 is the second item.
        ''' </summary>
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
        Public Const TreeItem_FaxMultiLine As Integer = 19
        ''' <summary>
        ''' The five LDAP server items are consecutive (39 to 43), so server n is
        ''' TreeItem_LdapServer1 + n - 1. For example, server 3 gives 39 + 2 = 41, which is
        ''' TreeItem_LdapServer3.
        ''' </summary>
        Public Const TreeItem_SecurityRoot As Integer = 20
        Public Const TreeItem_PowerManageRoot As Integer = 21
        Public Const TreeItem_SleepSetting As Integer = 22
        Public Const TreeItem_WeeklySetting As Integer = 23
        Public Const TreeItem_OperatingDaySetting As Integer = 24
        Public Const TreeItem_NetworkRoot As Integer = 25
        Public Const TreeItem_Dns As Integer = 26
        Public Const TreeItem_Raw As Integer = 27
        ''' <summary>
        ''' The root and its two filter entries are adjacent values: root 28, admission 29,
        ''' rejection 30.
        ''' </summary>
        Public Const TreeItem_IpFilterRoot As Integer = 28
        Public Const TreeItem_IpFilterAdmission As Integer = 29
        Public Const TreeItem_IpFilterRejection As Integer = 30
        Public Const TreeItem_NetWare As Integer = 31
        Public Const TreeItem_Ipp As Integer = 32
        Public Const TreeItem_Ftp As Integer = 33
        Public Const TreeItem_Snmp As Integer = 34
        Public Const TreeItem_Smb As Integer = 35
        Public Const TreeItem_AppleTalk As Integer = 36
        Public Const TreeItem_Bonjour As Integer = 37
        Public Const TreeItem_Ldap As Integer = 38
        Public Const TreeItem_LdapServer1 As Integer = 39
        Public Const TreeItem_LdapServer2 As Integer = 40
        Public Const TreeItem_LdapServer3 As Integer = 41
        Public Const TreeItem_LdapServer4 As Integer = 42
        Public Const TreeItem_LdapServer5 As Integer = 43
        Public Const TreeItem_EMailSmtp As Integer = 44
        Public Const TreeItem_EMailPop As Integer = 45
        Public Const TreeItem_TcpSocket As Integer = 46
        Public Const TreeItem_TimeCompensation As Integer = 47
        Public Const TreeItem_AuthModeServer As Integer = 48
        Public Const TreeItem_NetworkFaxSetting As Integer = 49
        Public Const TreeItem_SmimeSetting As Integer = 50
        Public Const TreeItem_EmailSmtpSetting As Integer = 51
        Public Const TreeItem_ReferenceGroupSetting As Integer = 52
        Public Const TreeItem_IpV6AddressSetting As Integer = 53
        Public Const TreeItem_IpSecSetting As Integer = 54
        Public Const TreeItem_WebDavServerSetting As Integer = 55
        Public Const TreeItem_WebDavSetting As Integer = 56
        Public Const TreeItem_WebServiceSetting As Integer = 57
        Public Const TreeItem_PrintServiceSetting As Integer = 58
        Public Const TreeItem_ScanServiceSetting As Integer = 59
        Public Const TreeItem_AuthDeviceInfo As Integer = 60
        Public Const TreeItem_PageNameSetting As Integer = 61
        Public Const TreeItem_ProhibitionSetting As Integer = 62
        ''' <summary>
        ''' This is a String, not a tree number, even though it sits among the tree constants. Its
        ''' text is fixed, unlike the myNoSetting field, which starts as Nothing.
        ''' </summary>
        Public Const NO_SETTING As String = "NoSetting"

        ''' <summary>
        ''' Because it is Private, only code inside CParameterInfo can read this width.
        ''' </summary>
        Private Const SCROLLBAR_WIDTH As Integer = 22

        ' 機能ツリーのテキストを保持する配列
        Public FunctionStringArray As String()
        ''' <summary>
        ''' Declared without a size or initializer, so it is Nothing until assigned. Indexing it
        ''' earlier raises a NullReferenceException, and the same holds for FunctionStringArray and
        ''' FunctionNodeArray.
        ''' </summary>
        Public FunctionValueArray As CMitaLioTypes.FunctionTreeNodeType()

        ' 機能ツリーのノードを保持する配列
        Public FunctionNodeArray As TreeNode()

        '*** フィールド宣言 ***'
        ' デバイス管理情報
        Private myDeviceManagementInfo As CDeviceManagementInfo
        ' メッセージボックスのタイトル文字列
        Private myMessageBoxTitle As String
        ' データフォルダパス
        Private myDataFolderPath As String
        ' ヘルプファイルの格納されたフォルダパス
        Private myHelpFolderPath As String
        ' 現在選択されている機能を表す変数
        Private mySelectedFunction As CMitaLioTypes.FunctionTreeNodeType
        ' 各データフォーマットに対応したMFPビューへの参照を保持する配列
        Private myAbstractMfpView As AbstractMfpView()
        ' デバイスビューへの参照を保持する変数
        Private myFDeviceView As FDeviceView
        ' 読込ボタンへの参照を保持する変数
        Private myLoadButton As Button
        ' 書込ボタンへの参照を保持する変数
        Private myWriteButton As Button

        '編集モード

        ''追加 2008/05/20
        'ソケット通信の状態表示の表示項目
        Private myWellUse As String
        'ポート使用状態表示の表示項目
        Private myEnabledMessage As String
        ''' <summary>
        ''' Like every display-string field here, this starts as Nothing, so any code that reads it
        ''' before it is loaded must cope with Nothing.
        ''' </summary>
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
        ''' <summary>
        ''' These seven fields cover the box attribute combinations: public, private, both, all,
        ''' group, group with public, and group with private.
        ''' </summary>
        Private myBoxAttributePublic As String
        Private myBoxAttributePrivate As String
        Private myBoxAttributePrivateAndPublic As String
        Private myBoxAttributeAllAttribute As String
        Private myBoxAttributeGroup As String
        Private myBoxAttributeGroupAndPublic As String
        Private myBoxAttributeGroupAndPrivate As String
        ''' <summary>
        ''' These three box type labels are user, relay and bulletin board.
        ''' </summary>
        Private myBoxTypeUser As String
        Private myBoxTypeRelay As String
        Private myBoxTypeBulletinBoard As String
        Private myAllEnabled As String
        Private myTotalLimit As String
        Private myBwLimit As String
        Private myColorLimit As String
        Private myNoLimitSetting As String
        ''' <summary>
        ''' This is separate from the NO_SETTING constant. It has no value until assigned, while the
        ''' constant is always "NoSetting".
        ''' </summary>
        Private myNoSetting As String

        'パワーマネージメント
        Private myManageOn As String
        ''' <summary>
        ''' This pairs with myManageOn to form the on/off labels for power management.
        ''' </summary>
        Private myManageOff As String

        Private myFunctionOn As String
        Private myFunctionOff As String

        ''' <summary>
        ''' These three labels form a three-way choice (auto, setting, no setting) rather than an
        ''' on/off pair.
        ''' </summary>
        Private myFunctionAuto As String
        Private myFunctionSetting As String
        Private myFunctionNoSetting As String

        'ポート使用状態表示の表示項目
        Private myConnectEnabled As String
        ''' <summary>
        ''' This pairs with myConnectEnabled for the port connection state.
        ''' </summary>
        Private myConnectDisabled As String

        ''' <summary>
        ''' These are the use and do-not-use labels, a second on/off style pair next to
        ''' myEnabledMessage and myDisabledMessage.
        ''' </summary>
        Private myDoUseMessage As String
        Private myDoNotUseMessage As String

        '匿名
        Private myEnablePassword As String
        ''' <summary>
        ''' This pairs with myEnablePassword.
        ''' </summary>
        Private myDisablePassword As String

        ''' <summary>
        ''' These four fields name the book copy types: book, divide, front, and front-rear.
        ''' </summary>
        Private myBookCopyTypeNameBook As String
        Private myBookCopyTypeNameDivide As String
        Private myBookCopyTypeNameFront As String
        Private myBookCopyTypeNameFrontRear As String

        ''' <summary>
        ''' These two fields are the book copy binding sides. Page copy keeps its own right/left
        ''' pair below.
        ''' </summary>
        Private myBookCopyBindNameRight As String
        Private myBookCopyBindNameLeft As String

        Private myPageCopyBindNameRight As String
        Private myPageCopyBindNameLeft As String

        ''' <summary>
        ''' Binding direction has five labels, including two combined ones (top-bottom, left-right).
        ''' The plain direction set below has four single sides.
        ''' </summary>
        Private myBindDirectionNameTop As String
        Private myBindDirectionNameRight As String
        Private myBindDirectionNameLeft As String
        Private myBindDirectionNameTopBottom As String
        Private myBindDirectionNameLeftRight As String

        Private myDirectionNameTop As String
        Private myDirectionNameRight As String
        Private myDirectionNameLeft As String
        Private myDirectionNameBottom As String

        ''' <summary>
        ''' These are the page-range and duplex labels, followed by the two special-original labels
        ''' (mixed, none).
        ''' </summary>
        Private myPerPage As String
        Private myAllPage As String
        Private mySeparationPage As String
        Private myBothSide As String
        Private myOneSide As String
        Private myCoverDuplex As String
        Private mySpecialOriginMixed As String
        Private mySpecialOriginNone As String

        'その他
        Private myErrorResource As String
        ''' <summary>
        ''' This pairs with myErrorResource, giving one resource string for the error state and one
        ''' for the edited state.
        ''' </summary>
        Private myEditedResource As String

        ''重複していない認証用IDカードかどうか表示 ※追加20080625
        Private myFingerVeinColumn As CListColumnCollection
        'MODIF_v2.16 対応指紋静脈 Start
        ''ユーザー情報の認証項目
        Private myDomainNameListColumn As CListColumnCollection
        ''' <summary>
        ''' Each list kind gets its own column layout collection. Each one is Nothing until it is
        ''' built.
        ''' </summary>
        Private myPageNameListColumn As CListColumnCollection
        Private myProhibitionListColumn As CListColumnCollection
        'MODIF_v2.16 対応指紋静脈 End

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' This region holds only fields; no Property declarations appear in it. Each field is a
        ''' column layout for one list.
        ''' </summary>
        Private myTrackListColumn As CListColumnCollection
        Private myUserListColumn As CListColumnCollection
        Private myAbbrListColumn As CListColumnCollection
        Private myGroupAbbrListColumn As CListColumnCollection
        Private myProgramKeyListColumn As CListColumnCollection
        Private myPrefixSuffixListColumn As CListColumnCollection
        Private mySubjectListColumn As CListColumnCollection
        Private myContentListColumn As CListColumnCollection
        Private myBoxListColumn As CListColumnCollection

        ''デバイスの基本情報表示のリスト項目
        Private myDeviceBasicInfoColumn As CListColumnCollection
        ''デバイスの最終書込日時情報表示のリスト項目
        Private myDeviceLastAccessInfoColumn As CListColumnCollection
        ''デバイスのステータス情報表示のリスト項目
        Private myDeviceStatusInfoColumn As CListColumnCollection
        ''デバイスのオプション情報表示のリスト項目
        Private myDeviceOptionInfoColumn As CListColumnCollection
        ''デバイスのファームウェアバージョン情報表示のリスト項目
        Private myDeviceFWVersionInfoColumn As CListColumnCollection
        ''デバイスのカウンタ情報 MODIF_v2.0
        Private myDeviceCounterInfoColumn As CListColumnCollection

        ''管理者設定エラー項目リストのプロパティ
        Private myAdminErrorList As CErrorItemCollection

        ''曜日のリソース名配列のプロパティ -> MODIF_v2.13

        ''予約登録のリスト項目
        Private myRunSettingColumn As CListColumnCollection
        ''' <summary>
        ''' This is the start-running label used alongside the run-setting columns.
        ''' </summary>
        Private myStartRunning As String

        ''管理者情報の編集中フラグ（RunSettingのエラー表示に使用するため、独自に追加）
        Private myAdminSettingEdited As Boolean
        ''管理者情報のエラー検知フラグ（RunSettingのエラー表示に使用するため、独自に追加）
        Private myAdminSettingOnError As Boolean
        ''予約登録の表示月（RunSettingのエラー表示に使用するため、独自に追加）
        Private myRunSettingDispYear As Integer
        ''' <summary>
        ''' Both start at 0, which is outside the 1 to 12 month range, until a year and month are
        ''' assigned.
        ''' </summary>
        Private myRunSettingDispMonth As Integer

        ''' <summary>
        ''' These are the three SSL choices for receiving mail over SMTP: off, SSL only, and both.
        ''' </summary>
        Private myMailReceiveSmtp_SslTypeOff As String
        Private myMailReceiveSmtp_SslTypeSslOnly As String
        Private myMailReceiveSmtp_SslTypeSslBoth As String

        ''' <summary>
        ''' This pairs with myPermission to give the deny and allow labels.
        ''' </summary>
        Private myDisapproval As String
        Private myPermission As String

        'MODIF_v2.2 暗号化 Start
        Private myEncodeMessage As String
        ''' <summary>
        ''' This pairs with myEncodeMessage for the encrypted and not-encrypted labels.
        ''' </summary>
        Private myNotEncodeMessage As String
        'LDAPの参照認証
        Private myLimitsMessage As String
        ''' <summary>
        ''' This pairs with myLimitsMessage for the LDAP reference authentication labels.
        ''' </summary>
        Private myNotLimitsMessage As String

        'MODIF_v2.19 Netware,AppleTalkの定期実行フラグ
        Private myModifiedNetware As Boolean
        ''' <summary>
        ''' Both flags start False and change only when assigned. NetWare and AppleTalk each have
        ''' their own flag, so each can be marked modified independently.
        ''' </summary>
        Private myModifiedAppleTalk As Boolean

        'MODIF_v2.16 禁止事項
        Private myProhibition As String

#End Region

        ''' <summary>
        ''' The leading backslash lets this be appended straight to a folder path. For example,
        ''' "C:\Help" &amp; HELP_FILE_NAME gives "C:\Help\AdminToolHelp.chm". A folder path that
        ''' already ends in a backslash would produce a doubled separator.
        ''' </summary>
        Public Const HELP_FILE_NAME As String = "\AdminToolHelp.chm"

        'AddressInfoでユーザー毎宛先登録人数制限を行うための定数追加
        '2006/03/07
        Public Const USERBOX_LIMIT As Integer = 150

        ' ツリーのノードあるいはデータフォーマットを表すIcon配列
        Public IconImageLst As ImageList

    End Class

End Namespace
