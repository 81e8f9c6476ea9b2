' Declares the shared state of the CParameterInfo partial class, which other parts of the same
' class use, since a partial class merges all its parts into one type. The declarations fall into
' four groups: public integer constants numbering tree items, public arrays for the function tree,
' private String fields holding display texts grouped by topic, and private fields for views,
' buttons, list-column collections, the error list and edit and calendar state. No method or
' initializer appears here, so each field starts at its language default (Nothing for strings,
' arrays and objects, False for Booleans, zero for integers) until some code assigns it.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl

Namespace GUI

	Partial Public Class CParameterInfo

#Region "定数"
		''' <summary>
		''' Unlike the private myNoSetting field, this text is fixed at compile time and visible
		''' outside the class, so comparing against it never depends on any assignment having run
		''' first.
		''' </summary>
		Public Const NO_SETTING As String = "NoSetting"
		''' <summary>
		''' The 60 tree-item constants run from 0 to 59 in declaration order with no gaps or
		''' repeats. A new entry should take 60 so every value stays distinct, and renumbering an
		''' existing name changes what any stored or compared value of that name means.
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
		Public Const TreeItem_FaxMultiLine As Integer = 19
		Public Const TreeItem_SecurityRoot As Integer = 20
		Public Const TreeItem_PowerManageRoot As Integer = 21
		Public Const TreeItem_SleepSetting As Integer = 22
		Public Const TreeItem_WeeklySetting As Integer = 23
		Public Const TreeItem_OperatingDaySetting As Integer = 24
		Public Const TreeItem_NetworkRoot As Integer = 25
		Public Const TreeItem_Dns As Integer = 26
		Public Const TreeItem_Raw As Integer = 27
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
#End Region

		' スクロールバーの幅
		Private Const SCROLLBAR_WIDTH As Integer = 22

#Region "public変数"
		Public FunctionStringArray As String() '配列にしないとコンストラクタの初期化処理で表示されなくなる。
		''' <summary>
		''' Nothing here ties the lengths of the three public function arrays together. Any code
		''' that pairs them by index has to size them alike itself; for example, 5 strings with 4
		''' nodes would leave the fifth string without a partner.
		''' </summary>
		Public FunctionValueArray As CiOpPh10PluginTypes.FunctionTreeNodeType()
		Public FunctionNodeArray As TreeNode()
#End Region

#Region "private変数"
		''' <summary>
		''' This field is typed from the v2 InterfaceDefine namespace, while the column and
		''' error-list fields below use v4 types, so assignments to it must supply the v2 class.
		''' </summary>
		Private myDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
		Private myMessageBoxTitle As String
		Private myDataFolderPath As String
		Private myHelpFolderPath As String
		Private mySelectedFunction As CiOpPh10PluginTypes.FunctionTreeNodeType
		''' <summary>
		''' This is an array of views rather than a single view, and it is Nothing until assigned,
		''' so reading its Length before then throws.
		''' </summary>
		Private myAbstractMfpView As MdiChild.AbstractMfpView()
		Private myFDeviceView As Main.FDeviceView
		Private myLoadButton As System.Windows.Forms.Button
		Private myWriteButton As System.Windows.Forms.Button
		' #1046 20140517 Start
		Private myWellUse As String
		''' <summary>
		''' From here the String fields hold texts grouped by topic, and each is Nothing until
		''' assigned. In Visual Basic, joining an unassigned one with &amp; treats it as an empty
		''' string, but calling a method on it such as Length throws.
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
		''' These limit texts are distinct from the NO_SETTING constant: myNoSetting is a variable,
		''' so its content depends on what was last assigned to it.
		''' </summary>
		Private myAllEnabled As String
		Private myTotalLimit As String
		Private myBwLimit As String
		Private myColorLimit As String
		Private myNoLimitSetting As String
		Private myNoSetting As String

		' 電力管理
		Private myManageOn As String
		''' <summary>
		''' Each on and off text in the power-management group is a separate field, so setting one
		''' never fills its counterpart.
		''' </summary>
		Private myManageOff As String
		Private myFunctionOn As String
		Private myFunctionOff As String
		Private myFunctionAuto As String
		Private myFunctionSetting As String
		Private myFunctionNoSetting As String
		Private myConnectEnabled As String
		Private myConnectDisabled As String

		' USBメモリー
		Private myDoUseMessage As String
		Private myDoNotUseMessage As String
		Private myEnablePassword As String
		Private myDisablePassword As String

		' 製本
		Private myBookCopyTypeNameBook As String
		Private myBookCopyTypeNameDivide As String
		Private myBookCopyTypeNameFront As String
		Private myBookCopyTypeNameFrontRear As String
		Private myBookCopyBindNameRight As String
		Private myBookCopyBindNameLeft As String
		Private myPageCopyBindNameRight As String
		Private myPageCopyBindNameLeft As String

		' ブックコピーのとじしろ方向
		Private myBindDirectionNameTop As String
		Private myBindDirectionNameRight As String
		Private myBindDirectionNameLeft As String
		Private myBindDirectionNameTopBottom As String
		Private myBindDirectionNameLeftRight As String

		' ホチキス位置（ページコピー用）
		Private myDirectionNameTop As String
		Private myDirectionNameRight As String
		Private myDirectionNameLeft As String
		Private myDirectionNameBottom As String

		' 両面印刷
		Private myPerPage As String
		Private myAllPage As String
		Private myBothSide As String
		Private myOneSide As String
		Private myCoverDuplex As String

		' シート挿入
		Private mySpecialOriginMixed As String
		Private mySpecialOriginNone As String
		' #1107 2014/06/26 
		' #1107 2014/06/26 

		' #1140 2014/08/07
		Private myErrorResource As String
		Private myEditedResource As String
		' #1140 2014/08/07

#End Region

		' #1107 Start 2014/06/10 
#Region "Column"
		' #1254 Start 2015/08/06
		Private myTrackListColumn As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView.CListColumnCollection
		''' <summary>
		''' None of the column collection fields is created with New, so each stays Nothing until
		''' built. Code must create a collection before adding columns to it or reading its
		''' contents.
		''' </summary>
		Private myUserListColumn As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView.CListColumnCollection
		Private myAbbrListColumn As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView.CListColumnCollection
		Private myGroupAbbrListColumn As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView.CListColumnCollection
		Private myProgramKeyListColumn As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView.CListColumnCollection
		Private myPrefixSuffixListColumn As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView.CListColumnCollection
		Private mySubjectListColumn As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView.CListColumnCollection
		Private myContentListColumn As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView.CListColumnCollection
		Private myBoxListColumn As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView.CListColumnCollection
		Private myDeviceBasicInfoColumn As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView.CListColumnCollection
		Private myDeviceLastAccessInfoColumn As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView.CListColumnCollection
		Private myDeviceStatusInfoColumn As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView.CListColumnCollection
		Private myDeviceOptionInfoColumn As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView.CListColumnCollection
		Private myDeviceFWVersionInfoColumn As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView.CListColumnCollection
		Private myDeviceCounterInfoColumn As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView.CListColumnCollection
		Private myFingerVeinColumn As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView.CListColumnCollection
		' ドメイン管理
		Private myDomainNameListColumn As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView.CListColumnCollection
#End Region
		' #1107 End 2014/06/10 

#Region "Error list"
		''' <summary>
		''' The error list follows the same pattern as the column fields: it is declared but not
		''' created, so it must be built before items are added or counted.
		''' </summary>
		Private myAdminErrorList As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection
#End Region

#Region "Run at"
		' Day
		' Run setting column
		Private myRunSettingColumn As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView.CListColumnCollection
		' Start running
		Private myStartRunning As String
#End Region
		''' <summary>
		''' Both flags start False, so a fresh instance reads as neither edited nor on error until
		''' code sets them.
		''' </summary>
		Private myAdminSettingEdited As Boolean
		Private myAdminSettingOnError As Boolean
		' <2013/02/27> feature of Calendar control
		Private myRunSettingDispYear As Integer
		''' <summary>
		''' The displayed year and month both start at zero. Neither is a valid part of a
		''' System.DateTime (for example, New DateTime(0, 0, 1) throws), so both must be assigned
		''' before they are used to build a date.
		''' </summary>
		Private myRunSettingDispMonth As Integer
		' <2013/02/27> end

		' SSL Type for Receive (mail)
		Private myMailReceiveSmtp_SslTypeOff As String
		''' <summary>
		''' The mail SSL group holds three separate texts, one per mode. A display that picks among
		''' them needs all three assigned, or the unassigned choice shows as empty.
		''' </summary>
		Private myMailReceiveSmtp_SslTypeSslOnly As String
		Private myMailReceiveSmtp_SslTypeSslBoth As String

		' #51 Start 2013/3/7
		Private myDisapproval As String
		''' <summary>
		''' These approval and encoding texts are plain Strings, like the others in this class, with
		''' no default content.
		''' </summary>
		Private myPermission As String
		Private myEncodeMessage As String
		Private myNotEncodeMessage As String
		' #51 End 2013/3/7
		' 複合機情報の設定有り無し情報
		Private myModifiedNetware As Boolean
		''' <summary>
		''' Both modified flags default to False, so a setting reads as unmodified until code
		''' explicitly marks it.
		''' </summary>
		Private myModifiedAppleTalk As Boolean

		' ヘルプファイルパス取得 20170818 start
		Public Const HELP_FILE_NAME As String = "\AdminToolHelp.chm"
		' ヘルプファイルパス取得 20170818 end
		' ICカードログイン専用アイコン 2017.11.16 Start
		Public IconImageLst As System.Windows.Forms.ImageList
		' ICカードログイン専用アイコン 2017.11.16 End
	End Class

End Namespace
