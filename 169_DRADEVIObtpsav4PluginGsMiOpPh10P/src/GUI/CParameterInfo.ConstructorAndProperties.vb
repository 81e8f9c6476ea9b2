' Builds the display text and shared state used by the parameter screens. The constructor sizes
' the lookup arrays and stores the device management info, message box title and folder paths. It
' then calls CreateParameter, fills the arrays and label fields with localized text from
' CResource, and calls CreateListColumn with the device info. The properties are mostly plain
' accessors over those fields, so screens holding this object read labels, column sets and paths
' from one place. Assigning FDeviceView also captures that view's load and write buttons and
' starts the write button disabled.
#Region " Imports "

Imports System.Resources
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl


#End Region


Namespace GUI
	Partial Public Class CParameterInfo

		''' <summary>
		''' Only the constructor fills the label arrays and fields, so a new instance is needed to
		''' pick up different resource text; _DeviceInfo is used only by CreateListColumn.
		''' </summary>
		Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _MessageBoxTitle As String, ByVal _DataFolderPath As String, ByVal _HelpFolderPath As String, ByVal _DeviceInfo As CDevice)

			' In Visual Basic, New T(n) {} gives n + 1 elements, so New
			' Boolean(TreeItem_AuthDeviceInfo - 1) {} holds exactly TreeItem_AuthDeviceInfo flags,
			' indexed 0 to TreeItem_AuthDeviceInfo - 1.
			myIsErrorNode = New Boolean(TreeItem_AuthDeviceInfo - 1) {}
			myIsEditedNode = New Boolean(TreeItem_AuthDeviceInfo - 1) {}
			' New String(6) {} gives seven slots, 0 through 6, which the seven EditMode_ lookups
			' below fill exactly; adding an eighth mode needs a larger bound.
			myEditModeString = New String(6) {}
			' mySendModeString has TreeItem_BoxInfo slots, and the fixed indexes 0 to 9 plus the
			' four TreeItem_ constants used as indexes below must all be less than
			' TreeItem_BoxInfo, or the constructor throws IndexOutOfRangeException.
			mySendModeString = New String(TreeItem_BoxInfo - 1) {}
			mySendGroupString = New String(2) {}
			myTargetModelString = New String(1) {}
			' mySearchKey has TreeItem_PowerManageRoot slots, so every TreeItem_ constant used as
			' a search key index below, up to TreeItem_SecurityRoot, must stay under that count.
			mySearchKey = New String(TreeItem_PowerManageRoot - 1) {}
			myServerType = New String(5) {}
			myFindKeyWord = ""
			myWeekDayName = New String(6) {}

			' These four values are stored before CreateParameter runs, so they are already set
			' when it is called.
			myDeviceManagementInfo = _DeviceManagementInfo

			myMessageBoxTitle = _MessageBoxTitle

			myDataFolderPath = _DataFolderPath

			myHelpFolderPath = _HelpFolderPath

			' At this point none of the resource text fields below has been assigned, so the
			' string fields are still Nothing; CreateListColumn, by contrast, runs only after all
			' the label text is loaded.
			CreateParameter()

			'追加・更新時 FlagEditModeの文字列定義
			myEditModeString(0) = CResource.GetResource("EditMode_Add", "", "")
			myEditModeString(1) = CResource.GetResource("EditMode_Update", "", "")
			myEditModeString(2) = CResource.GetResource("EditMode_Delete", "", "")
			myEditModeString(3) = CResource.GetResource("EditMode_Unregistered", "", "")
			myEditModeString(4) = CResource.GetResource("EditMode_Registered", "", "")
			myEditModeString(5) = CResource.GetResource("EditMode_Error", "", "")
			myEditModeString(6) = CResource.GetResource("EditMode_Duplicate", "", "")

			'送信モードの文字列定義
			mySendModeString(0) = CResource.GetResource("SendMode_None", "", "")
			mySendModeString(1) = CResource.GetResource("SendMode_Email", "", "")
			mySendModeString(2) = CResource.GetResource("SendMode_Smb", "", "")
			mySendModeString(3) = CResource.GetResource("SendMode_Box", "", "")
			mySendModeString(4) = CResource.GetResource("SendMode_Ifax", "", "")
			mySendModeString(5) = CResource.GetResource("SendMode_Fax", "", "")
			mySendModeString(6) = CResource.GetResource("SendMode_Abbr", "", "")
			mySendModeString(7) = CResource.GetResource("SendMode_GroupAbbr", "", "")
			mySendModeString(8) = CResource.GetResource("SendMode_UniversalSend", "", "")
			mySendModeString(9) = CResource.GetResource("SendMode_Ftp", "", "")
			' Slots after 9 are addressed by TreeItem_ constants rather than literals, so changing
			' those constants also moves which slot holds each send mode name.
			mySendModeString(TreeItem_ProgramKeySetting) = CResource.GetResource("SendMode_NoRegistered", "", "")
			mySendModeString(TreeItem_TitleSetting) = CResource.GetResource("SendMode_SipFax", "", "")
			mySendModeString(TreeItem_TextSetting) = CResource.GetResource("SendMode_IPAddressFax", "", "")
			mySendModeString(TreeItem_PrefixSetting) = CResource.GetResource("SendMode_WebDav", "", "")

			'送信モードグループの文字列定義
			mySendGroupString(0) = CResource.GetResource("SendGroup_Scan", "", "")
			mySendGroupString(1) = CResource.GetResource("SendGroup_Fax", "", "")
			mySendGroupString(2) = CResource.GetResource("SendGroup_DoNotCare", "", "")

			'対象機種の文字列定義
			myTargetModelString(0) = CResource.GetResource("DeviceType_Monochrome", "", "")
			myTargetModelString(1) = CResource.GetResource("DeviceType_Color", "", "")

			'索引キーの文字列定義
			mySearchKey(0) = CResource.GetResource("SearchKey_Aa", "", "")
			mySearchKey(1) = CResource.GetResource("SearchKey_Ka", "", "")
			mySearchKey(2) = CResource.GetResource("SearchKey_Sa", "", "")
			mySearchKey(3) = CResource.GetResource("SearchKey_Ta", "", "")
			mySearchKey(4) = CResource.GetResource("SearchKey_Na", "", "")
			mySearchKey(5) = CResource.GetResource("SearchKey_Ha", "", "")
			mySearchKey(6) = CResource.GetResource("SearchKey_Ma", "", "")
			mySearchKey(7) = CResource.GetResource("SearchKey_Ya", "", "")
			mySearchKey(8) = CResource.GetResource("SearchKey_RaWa", "", "")
			mySearchKey(9) = CResource.GetResource("SearchKey_Ascii", "", "")
			' As with the send modes, search keys past index 9 depend on TreeItem_ constant
			' values, and any gaps between them stay Nothing.
			mySearchKey(TreeItem_ProgramKeySetting) = CResource.GetResource("SearchKey_Abc", "", "")
			mySearchKey(TreeItem_TitleSetting) = CResource.GetResource("SearchKey_Def", "", "")
			mySearchKey(TreeItem_TextSetting) = CResource.GetResource("SearchKey_Ghi", "", "")
			mySearchKey(TreeItem_PrefixSetting) = CResource.GetResource("SearchKey_Jkl", "", "")
			mySearchKey(TreeItem_BoxInfo) = CResource.GetResource("SearchKey_Mno", "", "")
			mySearchKey(TreeItem_AdminSetting) = CResource.GetResource("SearchKey_Prqs", "", "")
			mySearchKey(TreeItem_OnLineSupport) = CResource.GetResource("SearchKey_Tuv", "", "")
			mySearchKey(TreeItem_Scan) = CResource.GetResource("SearchKey_Wxyz", "", "")
			mySearchKey(TreeItem_FaxRoot) = CResource.GetResource("SearchKey_Other", "", "")
			mySearchKey(TreeItem_FaxMultiLine) = CResource.GetResource("SearchKey_JpOther", "", "")
			mySearchKey(TreeItem_SecurityRoot) = CResource.GetResource("SearchKey_NoSetting", "", "")

			'ウェルユース
			myWellUse = CResource.GetResource("WellUseON", "", "")
			' These single labels are looked up once here and kept in fields, so later display
			' code reuses the text instead of calling CResource again.
			myEnabledMessage = CResource.GetResource("Enabled", "", "")
			myDisabledMessage = CResource.GetResource("Disabled", "", "")
			myOnMessage = CResource.GetResource("Enable", "", "")
			myOffMessage = CResource.GetResource("Disable", "", "")
			myBwPrint = CResource.GetResource("EnableBwPrint", "", "")
			myColorPrint = CResource.GetResource("EnableColorPrint", "", "")
			myEnableCopy = CResource.GetResource("EnableCopy", "", "")
			myEnableScan = CResource.GetResource("EnableScan", "", "")
			myEnableFaxSend = CResource.GetResource("EnableFaxSend", "", "")
			myEnableBox = CResource.GetResource("EnableBox", "", "")
			myEnablePrint = CResource.GetResource("EnablePrint", "", "")
			myEnablePrintSend = CResource.GetResource("EnablePrintSend", "", "")
			myColorSend = CResource.GetResource("EnableColorSend", "", "")
			myTotalLimit = CResource.GetResource("TotalLimit", "", "")
			myBwLimit = CResource.GetResource("BwLimit", "", "")
			myColorLimit = CResource.GetResource("ColorLimit", "", "")
			myAllEnabled = CResource.GetResource("All_Enabled", "", "")
			myEnableScanToUSB = CResource.GetResource("EnableScanToUSB", "", "")
			myEnableAddressManualInput = CResource.GetResource("EnableAddressManualInput", "", "")
			myNoLimitSetting = CResource.GetResource("No_Limit_Setting", "", "")
			'オプション機能
			myFunctionEnabled = CResource.GetResource("FunctionEnabled", "", "")
			'共通
			myNoSetting = CResource.GetResource("No_Setting", "", "")
			'管理
			myManageOn = CResource.GetResource("ManageOn", "", "")
			myManageOff = CResource.GetResource("ManageOff", "", "")
			'使用状況
			myFunctionOn = CResource.GetResource("Function_On", "", "")
			myFunctionOff = CResource.GetResource("Function_Off", "", "")
			myFunctionAuto = CResource.GetResource("Function_Auto", "", "")
			myFunctionSetting = CResource.GetResource("Function_Setting", "", "")
			myFunctionNoSetting = CResource.GetResource("Function_NoSetting", "", "")
			'機能設定
			myConnectEnabled = CResource.GetResource("ConnectEnabled", "", "")
			myConnectDisabled = CResource.GetResource("ConnectDisabled", "", "")

			'テキスト/アイコン/背景色などに使用する文字列定義
			myErrorResource = CResource.GetResource("EditMode_Error", "", "")
			myEditedResource = CResource.GetResource("EditMode_Update", "", "")
			myDoUseMessage = CResource.GetResource("DoUse", "", "")
			myDoNotUseMessage = CResource.GetResource("DoNotUse", "", "")
			myEnablePassword = CResource.GetResource("EnablePassword", "", "")
			myDisablePassword = CResource.GetResource("DisablePassword", "", "")

			'ボックス情報
			myBoxAttributePublic = CResource.GetResource("BoxAttribute_Public", "", "")
			myBoxAttributePrivate = CResource.GetResource("BoxAttribute_Private", "", "")
			myBoxAttributePrivateAndPublic = CResource.GetResource("BoxAttribute_PrivateAndPublic", "", "")
			myBoxAttributeAllAttribute = CResource.GetResource("BoxAttribute_AllAttribute", "", "")
			myBoxAttributeGroup = CResource.GetResource("BoxAttribute_Group", "", "")
			myBoxAttributeGroupAndPublic = CResource.GetResource("BoxAttribute_GroupAndPublic", "", "")
			myBoxAttributeGroupAndPrivate = CResource.GetResource("BoxAttribute_GroupAndPrivate", "", "")

			' Three box type names are loaded, separate from the seven box attribute combinations
			' above.
			myBoxTypeUser = CResource.GetResource("BoxType_User", "", "")
			myBoxTypeRelay = CResource.GetResource("BoxType_Relay", "", "")
			myBoxTypeBulletinBoard = CResource.GetResource("BoxType_BulletinBoard", "", "")


			'複写設定 本／製本種類
			myBookCopyTypeNameBook = CResource.GetResource("BookCopyType_Book", "", "")
			myBookCopyTypeNameDivide = CResource.GetResource("BookCopyType_Divide", "", "")
			'複写設定 表・表裏表紙の種類
			myBookCopyTypeNameFront = CResource.GetResource("BookCopyType_FrontCover", "", "")
			myBookCopyTypeNameFrontRear = CResource.GetResource("BookCopyType_FrontRearCover", "", "")
			'複写設定 綴方向
			myBookCopyBindNameRight = CResource.GetResource("BookCopyBind_Right", "", "")
			myBookCopyBindNameLeft = CResource.GetResource("BookCopyBind_Left", "", "")

			'複写設定 片割時の綴方向
			myPageCopyBindNameRight = CResource.GetResource("PageCopyBind_Right", "", "")
			myPageCopyBindNameLeft = CResource.GetResource("PageCopyBind_Left", "", "")

			'複写 及び スキャン設定 結束線とじの向き（縦）
			myBindDirectionNameTop = CResource.GetResource("Bind_Top", "", "")
			myBindDirectionNameRight = CResource.GetResource("Bind_Right", "", "")
			myBindDirectionNameLeft = CResource.GetResource("Bind_Left", "", "")

			'複写 及び スキャン設定 結束線とじの向き（横）
			myBindDirectionNameTopBottom = CResource.GetResource("Bind_TopBottom", "", "")
			myBindDirectionNameLeftRight = CResource.GetResource("Bind_LeftRight", "", "")

			'共通　画像の向き（両面印字）
			myDirectionNameTop = CResource.GetResource("Direction_Top", "", "")
			myDirectionNameRight = CResource.GetResource("Direction_Right", "", "")
			myDirectionNameLeft = CResource.GetResource("Direction_Left", "", "")
			myDirectionNameBottom = CResource.GetResource("Direction_Bottom", "", "")


			'Ｉ-Fax　送信設定　1p/A
			myPerPage = CResource.GetResource("OUTPUT_PAGE_MODE_PERPAGE", "", "")
			myAllPage = CResource.GetResource("OUTPUT_PAGE_MODE_ALLPAGE", "", "")

			'共通 片両面
			myBothSide = CResource.GetResource("Duplex_BothSide", "", "")
			myOneSide = CResource.GetResource("Duplex_OneSide", "", "")

			'両面/片面
			myCoverDuplex = CResource.GetResource("ColumnName_CoverDuplex", "", "")

			'混載、共通
			mySpecialOriginMixed = CResource.GetResource("SpacialOrigin_MixedOrigin", "", "")
			mySpecialOriginNone = CResource.GetResource("SpacialOrigin_None", "", "")

			'ListView用リソースを設定する
			CreateListColumn(_DeviceInfo)

			'管理者設定でのエラー
			myAdminErrorList = New GUI.MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection()

			'曜日名リソース(自動起動設定用）
			myWeekDayName(0) = CResource.GetResource("WeekDay_Sun", "", "")
			myWeekDayName(1) = CResource.GetResource("WeekDay_Mon", "", "")
			myWeekDayName(2) = CResource.GetResource("WeekDay_Tue", "", "")
			myWeekDayName(3) = CResource.GetResource("WeekDay_Wed", "", "")
			myWeekDayName(4) = CResource.GetResource("WeekDay_Thr", "", "")
			myWeekDayName(5) = CResource.GetResource("WeekDay_Fri", "", "")
			myWeekDayName(6) = CResource.GetResource("WeekDay_Sat", "", "")

			'自動起動開始時刻リソース(自動起動設定用）
			myStartRunning = CResource.GetResource("StartRunning", "", "")

			'管理者設定変更フラグ
			myAdminSettingEdited = False

			'管理者設定エラーフラグ
			myAdminSettingOnError = False

			' The run-setting calendar starts at the year and month when the object is built and
			' does not advance on its own afterwards.
			myRunSettingDispYear = System.DateTime.Today.Year
			myRunSettingDispMonth = System.DateTime.Today.Month

			' New String(5) {} gives six slots, 0 to 5, one per authentication server type listed
			' here.
			myServerType(0) = CResource.GetResource("AuthServer_ActiveDirectory", "", "")
			myServerType(1) = CResource.GetResource("AuthServer_Ldap", "", "")
			myServerType(2) = CResource.GetResource("AuthServer_Nds", "", "")
			myServerType(3) = CResource.GetResource("AuthServer_Ntlm", "", "")
			myServerType(4) = CResource.GetResource("AuthServer_Ntlmv2", "", "")
			myServerType(5) = CResource.GetResource("AuthServer_NdsOverTcpip", "", "")

			' MailReceiveSMTP用
			myMailReceiveSmtp_SslTypeOff = CResource.GetResource("MailReceiveSmtp_SslTypeOff", "", "")
			myMailReceiveSmtp_SslTypeSslOnly = CResource.GetResource("MailReceiveSmtp_SslTypeSslOnly", "", "")
			myMailReceiveSmtp_SslTypeSslBoth = CResource.GetResource("MailReceiveSmtp_SslTypeSslBoth", "", "")

			myDisapproval = CResource.GetResource("Disapproval", "", "")
			myPermission = CResource.GetResource("Permission", "", "")

			' 暗号化
			myEncodeMessage = CResource.GetResource("EncodeMessage", "", "")
			myNotEncodeMessage = CResource.GetResource("NotEncodeMessage", "", "")

			' 複数の管理者設定ダイアログで制御します
			myModifiedNetware = False
			myModifiedAppleTalk = False

			'IconImageList初期化
			If (IconImageLst Is Nothing) Then
				' Reached only when no image list exists yet, so an existing list and any images
				' already added to it are kept.
				IconImageLst = New System.Windows.Forms.ImageList()
				' The same constant is used for width and height, so icons are square, each side
				' TreeItem_AuthModeServer pixels.
				IconImageLst.ImageSize = New Size(TreeItem_AuthModeServer, TreeItem_AuthModeServer)
			End If

		End Sub
		''' <summary>
		''' The constructor creates an empty collection, so this returns a usable object until a
		''' caller assigns something else.
		''' </summary>
		Public Property AdminErrorList() As GUI.MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection
			Get
				Return myAdminErrorList
			End Get
			Set(ByVal value As GUI.MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection)
				myAdminErrorList = value
			End Set
		End Property
		Public ReadOnly Property MessageBoxTitle() As String
			Get
				Return myMessageBoxTitle
			End Get
		End Property
		Public ReadOnly Property DataFolderPath() As String
			Get
				Return myDataFolderPath
			End Get
		End Property
		Public ReadOnly Property HelpFolderPath() As String
			Get
				Return myHelpFolderPath
			End Get
		End Property
		''' <summary>
		''' Write-only, so code outside this class can set the selected function but never read it
		''' back; only members of this class use mySelectedFunction.
		''' </summary>
		Public WriteOnly Property SelectedFunction() As CGsMiOpPh10PluginTypes.FunctionTreeNodeType
			Set(ByVal value As CGsMiOpPh10PluginTypes.FunctionTreeNodeType)
				mySelectedFunction = value
			End Set
		End Property
		''' <summary>
		''' Holds the whole array reference passed in; like SelectedFunction it has no getter.
		''' </summary>
		Public WriteOnly Property AbstractMfpView() As GUI.MdiChild.AbstractMfpView()
			Set(ByVal value As GUI.MdiChild.AbstractMfpView())
				myAbstractMfpView = value
			End Set
		End Property
		''' <summary>
		''' Returns whatever view was last assigned, which is Nothing until the setter is first
		''' called.
		''' </summary>
		Public Property FDeviceView() As FDeviceView
			Get
				Return myFDeviceView
			End Get
			Set(ByVal value As FDeviceView)
				' The setter reads value.btnLoad_AcsD right after storing it, so assigning Nothing
				' raises a NullReferenceException after myFDeviceView has already been
				' overwritten.
				myFDeviceView = value
				'Load及びwriteボタンのEnabledを初期化
				myLoadButton = value.btnLoad_AcsD
				' After the buttons are captured, SetEnabledWriteButton(False) below resets the
				' write button each time a view is attached.
				myWriteButton = value.btnWrite_AcsD
				SetEnabledWriteButton(False)
			End Set
		End Property
		''' <summary>
		''' Starts as an empty string from the constructor, not Nothing, and is stored exactly as
		''' set.
		''' </summary>
		Public Property FindKeyWord() As String
			Get
				Return myFindKeyWord
			End Get
			Set(ByVal value As String)
				myFindKeyWord = value
			End Set
		End Property

		'ListView用のプロパティ
		Public Property TrackListColumn() As CListView.CListColumnCollection
			Get
				' This column set, like the others below, is built by CreateListColumn during
				' construction.
				Return myTrackListColumn
			End Get
			Set(ByVal value As CListView.CListColumnCollection)
				myTrackListColumn = value
			End Set
		End Property
		''' <summary>
		''' Setting any of these column properties replaces the whole collection reference instead
		''' of merging columns into the existing one.
		''' </summary>
		Public Property UserListColumn() As CListView.CListColumnCollection
			Get
				Return myUserListColumn
			End Get
			Set(ByVal value As CListView.CListColumnCollection)
				myUserListColumn = value
			End Set
		End Property
		Public Property AbbrListColumn() As CListView.CListColumnCollection
			Get
				Return myAbbrListColumn
			End Get
			Set(ByVal value As CListView.CListColumnCollection)
				myAbbrListColumn = value
			End Set
		End Property
		Public Property GroupAbbrListColumn() As CListView.CListColumnCollection
			Get
				Return myGroupAbbrListColumn
			End Get
			Set(ByVal value As CListView.CListColumnCollection)
				myGroupAbbrListColumn = value
			End Set
		End Property
		Public Property ProgramKeyListColumn() As CListView.CListColumnCollection
			Get
				Return myProgramKeyListColumn
			End Get
			Set(ByVal value As CListView.CListColumnCollection)
				myProgramKeyListColumn = value
			End Set
		End Property
		Public Property PrefixSuffixListColumn() As CListView.CListColumnCollection
			Get
				Return myPrefixSuffixListColumn
			End Get
			Set(ByVal value As CListView.CListColumnCollection)
				myPrefixSuffixListColumn = value
			End Set
		End Property
		''' <summary>
		''' Subject columns follow the same get and set pattern as the other list column properties.
		''' </summary>
		Public Property SubjectListColumn() As CListView.CListColumnCollection
			Get
				Return mySubjectListColumn
			End Get
			Set(ByVal value As CListView.CListColumnCollection)
				mySubjectListColumn = value
			End Set
		End Property
	End Class
End Namespace
