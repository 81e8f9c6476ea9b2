' Declares only shared GUI state for the admin tool's parameter screens. This state is integer
' indices for each menu tree item, numbered consecutively from 0 to 60, along with display texts,
' list column layouts, an error list and run-setting calendar state. Because the class is Partial,
' every part of CParameterInfo can see these fields. Outside classes can reach only the Public
' arrays, constants and the image list. Reference-type fields start as Nothing, and Boolean or
' Integer fields start as False or 0, until code assigns them.
Imports DRADEVIO.bt.Util.DataConverter0000.DataConverter
Imports DRADEVIO.TorviLia.MFP.DataObject.BT03.My_DataObject.AddressList.V2_0
Imports DRADEVIO.TorviLia.MFP.DataObject.BT03.My_DataObject.Bt03BoxControl
Imports DRADEVIO.TorviLia.MFP.DataObject.BT03.My_DataObject.CounterManagement
Imports DRADEVIO.TorviLia.MFP.DataObject.BT03.My_DataObject.DeviceManagement.V2_0
Imports DRADEVIO.TorviLia.MFP.DataObject.BT03.My_DataObject.ProgramKeyRegist
Imports DRADEVIO.TorviLia.MFP.DataObject.BT03.My_DataObject.SecurityUserList.V2_0
Imports DRADEVIO.TorviLia.MFP.DataObject.BT03.My_DataObject.MFPNWSetting
Imports DRADEVIO.TorviLia.MFP.DataObject.BT03.PowerSaving
Imports DRADEVIO.TorviLia.MFP.DataObject.BT03.LogPolicy
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.MdiChild.AdminSetting.Common
Imports DRADEVIO.TorviLia.MFP.DataObject.My_DataObject.BT03.LifeEnvironmentSetting

Namespace GUI
#Region " パラメータ定義クラス "
Partial Public Class CParameterInfo
    ''' <summary>
    ''' Public array declared without a size, so it is Nothing until code assigns it or sizes it
    ''' with ReDim; reading its Length before that throws a NullReferenceException.
    ''' </summary>
    Public FunctionStringArray() As String
    ''' <summary>
    ''' Nothing in these declarations keeps the length of this array in step with the other two
    ''' Function arrays beside it.
    ''' </summary>
    Public FunctionValueArray() As CGsMiOpPh10PluginTypes.FunctionTreeNodeType
    ''' <summary>
    ''' Stores references to TreeNode instances, not copies, so changing a node through this array
    ''' changes that same node wherever it is used.
    ''' </summary>
    Public FunctionNodeArray() As TreeNode

    '   *************************************************************************************************
    '   メニュークラス定義
    '   *************************************************************************************************
    '■ デバイス情報メニュークラス定義

    '[ デバイス情報 ]
    Public Const TreeItem_DeviceInfo As Integer = 0

    '[ システム情報 ]
    Public Const TreeItem_SystemInfo As Integer = 1

    '[InOutputDevice_ファンクション] "入出力デバイスファンクション"
    Public Const TreeItem_InOutputDevice_Setting As Integer = 2

    '[ カウンタ情報 ]
    Public Const TreeItem_CounterInfo As Integer = 3

    '- 認証設定 -[ 管理者設定 ]
    Public Const TreeItem_AuthSetting As Integer = 4

    '- トラック設定 -[ 管理者設定 ]
    Public Const TreeItem_TrackSetting As Integer = 5

    '[ ユーザー設定 ]
    Public Const TreeItem_UserSetting As Integer = 6

    '[ アドレス情報 ]
    Public Const TreeItem_AddressInfo As Integer = 7
    ''' <summary>
    ''' Indices continue one apart from TreeItem_AddressInfo = 7, and every TreeItem constant below
    ''' stays consecutive up to 60, so inserting an item means renumbering each later constant.
    ''' </summary>
    Public Const TreeItem_AddressSetting As Integer = 8
    Public Const TreeItem_GroupSetting As Integer = 9
    Public Const TreeItem_ProgramKeySetting As Integer = 10
    Public Const TreeItem_TitleSetting As Integer = 11
    Public Const TreeItem_TextSetting As Integer = 12
    Public Const TreeItem_PrefixSetting As Integer = 13

    '■ BOX メニュークラス定義

    '[ BOX 情報 ]
    Public Const TreeItem_BoxInfo As Integer = 14

    '■ 管理者設定メニュークラス定義

    '- 一般管理者設定 -[ 本体管理者設定 ]
    Public Const TreeItem_AdminSetting As Integer = 15

    '- オンラインサポート -[ 本体管理者設定 ]
    Public Const TreeItem_OnLineSupport As Integer = 16

    '- スキャンとしての設定 -[ 管理者設定 ]
    Public Const TreeItem_Scan As Integer = 17

    '- FAXとしての設定 -[ 管理者設定 ]
    Public Const TreeItem_FaxRoot As Integer = 18
    Public Const TreeItem_FaxMultiLine As Integer = 19  '複数ラインへの同時通信

    '■ セキュリティメニュークラス定義

    '- セキュリティ -[ 本体管理者設定 ]
    Public Const TreeItem_SecurityRoot As Integer = 20

    '「省電力機能」の表示

    Public Const TreeItem_PowerManageRoot As Integer = 21
    ''' <summary>
    ''' The three power-saving entries take 22 to 24, directly after TreeItem_PowerManageRoot = 21.
    ''' </summary>
    Public Const TreeItem_SleepSetting As Integer = 22                '「スリープ設定」
    Public Const TreeItem_WeeklySetting As Integer = 23               '「週間設定」
    Public Const TreeItem_OperatingDaySetting As Integer = 24        '「営業日設定」


    '- ネットワーク -[ 本体管理者設定 ]
    Public Const TreeItem_NetworkRoot As Integer = 25

    Public Const TreeItem_Dns As Integer = 26
    Public Const TreeItem_Raw As Integer = 27

    ''' <summary>
    ''' The filter root at 28 is followed by its accept entry at 29 and its reject entry at 30.
    ''' </summary>
    Public Const TreeItem_IpFilterRoot As Integer = 28
    Public Const TreeItem_IpFilterAdmission As Integer = 29     '受容
    Public Const TreeItem_IpFilterRejection As Integer = 30     '拒否

    Public Const TreeItem_NetWare As Integer = 31
    Public Const TreeItem_Ipp As Integer = 32
    Public Const TreeItem_Ftp As Integer = 33
    Public Const TreeItem_Snmp As Integer = 34
    Public Const TreeItem_Smb As Integer = 35
    Public Const TreeItem_AppleTalk As Integer = 36
    Public Const TreeItem_Bonjour As Integer = 37
    Public Const TreeItem_Ldap As Integer = 38
    ''' <summary>
    ''' LDAP servers 1 to 5 take 39 to 43, so server n has index TreeItem_LdapServer1 + n - 1; for
    ''' server 3 that is 39 + 3 - 1 = 41, the value of TreeItem_LdapServer3.
    ''' </summary>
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
    Public Const TreeItem_NetworkFaxSetting As Integer = 49     'ネットワークＦＡＸ
    Public Const TreeItem_SmimeSetting As Integer = 50          'Ｓ／ＭＩＭＥ設定

    'マックスライン
    Public Const TreeItem_EmailSmtpSetting As Integer = 51        '詳細設定
    Public Const TreeItem_ReferenceGroupSetting As Integer = 52   '照会グループ

    ' ＩＰＶ６アドレス機能
    Public Const TreeItem_IpV6AddressSetting As Integer = 53
    Public Const TreeItem_IpSecSetting As Integer = 54          'IPsec

    'WebDAV
    Public Const TreeItem_WebDavServerSetting As Integer = 55   'WebDavサーバー設定
    Public Const TreeItem_WebDavSetting As Integer = 56         'WebDav設定

    'Web Service
    Public Const TreeItem_WebServiceSetting As Integer = 57 'Web Serviceの設定
    Public Const TreeItem_PrintServiceSetting As Integer = 58   'Print Service
    Public Const TreeItem_ScanServiceSetting As Integer = 59    'Scan Service

    ''' <summary>
    ''' Highest TreeItem index is 60; since indices start at 0 there are 61 items, so an array with
    ''' one entry per item needs an upper bound of 60 in VB.
    ''' </summary>
    Public Const TreeItem_AuthDeviceInfo As Integer = 60 'ReadOnly認証デバイス情報

    ''' <summary>
    ''' As a Const, this text is copied into any assembly that uses it, so changing it requires
    ''' rebuilding those callers.
    ''' </summary>
    Public Const NO_SETTING As String = "NoSetting"
    ''' <summary>
    ''' Private, so only code of this class can use the width of 22.
    ''' </summary>
    Private Const SCROLLBAR_WIDTH As Integer = 22


    ''' <summary>
    ''' Written with its full namespace because none of the Imports at the top covers
    ''' DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.
    ''' </summary>
    Private myDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
#Region "GUI関連変数定義"
    Private myMessageBoxTitle As String
    Private myDataFolderPath As String
    Private myHelpFolderPath As String

    Private mySelectedFunction As CGsMiOpPh10PluginTypes.FunctionTreeNodeType
    ''' <summary>
    ''' Array of views typed as MdiChild.AbstractMfpView, which resolves inside the GUI namespace;
    ''' it is Nothing until sized.
    ''' </summary>
    Private myAbstractMfpView() As MdiChild.AbstractMfpView
    Private myFDeviceView As Main.FDeviceView
    'ＧＵＩ関係変数の定義用部品。
    Private myLoadButton As Button
    Private myWriteButton As Button

    ''' <summary>
    ''' Flag arrays; once sized with ReDim or New, every element starts False, so no node counts as
    ''' in error or edited until code sets it.
    ''' </summary>
    Private myIsErrorNode() As Boolean
    Private myIsEditedNode() As Boolean

    '[Admin設定]機能
    Private myEditModeString() As String
    Private mySendModeString() As String
    Private mySendGroupString() As String
    Private myTargetModelString() As String
    Private mySearchKey() As String


    '[アドレス帳]機能
    Private myWellUse As String             '「使用する」
    Private myServerType() As String        'サーバ動作モード設定


    ''' <summary>
    ''' From here on, the display texts are plain String fields with no initializer, so each is
    ''' Nothing until assigned; the trailing comments show the wording each holds.
    ''' </summary>
    Private myEnabledMessage As String      '「有効」
    Private myDisabledMessage As String     '「無効」
    Private myOnMessage As String           '「On」
    Private myOffMessage As String          '「Off」

    Private myBwPrint As String             '白黒：Ｋ
    Private myColorPrint As String          'カラー:Ｃｍｙｋ

    Private myEnableCopy As String          '「コピー可」
    Private myEnableScan As String          '「スキャン可」
    Private myEnableFaxSend As String       '「ＦＡＸ送信可」
    Private myEnableBox As String           '「ＢＯＸ設定可」
    Private myEnablePrint As String         '「プリント設定可」
    Private myEnablePrintSend As String     '「プリント送信設定可」
    Private myColorSend As String           '「カラー送信設定可」
    Private myFunctionEnabled As String     '「機能制限する」
    Private myEnableScanToUSB As String

    Private myEnableAddressManualInput As String        'Address Limit Control

    Private myBoxAttributePublic As String          '「公開」
    Private myBoxAttributePrivate As String         '「非公開」
    Private myBoxAttributePrivateAndPublic As String '「非公開＆公開」
    Private myBoxAttributeAllAttribute As String    '「すべて」
    Private myBoxAttributeGroup As String          '「グループ」
    Private myBoxAttributeGroupAndPublic As String '「グループ＆公開」
    Private myBoxAttributeGroupAndPrivate As String '「グループ＆非公開」

    Private myBoxTypeUser As String             '「ユーザー」
    Private myBoxTypeRelay As String            '「中継」
    Private myBoxTypeBulletinBoard As String    '「掲示板」


    Private myAllEnabled As String              '「すべて可」
    Private myTotalLimit As String              '「合計カウント制限」
    Private myBwLimit As String          '「白黒カウント制限」
    Private myColorLimit As String          '「カラーカウント制限」
    Private myNoLimitSetting As String          '「制限なし」
    Private myNoSetting As String             '「設定無し」

    Private myManageOn As String             '「独自管理」
    Private myManageOff As String          '「オフィス・税務管理」

    Private myFunctionOn As String          '「オン」
    Private myFunctionOff As String          '「オフ」

    Private myFunctionAuto As String        '「自動」
    Private myFunctionSetting As String     '「設定する」
    Private myFunctionNoSetting As String   '「設定しない」

    Private myConnectEnabled As String          '「接続します」
    Private myConnectDisabled As String         '「接続しません」
    Private myDoUseMessage As String             '「使用する」
    Private myDoNotUseMessage As String          '「使用しない」
    Private myEnablePassword As String            '「設定する」
    Private myDisablePassword As String         '「設定しない」

    Private myBookCopyTypeNameBook As String        '「ブック原稿」
    Private myBookCopyTypeNameDivide As String        '「分割原稿」
    Private myBookCopyTypeNameFront As String        '「表紙あり」
    Private myBookCopyTypeNameFrontRear As String        '「表紙・裏表紙あり」

    Private myBookCopyBindNameRight As String       '「ブック原稿 右とじ」
    Private myBookCopyBindNameLeft As String        '「ブック原稿 左とじ」

    Private myPageCopyBindNameRight As String       '「片面原稿 右とじ」
    Private myPageCopyBindNameLeft As String        '「片面原稿 左とじ」

    Private myBindDirectionNameTop As String        '「上とじ」
    Private myBindDirectionNameRight As String      '「右とじ」
    Private myBindDirectionNameLeft As String       '「左とじ」
    Private myBindDirectionNameTopBottom As String  '「上下とじ」
    Private myBindDirectionNameLeftRight As String  '「左右とじ」

    Private myDirectionNameTop As String            '「上」
    Private myDirectionNameRight As String          '「右」
    Private myDirectionNameLeft As String           '「左」
    Private myDirectionNameBottom As String         '「下」

    Private myPerPage As String                     '「１ページごと」
    Private myAllPage As String
    Private myBothSide As String                    '「両面」
    Private myOneSide As String                     '「片面」
    Private myCoverDuplex As String                 '「表紙を両面にする」
    Private mySpecialOriginMixed As String          '「特殊混載原稿」
    Private mySpecialOriginNone As String           '「なし」

    Private myFindKeyWord As String
    Private myErrorResource As String
    Private myEditedResource As String
#End Region 'GUI関連変数定義


#Region "CListView用 ListColumn"
    ''' <summary>
    ''' Column layouts for CListView lists; each is Nothing until a collection is created and
    ''' assigned to it.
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
    Private myDeviceBasicInfoColumn As MainControl.CListView.CListColumnCollection
    Private myDeviceLastAccessInfoColumn As MainControl.CListView.CListColumnCollection
    Private myDeviceStatusInfoColumn As MainControl.CListView.CListColumnCollection
    Private myDeviceOptionInfoColumn As MainControl.CListView.CListColumnCollection
    Private myDeviceFWVersionInfoColumn As MainControl.CListView.CListColumnCollection
    Private myDeviceCounterInfoColumn As MainControl.CListView.CListColumnCollection
    Private myFingerVeinColumn As MainControl.CListView.CListColumnCollection
    ''' <summary>
    ''' CListView here resolves through the Imports of the MainControl namespace, so it names the
    ''' same type as MainControl.CListView in the fields above.
    ''' </summary>
    Private myDomainNameListColumn As CListView.CListColumnCollection
#End Region

#Region "エラーリスト"
    ''' <summary>
    ''' Holds admin-setting errors as a CErrorItemCollection from the ErrorList namespace; it is
    ''' Nothing until created.
    ''' </summary>
    Private myAdminErrorList As ErrorList.CErrorItemCollection
#End Region

#Region "実行設定カレンダーに表示するための情報を保持する配列"
    ''' <summary>
    ''' Weekday names for the run-setting calendar; the array has no size until it is assigned.
    ''' </summary>
    Private myWeekDayName() As String

#End Region

#Region "実行設定カレンダー関連の変数"
    Private myRunSettingColumn As MainControl.CListView.CListColumnCollection
    Private myStartRunning As String
    ''' <summary>
    ''' Both flags start False, so a new instance reports no edits and no errors until code sets
    ''' them.
    ''' </summary>
    Private myAdminSettingEdited As Boolean      '管理者設定に置いてデータが書き換わった時に変化
    Private myAdminSettingOnError As Boolean     '管理者設定に置いてエラーが発生した時に変化
    ''' <summary>
    ''' Year and month start at 0, a value no calendar month uses because months run 1 to 12, until
    ''' code assigns them.
    ''' </summary>
    Private myRunSettingDispYear As Integer
    Private myRunSettingDispMonth As Integer
#End Region

#Region "「メール受信(SMTP受信)」の「セキュア接続」"
    ''' <summary>
    ''' Three texts for the SMTP receive secure-connection choice: off, SSL only, and both.
    ''' </summary>
    Private myMailReceiveSmtp_SslTypeOff As String
    Private myMailReceiveSmtp_SslTypeSslOnly As String
    Private myMailReceiveSmtp_SslTypeSslBoth As String
#End Region

    Private myDisapproval As String      '「不許可」
    Private myPermission As String       '「許可」

    Private myEncodeMessage As String          ' 文字コード（コードなし）
    Private myNotEncodeMessage As String       ' 文字コード（コードS－JIS）

    ''' <summary>
    ''' Change flags for the NetWare and AppleTalk settings; each is False until set.
    ''' </summary>
    Private myModifiedNetware As Boolean    'ネットウェア変更フラグ
    Private myModifiedAppleTalk As Boolean    'アップルトーク変更フラグ

    ''' <summary>
    ''' Begins with a backslash so it can be appended straight to a folder path with no separator;
    ''' "C:\Help" &amp; HELP_FILE_NAME gives "C:\Help\AdminToolHelp.chm".
    ''' </summary>
    Public Const HELP_FILE_NAME As String = "\AdminToolHelp.chm"
    ''' <summary>
    ''' Public field rather than a property, so any code can read or replace the ImageList; it is
    ''' Nothing until assigned.
    ''' </summary>
    Public IconImageLst As ImageList
    ''' <summary>
    ''' The value 150 is compiled into each assembly that reads this Const, so changing it requires
    ''' rebuilding those assemblies.
    ''' </summary>
    Public Const USERBOX_LIMIT As Integer = 150
    ''' <summary>
    ''' False until set.
    ''' </summary>
    Private myIsPrinter As Boolean
End Class
#End Region
End Namespace
