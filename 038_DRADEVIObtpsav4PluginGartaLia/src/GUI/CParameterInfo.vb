' Declares the fields and constants of the CParameterInfo partial class in the GUI namespace, with
' no methods. It holds 64 integer constants numbering the admin-function tree items, public arrays
' for function names, values and tree nodes, and private fields for display strings, list-view
' column sets, an error list, edit flags, MFP views, the device view and two buttons. Because the
' class is Partial, each Private member here is visible to its other parts. Fields without an
' initializer or bound start as Nothing, False or 0, while a bounded array such as
' myEditModeString(6) is allocated at construction with seven slots, indices 0 to 6. With Option
' Explicit and Option Strict on, undeclared variables, implicit narrowing conversions and late
' binding are compile errors.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AdminSetting.Common.ErrorList

Namespace GUI
    Partial Public Class CParameterInfo


        ''' <summary>
        ''' FunctionStringArray
        ''' </summary>
        Public FunctionStringArray As String()

        ''' <summary>
        ''' FunctionValueArray
        ''' </summary>
        Public FunctionValueArray As CGartaLiaTypes.FunctionTreeNodeType()

        ''' <summary>
        ''' TreeViewのFunctionTreeNode
        ''' </summary>
        Public FunctionNodeArray As TreeNode()

#Region "Admin Func Const"
        ''' <summary>
        ''' Admin Function子画面表示用TreeItem定数
        ''' </summary>
        Public Const TreeItem_DeviceInfo As Integer = 0
        ''' <summary>
        ''' The TreeItem_ values rise by one from 0 at TreeItem_DeviceInfo to 63 at
        ''' TreeItem_BoxSetting, with no gap and no repeat, so there are 64 items and an array sized
        ''' TreeItem_BoxSetting + 1 has one slot per item; inserting a constant in the middle means
        ''' renumbering every later one to keep that run unbroken.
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
        Public Const TreeItem_SecurityRoot As Integer = 20
        Public Const TreeItem_PowerManageRoot As Integer = 21
        Public Const TreeItem_SleepSetting As Integer = 22
        Public Const TreeItem_WeeklySetting As Integer = 23
        Public Const TreeItem_OperatingDaySetting As Integer = 24
        Public Const TreeItem_NetworkRoot As Integer = 25
        Public Const TreeItem_Dns As Integer = 26
        Public Const TreeItem_Raw As Integer = 27
        ''' <summary>
        ''' TreeItem_IpFilterRoot (28) is directly followed by TreeItem_IpFilterAdmission (29) and
        ''' TreeItem_IpFilterRejection (30), so the three occupy the consecutive range 28 to 30.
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
        ''' <summary>
        ''' TreeItem_LdapServer1 to TreeItem_LdapServer5 are consecutive (39 to 43), so server n is
        ''' TreeItem_LdapServer1 + n - 1; for example, server 3 gives 39 + 2 = 41, which is
        ''' TreeItem_LdapServer3.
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
        Public Const TreeItem_NetworkFaxSetting As Integer = 49
        Public Const TreeItem_SmimeSetting As Integer = 50
        ''' <summary>
        ''' TreeItem_EmailSmtpSetting (51) is a different item from TreeItem_EMailSmtp (44); Visual
        ''' Basic names are case-insensitive, so these two coexist only because this one adds
        ''' "Setting", not because of the capital M.
        ''' </summary>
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
        ''' 63 is the highest TreeItem_ value; a new item appended after it would take 64.
        ''' </summary>
        Public Const TreeItem_BoxSetting As Integer = 63

#End Region

        ''' <summary>
        ''' Being a Public Const, this is read as CParameterInfo.NO_SETTING without an instance, and
        ''' its fixed text is separate from the myNoSetting field below, which has no initializer
        ''' and so starts as Nothing.
        ''' </summary>
        Public Const NO_SETTING As String = "NoSetting"
        ''' <summary>
        ''' Private, but still reachable from every partial part of CParameterInfo; as a Const its
        ''' value is substituted at compile time and cannot change at run time.
        ''' </summary>
        Private Const SCROLLBAR_WIDTH As Integer = 22

        ''' <summary>
        ''' DeviceManagerとの通信用構造体
        ''' </summary>
        Private myDeviceManagementInfo As CDeviceManagementInfo

        ''' <summary>
        ''' メッセージボックスに表示するタイトル
        ''' </summary>
        Private myMessageBoxTitle As String

        ''' <summary>
        ''' Dataフォルダへの絶対パス(最後は"\"で終わる)
        ''' </summary>
        Private myDataFolderPath As String

        ''' <summary>
        ''' Helpフォルダへの絶対パス(最後は"\"で終わる)
        ''' </summary>
        Private myHelpFolderPath As String

        ''' <summary>
        ''' OMによって選択されたメニュー名 
        ''' </summary>
        Private mySelectedFunction As CGartaLiaTypes.FunctionTreeNodeType

        ''' <summary>
        ''' MFP情報を表示する各View
        ''' </summary>
        Private myAbstractMfpView() As MdiChild.AbstractMfpView

        ''' <summary>
        ''' Device View
        ''' </summary>
        Private myFDeviceView As Main.FDeviceView

        ''' <summary>
        ''' 追加用ボタン
        ''' </summary>
        Private myLoadButton As Button

        ''' <summary>
        ''' 書き込み用ボタン
        ''' </summary>
        Private myWriteButton As Button

        ''' <summary>
        ''' 編集モードの文字列
        ''' </summary>
        Private myEditModeString(6) As String

        ''' <summary>
        ''' 送信モードの文字列
        ''' </summary>
        Private mySendModeString(13) As String

        ''' <summary>
        ''' 送信宛先種別の文字列
        ''' </summary>
        Private mySendGroupString(2) As String

        ''' <summary>
        ''' 機種名の文字列
        ''' </summary>
        Private myTargetModelString(1) As String

        ''' <summary>
        ''' ユーザー情報、アドレス情報で使用する検索KEYの文字列
        ''' </summary>
        Private mySearchKey(20) As String

        ''' <summary>
        ''' 送信構成色の文字列
        ''' </summary>
        Private myWellUse As String

        ''' <summary>
        ''' Serverタイプの文字列
        ''' </summary>
        Private myServerType(5) As String

        ''' <summary>
        ''' 有効・無効の文字列(TrackSetting/FaxSetting用)
        ''' </summary>
        Private myEnabledMessage As String
        ''' <summary>
        ''' Pairs with myEnabledMessage. Like every uninitialised String here it is Nothing until
        ''' assigned, so the &amp; operator treats it as an empty string, but calling a String
        ''' method on it throws NullReferenceException.
        ''' </summary>
        Private myDisabledMessage As String

        ''' <summary>
        ''' On・Offの文字列
        ''' </summary>
        Private myOnMessage As String
        ''' <summary>
        ''' myOffMessage pairs with myOnMessage and is a separate field from the myManageOff and
        ''' myFunctionOff fields declared below.
        ''' </summary>
        Private myOffMessage As String

        ''' <summary>
        ''' 印刷権限用
        ''' </summary>
        Private myBwPrint As String
        ''' <summary>
        ''' myColorPrint through myEnableAddressManualInput share the summary on myBwPrint; each is
        ''' a separate String field rather than an array slot, so a new permission text needs its
        ''' own declaration.
        ''' </summary>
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
        ''' Box情報用
        ''' </summary>
        Private myBoxAttributePublic As String
        ''' <summary>
        ''' With myBoxAttributePublic, the seven myBoxAttribute fields cover Public, Private,
        ''' PrivateAndPublic, AllAttribute, Group, GroupAndPublic and GroupAndPrivate.
        ''' </summary>
        Private myBoxAttributePrivate As String
        Private myBoxAttributePrivateAndPublic As String
        Private myBoxAttributeAllAttribute As String
        Private myBoxAttributeGroup As String
        Private myBoxAttributeGroupAndPublic As String
        Private myBoxAttributeGroupAndPrivate As String
        ''' <summary>
        ''' The three myBoxType fields (User, Relay, BulletinBoard) are kept apart from the seven
        ''' attribute strings above.
        ''' </summary>
        Private myBoxTypeUser As String
        Private myBoxTypeRelay As String
        Private myBoxTypeBulletinBoard As String


        ''' <summary>
        ''' 表示回数カウンタの項目
        ''' </summary>
        Private myAllEnabled As String
        ''' <summary>
        ''' Together with myAllEnabled, these give five counter-limit texts: all enabled, total,
        ''' black-and-white, colour and no limit.
        ''' </summary>
        Private myTotalLimit As String
        Private myBwLimit As String
        Private myColorLimit As String
        Private myNoLimitSetting As String

        ''' <summary>
        ''' その他の共通
        ''' </summary>
        Private myNoSetting As String
        ''' <summary>
        ''' The myNoSetting field is not tied to the NO_SETTING constant; the compiler treats them
        ''' as unrelated members, so assigning one never changes the other.
        ''' </summary>
        Private myManageOn As String
        Private myManageOff As String
        Private myFunctionOn As String
        Private myFunctionOff As String
        Private myFunctionFaxOnly As String
        Private myFunctionAuto As String
        Private myFunctionSetting As String
        Private myFunctionNoSetting As String
        Private myConnectEnabled As String
        Private myConnectDisabled As String
        Private myDoUseMessage As String
        Private myDoNotUseMessage As String

        ''' <summary>
        ''' パスワード有りかどうか
        ''' </summary>
        Private myEnablePassword As String
        ''' <summary>
        ''' Pairs with myEnablePassword; both begin as Nothing.
        ''' </summary>
        Private myDisablePassword As String

        ''' <summary>
        ''' 複写関連（本、分割、片面、両面、左綴じ、右綴じ、上下綴じ、左右綴じ、上、右、下、左）
        ''' </summary>
        Private myBookCopyTypeNameBook As String
        ''' <summary>
        ''' From myBookCopyTypeNameBook to myDirectionNameBottom there are 17 strings: four copy
        ''' types, four bind names (book and page, right and left), five bind directions including
        ''' TopBottom and LeftRight, and four plain directions.
        ''' </summary>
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

        ''' <summary>
        ''' FAX（１件毎印刷、全件印刷、送信前出力）
        ''' </summary>
        Private myPerPage As String
        ''' <summary>
        ''' From myPerPage to mySpecialOriginNone there are ten FAX-related strings.
        ''' </summary>
        Private myAllPage As String
        Private mySeparationPage As String
        Private myAttachAll As String
        Private myAttachOnebyOne As String
        Private myBothSide As String
        Private myOneSide As String
        Private myCoverDuplex As String
        Private mySpecialOriginMixed As String
        Private mySpecialOriginNone As String

        ''' <summary>
        ''' myErrorResource and myEditedResource have no summary, are Strings and start as Nothing.
        ''' </summary>
        Private myErrorResource As String
        Private myEditedResource As String

#Region "Column Info"
        ''' <summary>
        ''' Track Setting用カラム
        ''' </summary>
        Private myTrackListColumn As CListView.CListColumnCollection

        ''' <summary>
        ''' UserSetting用カラム
        ''' </summary>
        Private myUserListColumn As CListView.CListColumnCollection

        ''' <summary>
        ''' アドレスリスト(個人名) ListView Column 
        ''' </summary>
        Private myAbbrListColumn As CListView.CListColumnCollection

        ''' <summary>
        ''' アドレスリスト(グループ) ListView Column
        ''' </summary>
        Private myGroupAbbrListColumn As CListView.CListColumnCollection

        ''' <summary>
        ''' プログラムキーの登録設定     
        ''' </summary>
        Private myProgramKeyListColumn As CListView.CListColumnCollection

        ''' <summary>
        ''' タイトル・本文の接頭語・接尾語登録  
        ''' </summary>
        Private myPrefixSuffixListColumn As CListView.CListColumnCollection

        ''' <summary>
        ''' 件名の登録設定     
        ''' </summary>
        Private mySubjectListColumn As CListView.CListColumnCollection

        ''' <summary>
        ''' 本文の登録設定       
        ''' </summary>
        Private myContentListColumn As CListView.CListColumnCollection

        ''' <summary>
        ''' Boxリスト	      
        ''' </summary>
        Private myBoxListColumn As CListView.CListColumnCollection

        ''' <summary>
        ''' DeviceInformation基本情報用 ListView Column 
        ''' </summary>
        Private myDeviceBasicInfoColumn As CListView.CListColumnCollection

        ''' <summary>
        ''' DeviceInformation管理装置情報用 ListView Column
        ''' </summary>
        Private myDeviceLastAccessInfoColumn As CListView.CListColumnCollection

        ''' <summary>
        ''' DeviceInformation状態情報用 ListView Column 
        ''' </summary>
        Private myDeviceStatusInfoColumn As CListView.CListColumnCollection

        ''' <summary>
        ''' DeviceInformation付加機能情報用 ListView Column 
        ''' </summary>
        Private myDeviceOptionInfoColumn As CListView.CListColumnCollection

        ''' <summary>
        ''' DeviceInformationFW Version情報用 ListView Column 
        ''' </summary>
        Private myDeviceFWVersionInfoColumn As CListView.CListColumnCollection

        ''' <summary>
        ''' DeviceInformationカウンタ情報用 ListView Column 
        ''' </summary>
        Private myDeviceCounterInfoColumn As CListView.CListColumnCollection

#End Region

        ''' <summary>
        ''' Placed outside the Column Info region. Regions only control folding in the editor, so
        ''' this placement changes nothing at compile time or run time.
        ''' </summary>
        Private myFingerVeinColumn As CListView.CListColumnCollection

#Region "Domain Name Info"
        ''' <summary>
        ''' Domain Name List
        ''' </summary>
        Private myDomainNameListColumn As CListView.CListColumnCollection

#End Region
#Region "Page Name"
        ''' <summary>
        ''' Like the other CListView.CListColumnCollection fields, this reference is Nothing until
        ''' an instance is assigned, so members accessed through it before then throw
        ''' NullReferenceException.
        ''' </summary>
        Private myPageNameListColumn As CListView.CListColumnCollection
#End Region

#Region "Prohibition Setting"
        ''' <summary>
        ''' Column set for the prohibition list. It has the same Nothing-until-assigned rule as
        ''' myPageNameListColumn.
        ''' </summary>
        Private myProhibitionListColumn As CListView.CListColumnCollection
#End Region
        ''' <summary>
        ''' アドミン装置情報書き込み結果一覧表示用 ErrorList
        ''' </summary>
        Private myAdminErrorList As CErrorItemCollection

        ''' <summary>
        ''' 曜日ボックスの文字列を入れる変数
        ''' </summary>
        Private myWeekDayName(6) As String
        ''' <summary>
        ''' No summary; a column collection reference that starts as Nothing.
        ''' </summary>
        Private myRunSettingColumn As CListView.CListColumnCollection

        ''' <summary>
        ''' デフォルトテキスト用文字列
        ''' </summary>
        Private myStartRunning As String

        ''' <summary>
        ''' myAdminSettingEdited and myAdminSettingOnError are independent Booleans that both start
        ''' as False, so either can be True without the other.
        ''' </summary>
        Private myAdminSettingEdited As Boolean
        ''' <summary>
        ''' Starts as False at construction, like myAdminSettingEdited.
        ''' </summary>
        Private myAdminSettingOnError As Boolean

        ''' <summary>
        ''' 運用管理設定画面起動時_初期表示年
        ''' </summary>
        Private myRunSettingDispYear As Integer

        ''' <summary>
        ''' 運用管理設定画面起動時_初期表示月
        ''' </summary>
        Private myRunSettingDispMonth As Integer

        ''' <summary>
        ''' Device情報1,2,3のどれを選択したかを保存するフラグ
        ''' </summary>
        Private myIsSelectSsfc As Boolean

#Region "Ph3.0 Setting Mfp Info"

        ''' <summary>
        ''' ＳＳＬ暗号化通信　SSLのどちらか、またはSSLのみ、もしくはSSLクライアント認証も行うの文字列を入れる変数
        ''' </summary>
        Private myMailReceiveSmtp_SslTypeOff As String
        ''' <summary>
        ''' With myMailReceiveSmtp_SslTypeOff, three strings: off, SSL only and SSL both.
        ''' </summary>
        Private myMailReceiveSmtp_SslTypeSslOnly As String
        ''' <summary>
        ''' Last of the three SSL type strings; it begins as Nothing like the other two.
        ''' </summary>
        Private myMailReceiveSmtp_SslTypeSslBoth As String

#Region "Prepail Setting"

        ''' <summary>
        ''' プリペイド設定情報 否認
        ''' </summary>
        Private myDisapproval As String

        ''' <summary>
        ''' プリペイド設定情報 許可　
        ''' </summary>
        Private myPermission As String

#End Region
#Region "Address Info"
        ''' <summary>
        ''' 暗号化
        ''' </summary>
        Private myEncodeMessage As String

        ''' <summary>
        ''' 暗号化しない
        ''' </summary>
        Private myNotEncodeMessage As String

        ''' <summary>
        ''' 制限あり
        ''' </summary>
        Private myLimitsMessage As String

        ''' <summary>
        ''' 制限なし
        ''' </summary>
        Private myNotLimitsMessage As String
#End Region
#End Region

#Region "Ph3.0 Admin Create Str"
        ''' <summary>
        ''' myModifiedNetware and myModifiedAppleTalk are Booleans that start as False at
        ''' construction.
        ''' </summary>
        Private myModifiedNetware As Boolean
        Private myModifiedAppleTalk As Boolean

        ''' <summary>
        ''' Dpnuのような抑止の文字列
        ''' </summary>
        Private myProhibition As String

#End Region
#Region "Helpのプロパティ"
        ''' <summary>
        ''' Public Const, readable without an instance; its text begins with a backslash.
        ''' </summary>
        Public Const HELP_FILE_NAME As String = "\AdminToolHelp.chm"
        ''' <summary>
        ''' A public field rather than a property, so any caller can replace the ImageList reference
        ''' directly; it starts as Nothing.
        ''' </summary>
        Public IconImageLst As ImageList
#End Region

        ''' <summary>
        ''' myStop and myNonStop are a pair of Strings that both start as Nothing.
        ''' </summary>
        Private myStop As String
        Private myNonStop As String

#Region "PageName Member変数"
        ''' <summary>
        ''' Public Const with value 150. Const values are copied into the referencing code when it
        ''' is compiled, so a change here reaches code in other assemblies only when that code is
        ''' rebuilt.
        ''' </summary>
        Public Const USERBOX_LIMIT As Integer = 150
#End Region

#Region "新Dpnuの機種であるかどうかを判断するためのOID"
        ''' <summary>
        ''' Shared, so a single array is built once for the type and used by all instances. It holds
        ''' 20 dotted SNMP object-identifier strings: five model numbers (44, 45, 48, 51, 52), each
        ''' with a .2 and a .3 ending, repeated under two branches that differ at the ninth arc
        ''' (1.1.1 against 1.2.1).
        ''' </summary>
        Private Shared mySysOidTblIsDonau() As String =
            {
                "1.3.6.1.4.1.18334.1.1.1.2.1.44.2", "1.3.6.1.4.1.18334.1.1.1.2.1.44.3",
                "1.3.6.1.4.1.18334.1.1.1.2.1.45.2", "1.3.6.1.4.1.18334.1.1.1.2.1.45.3",
                "1.3.6.1.4.1.18334.1.1.1.2.1.48.2", "1.3.6.1.4.1.18334.1.1.1.2.1.48.3",
                "1.3.6.1.4.1.18334.1.1.1.2.1.51.2", "1.3.6.1.4.1.18334.1.1.1.2.1.51.3",
                "1.3.6.1.4.1.18334.1.1.1.2.1.52.2", "1.3.6.1.4.1.18334.1.1.1.2.1.52.3",
                "1.3.6.1.4.1.18334.1.2.1.2.1.44.2", "1.3.6.1.4.1.18334.1.2.1.2.1.44.3",
                "1.3.6.1.4.1.18334.1.2.1.2.1.45.2", "1.3.6.1.4.1.18334.1.2.1.2.1.45.3",
                "1.3.6.1.4.1.18334.1.2.1.2.1.48.2", "1.3.6.1.4.1.18334.1.2.1.2.1.48.3",
                "1.3.6.1.4.1.18334.1.2.1.2.1.51.2", "1.3.6.1.4.1.18334.1.2.1.2.1.51.3",
                "1.3.6.1.4.1.18334.1.2.1.2.1.52.2", "1.3.6.1.4.1.18334.1.2.1.2.1.52.3"
            }
#End Region
    End Class
End Namespace
