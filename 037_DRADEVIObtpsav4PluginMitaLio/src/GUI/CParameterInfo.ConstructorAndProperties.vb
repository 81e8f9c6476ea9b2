' Builds a CParameterInfo by storing the host's device-management info, message box title and data
' and help folder paths, running CreateParameter, and then filling many fields and lookup arrays
' with display texts fetched by key through CResource.GetResource. After the texts it calls
' CreateListColumn with the device info, creates an empty admin error list, fetches the weekday
' names, clears the edited, error and modified flags, records today's year and month, and creates
' the icon image list if none exists yet. The properties expose these values and let the owning
' form hand in the selected function node, the MFP views, the device view with its load and write
' buttons, the search keyword and the list column collections. Several arrays are sized and
' indexed by TreeItem_ constants, so construction succeeds only while each of those constants
' falls inside the bounds of the array it indexes.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild

Namespace GUI

    Partial Public Class CParameterInfo

        ''' <summary>
        ''' Sixty-three flags, indexes 0 to 62, each False when the object is created; the
        ''' constructor does not set them.
        ''' </summary>
        Private myIsErrorNode(62) As Boolean
        ''' <summary>
        ''' Declared with the same upper bound of 62 as myIsErrorNode, so both arrays accept the
        ''' same node index range.
        ''' </summary>
        Private myIsEditedNode(62) As Boolean
        ''' <summary>
        ''' There are seven texts, indexes 0 to 6, filled in the constructor in the order Add,
        ''' Update, Delete, Unregistered, Registered, Error, Duplicate.
        ''' </summary>
        Private myEditModeString(6) As String
        ''' <summary>
        ''' The index of each edit state's text in myEditModeString (GetStatusMessage reads it).
        ''' </summary>
        Private Enum EEditMode
            ''' <summary>
            ''' Brackets are needed because New is a Visual Basic keyword; the value 0 selects the
            ''' Add text.
            ''' </summary>
            [New] = 0
            Update = 1
            Delete = 2
            ''' <summary>
            ''' The values skip 3, so Nomal is 4 and selects the Registered text rather than the
            ''' Unregistered one.
            ''' </summary>
            Nomal = 4
            ''' <summary>
            ''' AnalyzeError is 5 and selects the Error text, the same key that myErrorResource is
            ''' loaded from.
            ''' </summary>
            AnalyzeError = 5
            ''' <summary>
            ''' Damask is 6, the last index, and selects the Duplicate text; for example reading
            ''' myEditModeString(EEditMode.Damask) returns the EditMode_Duplicate resource.
            ''' </summary>
            Damask = 6
        End Enum
        ''' <summary>
        ''' The upper bound is TreeItem_BoxInfo - 1, so the array has TreeItem_BoxInfo slots; the
        ''' constructor fills 0 to 9 and four more slots addressed by TreeItem_ constants, and any
        ''' slot it does not reach stays Nothing.
        ''' </summary>
        Private mySendModeString(TreeItem_BoxInfo - 1) As String
        ''' <summary>
        ''' Three send-group texts: scan at 0, fax at 1 and don't-care at 2.
        ''' </summary>
        Private mySendGroupString(2) As String
        ''' <summary>
        ''' Two device-type texts: monochrome at index 0 and color at index 1.
        ''' </summary>
        Private myTargetModelString(1) As String
        ''' <summary>
        ''' The upper bound is TreeItem_PowerManageRoot - 1; the constructor fills indexes 0 to 9
        ''' with literal indexes and eleven further slots addressed by TreeItem_ constants.
        ''' </summary>
        Private mySearchKey(TreeItem_PowerManageRoot - 1) As String
        ''' <summary>
        ''' Six authentication-server texts, indexes 0 to 5, filled near the end of the constructor
        ''' in the order Active Directory, LDAP, NDS over IPX, NTLM, NTLMv2, NDS over TCP/IP.
        ''' </summary>
        Private myServerType(5) As String
        ''' <summary>
        ''' Starts as an empty string, so FindKeyWord returns "" rather than Nothing until a caller
        ''' sets it.
        ''' </summary>
        Private myFindKeyWord As String = ""
        ''' <summary>
        ''' Seven day names with Sunday at 0 and Saturday at 6, the same numbering as
        ''' System.DayOfWeek; for example DayOfWeek.Wednesday converted to Integer is 3 and picks
        ''' the WeekDay_Wed text.
        ''' </summary>
        Private myWeekDayName(6) As String

#Region "コンストラクタ"
        '''=======================================================================
        ''' <summary>コンストラクタ</summary>
        '''=======================================================================
        Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                       ByVal _MessageBoxTitle As String, _
                       ByVal _DataFolderPath As String, _
                       ByVal _HelpFolderPath As String, _
                       ByVal _DeviceInfo As CDevice)

            ' The base constructor runs before any field of this class is assigned.
            MyBase.New()

            ' The arguments are stored without checks for Nothing or empty paths; MessageBoxTitle,
            ' DataFolderPath and HelpFolderPath later return the last three exactly as passed.
            myDeviceManagementInfo = _DeviceManagementInfo
            myMessageBoxTitle = _MessageBoxTitle
            myDataFolderPath = _DataFolderPath
            myHelpFolderPath = _HelpFolderPath

            '共通パラメータ定義
            CreateParameter()

            '文字列リソース
            myEditModeString(0) = MitaLio.Library.CResource.GetResource("EditMode_Add", "", "")
            ' Each slot is filled in the order given in the myEditModeString summary, so the
            ' EEditMode values line up with these texts.
            myEditModeString(1) = MitaLio.Library.CResource.GetResource("EditMode_Update", "", "")
            myEditModeString(2) = MitaLio.Library.CResource.GetResource("EditMode_Delete", "", "")
            ' No EEditMode member has the value 3, so this Unregistered text is not selected by
            ' any member of that enum.
            myEditModeString(3) = MitaLio.Library.CResource.GetResource("EditMode_Unregistered", "", "")
            myEditModeString(4) = MitaLio.Library.CResource.GetResource("EditMode_Registered", "", "")
            myEditModeString(5) = MitaLio.Library.CResource.GetResource("EditMode_Error", "", "")
            myEditModeString(6) = MitaLio.Library.CResource.GetResource("EditMode_Duplicate", "", "")

            ' Slots 0 to 9 use literal indexes; the four after them use TreeItem_ constants, and
            ' each of those must be below TreeItem_BoxInfo or the assignment throws
            ' IndexOutOfRangeException during construction.
            mySendModeString(0) = MitaLio.Library.CResource.GetResource("SendMode_None", "", "")
            mySendModeString(1) = MitaLio.Library.CResource.GetResource("SendMode_Email", "", "")
            mySendModeString(2) = MitaLio.Library.CResource.GetResource("SendMode_Smb", "", "")
            mySendModeString(3) = MitaLio.Library.CResource.GetResource("SendMode_Box", "", "")
            mySendModeString(4) = MitaLio.Library.CResource.GetResource("SendMode_Ifax", "", "")
            mySendModeString(5) = MitaLio.Library.CResource.GetResource("SendMode_Fax", "", "")
            mySendModeString(6) = MitaLio.Library.CResource.GetResource("SendMode_Abbr", "", "")
            mySendModeString(7) = MitaLio.Library.CResource.GetResource("SendMode_GroupAbbr", "", "")
            mySendModeString(8) = MitaLio.Library.CResource.GetResource("SendMode_UniversalSend", "", "")
            mySendModeString(9) = MitaLio.Library.CResource.GetResource("SendMode_Ftp", "", "")
            ' If two of these TreeItem_ constants share a value, the later assignment overwrites
            ' the earlier text in that slot.
            mySendModeString(TreeItem_ProgramKeySetting) = MitaLio.Library.CResource.GetResource("SendMode_NoRegistered", "", "")
            mySendModeString(TreeItem_TitleSetting) = MitaLio.Library.CResource.GetResource("SendMode_SipFax", "", "")
            mySendModeString(TreeItem_TextSetting) = MitaLio.Library.CResource.GetResource("SendMode_IPAddressFax", "", "")
            mySendModeString(TreeItem_PrefixSetting) = MitaLio.Library.CResource.GetResource("SendMode_WebDav", "", "")

            ' Fills all three send-group slots, indexes 0 to 2.
            mySendGroupString(0) = MitaLio.Library.CResource.GetResource("SendGroup_Scan", "", "")
            mySendGroupString(1) = MitaLio.Library.CResource.GetResource("SendGroup_Fax", "", "")
            mySendGroupString(2) = MitaLio.Library.CResource.GetResource("SendGroup_DoNotCare", "", "")

            myTargetModelString(0) = MitaLio.Library.CResource.GetResource("DeviceType_Monochrome", "", "")
            myTargetModelString(1) = MitaLio.Library.CResource.GetResource("DeviceType_Color", "", "")

            ' Indexes 0 to 8 take the keys named after the kana rows a, ka, sa, ta, na, ha, ma, ya
            ' and ra-wa, and index 9 the ASCII key; letter groups and catch-all keys follow.
            mySearchKey(0) = MitaLio.Library.CResource.GetResource("SearchKey_Aa", "", "")
            mySearchKey(1) = MitaLio.Library.CResource.GetResource("SearchKey_Ka", "", "")
            mySearchKey(2) = MitaLio.Library.CResource.GetResource("SearchKey_Sa", "", "")
            mySearchKey(3) = MitaLio.Library.CResource.GetResource("SearchKey_Ta", "", "")
            mySearchKey(4) = MitaLio.Library.CResource.GetResource("SearchKey_Na", "", "")
            mySearchKey(5) = MitaLio.Library.CResource.GetResource("SearchKey_Ha", "", "")
            mySearchKey(6) = MitaLio.Library.CResource.GetResource("SearchKey_Ma", "", "")
            mySearchKey(7) = MitaLio.Library.CResource.GetResource("SearchKey_Ya", "", "")
            mySearchKey(8) = MitaLio.Library.CResource.GetResource("SearchKey_RaWa", "", "")
            mySearchKey(9) = MitaLio.Library.CResource.GetResource("SearchKey_Ascii", "", "")
            ' Each TreeItem_ constant used from here on must lie between 0 and
            ' TreeItem_PowerManageRoot - 1, otherwise construction stops with
            ' IndexOutOfRangeException.
            mySearchKey(TreeItem_ProgramKeySetting) = MitaLio.Library.CResource.GetResource("SearchKey_Abc", "", "")
            mySearchKey(TreeItem_TitleSetting) = MitaLio.Library.CResource.GetResource("SearchKey_Def", "", "")
            mySearchKey(TreeItem_TextSetting) = MitaLio.Library.CResource.GetResource("SearchKey_Ghi", "", "")
            mySearchKey(TreeItem_PrefixSetting) = MitaLio.Library.CResource.GetResource("SearchKey_Jkl", "", "")
            mySearchKey(TreeItem_BoxInfo) = MitaLio.Library.CResource.GetResource("SearchKey_Mno", "", "")
            mySearchKey(TreeItem_AdminSetting) = MitaLio.Library.CResource.GetResource("SearchKey_Prqs", "", "")
            mySearchKey(TreeItem_OnLineSupport) = MitaLio.Library.CResource.GetResource("SearchKey_Tuv", "", "")
            mySearchKey(TreeItem_Scan) = MitaLio.Library.CResource.GetResource("SearchKey_Wxyz", "", "")
            mySearchKey(TreeItem_FaxRoot) = MitaLio.Library.CResource.GetResource("SearchKey_Other", "", "")
            mySearchKey(TreeItem_FaxMultiLine) = MitaLio.Library.CResource.GetResource("SearchKey_JpOther", "", "")
            ' The last search key slot written is the one addressed by TreeItem_SecurityRoot;
            ' slots not addressed by any index here remain Nothing.
            mySearchKey(TreeItem_SecurityRoot) = MitaLio.Library.CResource.GetResource("SearchKey_NoSetting", "", "")

            ' From here single display texts are fetched once by key and each kept in its own
            ' field.
            myWellUse = MitaLio.Library.CResource.GetResource("WellUseON", "", "")
            myEnabledMessage = MitaLio.Library.CResource.GetResource("Enabled", "", "")
            myDisabledMessage = MitaLio.Library.CResource.GetResource("Disabled", "", "")
            myOnMessage = MitaLio.Library.CResource.GetResource("Enable", "", "")
            myOffMessage = MitaLio.Library.CResource.GetResource("Disable", "", "")
            myBwPrint = MitaLio.Library.CResource.GetResource("EnableBwPrint", "", "")
            myColorPrint = MitaLio.Library.CResource.GetResource("EnableColorPrint", "", "")
            myEnableCopy = MitaLio.Library.CResource.GetResource("EnableCopy", "", "")
            myEnableScan = MitaLio.Library.CResource.GetResource("EnableScan", "", "")
            myEnableFaxSend = MitaLio.Library.CResource.GetResource("EnableFaxSend", "", "")
            myEnableBox = MitaLio.Library.CResource.GetResource("EnableBox", "", "")
            myEnablePrint = MitaLio.Library.CResource.GetResource("EnablePrint", "", "")
            myEnablePrintSend = MitaLio.Library.CResource.GetResource("EnablePrintSend", "", "")
            myColorSend = MitaLio.Library.CResource.GetResource("EnableColorSend", "", "")
            myTotalLimit = MitaLio.Library.CResource.GetResource("TotalLimit", "", "")
            myBwLimit = MitaLio.Library.CResource.GetResource("BwLimit", "", "")
            myColorLimit = MitaLio.Library.CResource.GetResource("ColorLimit", "", "")
            myAllEnabled = MitaLio.Library.CResource.GetResource("All_Enabled", "", "")
            myEnableScanToUSB = MitaLio.Library.CResource.GetResource("EnableScanToUSB", "", "")
            myEnableAddressManualInput = MitaLio.Library.CResource.GetResource("EnableAddressManualInput", "", "")

            ' Texts for the no-limit, function and connection states used when showing setting
            ' values.
            myNoLimitSetting = MitaLio.Library.CResource.GetResource("No_Limit_Setting", "", "")
            myFunctionEnabled = MitaLio.Library.CResource.GetResource("FunctionEnabled", "", "")
            myNoSetting = MitaLio.Library.CResource.GetResource("No_Setting", "", "")
            myManageOn = MitaLio.Library.CResource.GetResource("ManageOn", "", "")
            myManageOff = MitaLio.Library.CResource.GetResource("ManageOff", "", "")
            myFunctionOn = MitaLio.Library.CResource.GetResource("Function_On", "", "")
            myFunctionOff = MitaLio.Library.CResource.GetResource("Function_Off", "", "")
            myFunctionAuto = MitaLio.Library.CResource.GetResource("Function_Auto", "", "")
            myFunctionSetting = MitaLio.Library.CResource.GetResource("Function_Setting", "", "")
            myFunctionNoSetting = MitaLio.Library.CResource.GetResource("Function_NoSetting", "", "")
            myProhibition = MitaLio.Library.CResource.GetResource("Prohibition", "", "")
            myConnectEnabled = MitaLio.Library.CResource.GetResource("ConnectEnabled", "", "")
            myConnectDisabled = MitaLio.Library.CResource.GetResource("ConnectDisabled", "", "")

            ' Fetches the same EditMode_Error key as myEditModeString(5), so the two hold
            ' identical text.
            myErrorResource = MitaLio.Library.CResource.GetResource("EditMode_Error", "", "")
            ' Same key as myEditModeString(1), so this text matches the Update edit-mode text.
            myEditedResource = MitaLio.Library.CResource.GetResource("EditMode_Update", "", "")

            myDoUseMessage = MitaLio.Library.CResource.GetResource("DoUse", "", "")
            myDoNotUseMessage = MitaLio.Library.CResource.GetResource("DoNotUse", "", "")
            myEnablePassword = MitaLio.Library.CResource.GetResource("EnablePassword", "", "")
            myDisablePassword = MitaLio.Library.CResource.GetResource("DisablePassword", "", "")

            ' Seven box-attribute texts covering public, private, group and their combinations.
            myBoxAttributePublic = MitaLio.Library.CResource.GetResource("BoxAttribute_Public", "", "")
            myBoxAttributePrivate = MitaLio.Library.CResource.GetResource("BoxAttribute_Private", "", "")
            myBoxAttributePrivateAndPublic = MitaLio.Library.CResource.GetResource("BoxAttribute_PrivateAndPublic", "", "")
            myBoxAttributeAllAttribute = MitaLio.Library.CResource.GetResource("BoxAttribute_AllAttribute", "", "")
            myBoxAttributeGroup = MitaLio.Library.CResource.GetResource("BoxAttribute_Group", "", "")
            myBoxAttributeGroupAndPublic = MitaLio.Library.CResource.GetResource("BoxAttribute_GroupAndPublic", "", "")
            myBoxAttributeGroupAndPrivate = MitaLio.Library.CResource.GetResource("BoxAttribute_GroupAndPrivate", "", "")

            ' Three box-type texts: user, relay and bulletin board.
            myBoxTypeUser = MitaLio.Library.CResource.GetResource("BoxType_User", "", "")
            myBoxTypeRelay = MitaLio.Library.CResource.GetResource("BoxType_Relay", "", "")
            myBoxTypeBulletinBoard = MitaLio.Library.CResource.GetResource("BoxType_BulletinBoard", "", "")

            ' Book-copy layout texts follow: types, binding sides for book and page copies, bind
            ' directions and plain directions.
            myBookCopyTypeNameBook = MitaLio.Library.CResource.GetResource("BookCopyType_Book", "", "")
            myBookCopyTypeNameDivide = MitaLio.Library.CResource.GetResource("BookCopyType_Divide", "", "")
            myBookCopyTypeNameFront = MitaLio.Library.CResource.GetResource("BookCopyType_FrontCover", "", "")
            myBookCopyTypeNameFrontRear = MitaLio.Library.CResource.GetResource("BookCopyType_FrontRearCover", "", "")

            myBookCopyBindNameRight = MitaLio.Library.CResource.GetResource("BookCopyBind_Right", "", "")
            myBookCopyBindNameLeft = MitaLio.Library.CResource.GetResource("BookCopyBind_Left", "", "")

            myPageCopyBindNameRight = MitaLio.Library.CResource.GetResource("PageCopyBind_Right", "", "")
            myPageCopyBindNameLeft = MitaLio.Library.CResource.GetResource("PageCopyBind_Left", "", "")

            myBindDirectionNameTop = MitaLio.Library.CResource.GetResource("Bind_Top", "", "")
            myBindDirectionNameRight = MitaLio.Library.CResource.GetResource("Bind_Right", "", "")
            myBindDirectionNameLeft = MitaLio.Library.CResource.GetResource("Bind_Left", "", "")
            myBindDirectionNameTopBottom = MitaLio.Library.CResource.GetResource("Bind_TopBottom", "", "")
            myBindDirectionNameLeftRight = MitaLio.Library.CResource.GetResource("Bind_LeftRight", "", "")

            myDirectionNameTop = MitaLio.Library.CResource.GetResource("Direction_Top", "", "")
            myDirectionNameRight = MitaLio.Library.CResource.GetResource("Direction_Right", "", "")
            myDirectionNameLeft = MitaLio.Library.CResource.GetResource("Direction_Left", "", "")
            myDirectionNameBottom = MitaLio.Library.CResource.GetResource("Direction_Bottom", "", "")

            ' Three output page mode texts: per page, all pages and separation page.
            myPerPage = MitaLio.Library.CResource.GetResource("OUTPUT_PAGE_MODE_PERPAGE", "", "")
            myAllPage = MitaLio.Library.CResource.GetResource("OUTPUT_PAGE_MODE_ALLPAGE", "", "")
            mySeparationPage = MitaLio.Library.CResource.GetResource("OUTPUT_PAGE_MODE_SEPARATIONPAGE", "", "")

            ' Duplex texts for both-side, one-side and cover duplex display.
            myBothSide = MitaLio.Library.CResource.GetResource("Duplex_BothSide", "", "")
            myOneSide = MitaLio.Library.CResource.GetResource("Duplex_OneSide", "", "")
            myCoverDuplex = MitaLio.Library.CResource.GetResource("ColumnName_CoverDuplex", "", "")

            mySpecialOriginMixed = MitaLio.Library.CResource.GetResource("SpacialOrigin_MixedOrigin", "", "")
            mySpecialOriginNone = MitaLio.Library.CResource.GetResource("SpacialOrigin_None", "", "")

            ' リストビュー用カラム名設定
            CreateListColumn(_DeviceInfo)

            '管理者設定：エラーリスト
            myAdminErrorList = New adminSetting.common.ErrorList.CErrorItemCollection()

            '曜日名
            myWeekDayName(0) = MitaLio.Library.CResource.GetResource("WeekDay_Sun", "", "")
            ' Filled after CreateListColumn has already run, in Sunday-first order matching the
            ' declaration.
            myWeekDayName(1) = MitaLio.Library.CResource.GetResource("WeekDay_Mon", "", "")
            myWeekDayName(2) = MitaLio.Library.CResource.GetResource("WeekDay_Tue", "", "")
            myWeekDayName(3) = MitaLio.Library.CResource.GetResource("WeekDay_Wed", "", "")
            myWeekDayName(4) = MitaLio.Library.CResource.GetResource("WeekDay_Thr", "", "")
            myWeekDayName(5) = MitaLio.Library.CResource.GetResource("WeekDay_Fri", "", "")
            myWeekDayName(6) = MitaLio.Library.CResource.GetResource("WeekDay_Sat", "", "")

            ' Single text for the start-running state.
            myStartRunning = MitaLio.Library.CResource.GetResource("StartRunning", "", "")

            '管理者設定：編集/エラー状態
            myAdminSettingEdited = False
            ' Together with myAdminSettingEdited above, records that no admin-setting edit or
            ' error exists when the object is built.
            myAdminSettingOnError = False

            '稼動情報：更新対象日時
            myRunSettingDispYear = Date.Today.Year
            ' Year and month are read from the local date when the object is constructed; nothing
            ' here refreshes them later.
            myRunSettingDispMonth = Date.Today.Month

            myServerType(0) = MitaLio.Library.CResource.GetResource("AuthServer_ActiveDirectory", "", "")
            ' Server type texts fill indexes 0 to 5, the full range declared for myServerType.
            myServerType(1) = MitaLio.Library.CResource.GetResource("AuthServer_Ldap", "", "")
            myServerType(2) = MitaLio.Library.CResource.GetResource("AuthServer_NdsOverIpx", "", "")
            myServerType(3) = MitaLio.Library.CResource.GetResource("AuthServer_Ntlm", "", "")
            myServerType(4) = MitaLio.Library.CResource.GetResource("AuthServer_Ntlmv2", "", "")
            myServerType(5) = MitaLio.Library.CResource.GetResource("AuthServer_NdsOverTcpip", "", "")

            ' Three SSL mode texts for SMTP mail receive: off, SSL only, and SSL both.
            myMailReceiveSmtp_SslTypeOff = MitaLio.Library.CResource.GetResource("MailReceiveSmtp_SslTypeOff", "", "")
            myMailReceiveSmtp_SslTypeSslOnly = MitaLio.Library.CResource.GetResource("MailReceiveSmtp_SslTypeSslOnly", "", "")
            myMailReceiveSmtp_SslTypeSslBoth = MitaLio.Library.CResource.GetResource("MailReceiveSmtp_SslTypeSslBoth", "", "")

            'FilterIP設定
            myDisapproval = MitaLio.Library.CResource.GetResource("Disapproval", "", "")
            ' Paired with myDisapproval as the two texts shown for an IP filter entry.
            myPermission = MitaLio.Library.CResource.GetResource("Permission", "", "")
            'SNMP
            myEncodeMessage = MitaLio.Library.CResource.GetResource("EncodeMessage", "", "")
            ' The two SNMP texts for encoded and not-encoded messages.
            myNotEncodeMessage = MitaLio.Library.CResource.GetResource("NotEncodeMessage", "", "")

            myLimitsMessage = MitaLio.Library.CResource.GetResource("LimitsMessage", "", "")
            ' The two texts for the limited and not-limited states.
            myNotLimitsMessage = MitaLio.Library.CResource.GetResource("NotLimitsMessage", "", "")

            ' The NetWare and AppleTalk modified flags both start False.
            myModifiedNetware = False
            myModifiedAppleTalk = False

            'ImageList
            If IconImageLst Is Nothing Then
                ' Created only when no list exists yet, so an existing list and its images are
                ' kept rather than replaced on a later construction.
                IconImageLst = New ImageList
                ' Width and height are both TreeItem_AuthModeServer, giving square icons;
                ' ImageList accepts sizes from 1 to 256 per side, so the constant must fall in
                ' that range.
                IconImageLst.ImageSize = New Size(TreeItem_AuthModeServer, TreeItem_AuthModeServer)
            End If

        End Sub
#End Region

#Region "プロパティ"

        '''=======================================================================
        ''' <summary>管理者設定：エラーリストプロパティ</summary>
        ''' <value>エラーリスト</value>
        ''' <returns>エラーリスト</returns>
        '''=======================================================================
        Public Property AdminErrorList() As adminSetting.common.ErrorList.CErrorItemCollection
            Get
                ' Returns the collection created empty in the constructor unless a caller has
                ' replaced it through the setter.
                Return myAdminErrorList
            End Get
            Set(ByVal _value As adminSetting.common.ErrorList.CErrorItemCollection)
                ' Replaces the stored collection with no check, so a Nothing value makes later
                ' reads return Nothing.
                myAdminErrorList = _value
            End Set
        End Property

        '''=======================================================================
        ''' <summary>メッセージボックスのタイトルを取得する。</summary>
        ''' <returns>タイトルバーに表示するためのメッセージ文字列</returns>
        '''=======================================================================
        Public ReadOnly Property MessageBoxTitle() As String
            Get
                ' Returns the title given to the constructor.
                Return myMessageBoxTitle
            End Get
        End Property

        '''=======================================================================
        ''' <summary>データを格納しているディレクトリの絶対パスを格納する。</summary>
        ''' <returns>データ・ファイルのパス</returns>
        '''=======================================================================
        Public ReadOnly Property DataFolderPath() As String
            Get
                ' Returned exactly as passed to the constructor; no separator is added or checked
                ' here.
                Return myDataFolderPath
            End Get
        End Property

        '''=======================================================================
        ''' <summary>ヘルプを格納しているディレクトリの絶対パスを格納する。</summary>
        ''' <returns>ヘルプファイルが格納されているパス</returns>
        '''=======================================================================
        Public ReadOnly Property HelpFolderPath() As String
            Get
                ' Same as DataFolderPath: the constructor argument returned as given.
                Return myHelpFolderPath
            End Get
        End Property

        ''' <summary>
        ''' selectedFunctionプロパティ
        ''' </summary>
        Public WriteOnly Property SelectedFunction() As CMitaLioTypes.FunctionTreeNodeType
            Set(ByVal value As CMitaLioTypes.FunctionTreeNodeType)
                ' Write-only, so the value reaches other parts of the class through
                ' mySelectedFunction and cannot be read back here.
                mySelectedFunction = value
            End Set
        End Property

        ''' <summary>
        ''' 書き込み対象のMFPViewコントロール配列を設定する。
        ''' </summary>
        Public WriteOnly Property AbstractMfpView() As AbstractMfpView()
            Set(ByVal value As AbstractMfpView())
                ' Arrays are reference types, so the caller's own array is stored and later
                ' changes to its elements show through myAbstractMfpView; Nothing is accepted.
                myAbstractMfpView = value
            End Set
        End Property
        ''' <summary>
        ''' Assigning a view also rebinds the load and write buttons and resets write enabling, so
        ''' assign it after the view's buttons exist.
        ''' </summary>
        Public Property FDeviceView() As FDeviceView
            Get
                Return myFDeviceView
            End Get
            Set(ByVal value As FDeviceView)
                ' The view is stored before its buttons are read; value must not be Nothing,
                ' because the next lines dereference it and would throw NullReferenceException.
                myFDeviceView = value

                ' ボタンのマッピング
                myLoadButton = value.btnLoad_AcsD
                myWriteButton = value.btnWrite_AcsD

                ' Runs after both buttons are mapped, so any use of myWriteButton inside this call
                ' refers to the new view's button; every newly assigned view starts with the write
                ' state set to False.
                SetEnabledWriteButton(False)
            End Set
        End Property

        ''' <summary>
        ''' 検索文字列プロパティ
        ''' </summary>
        Public Property FindKeyWord() As String
            Get
                Return Me.myFindKeyWord
            End Get
            Set(ByVal value As String)
                ' Stored as given; a Nothing value replaces the initial empty string.
                Me.myFindKeyWord = value
            End Set
        End Property

        ''' <summary>
        ''' カラムリスト(追跡情報)の取得/設定
        ''' </summary>
        Public Property TrackListColumn() As CListView.CListColumnCollection
            Get
                ' Returns the stored collection; the setter replaces it without any check, so
                ' Nothing can be stored and returned.
                Return myTrackListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myTrackListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' カラムリスト(ユーザー情報)の取得/設定
        ''' </summary>
        Public Property UserListColumn() As CListView.CListColumnCollection
            Get
                ' Same get and set pattern as TrackListColumn, for the user list columns.
                Return myUserListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myUserListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' カラムリスト(短縮情報)の取得/設定
        ''' </summary>
        Public Property AbbrListColumn() As CListView.CListColumnCollection
            Get
                ' Same pattern, holding the abbreviation list columns.
                Return myAbbrListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myAbbrListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' カラムリスト(グループ短縮情報)の取得/設定
        ''' </summary>
        Public Property GroupAbbrListColumn() As CListView.CListColumnCollection
            Get
                ' Same pattern, holding the group abbreviation list columns.
                Return myGroupAbbrListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myGroupAbbrListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' カラムリスト(プログラムキー情報)の取得/設定
        ''' </summary>
        Public Property ProgramKeyListColumn() As CListView.CListColumnCollection
            Get
                ' Same pattern, holding the program key list columns.
                Return myProgramKeyListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myProgramKeyListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' カラムリスト(Prefix/Suffix情報）の取得/設定
        ''' </summary>
        Public Property PrefixSuffixListColumn() As CListView.CListColumnCollection
            Get
                ' Same pattern, holding the prefix and suffix list columns.
                Return myPrefixSuffixListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myPrefixSuffixListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' カラムリスト(件名情報)の取得/設定
        ''' </summary>
        Public Property SubjectListColumn() As CListView.CListColumnCollection
            Get
                ' Same pattern, holding the subject list columns.
                Return mySubjectListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                mySubjectListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' カラムリスト(操作パネル情報)の取得/設定
        ''' </summary>
        Public Property PageNameListColumn() As CListView.CListColumnCollection
            Get
                ' Same pattern, holding the operation panel page name list columns.
                Return myPageNameListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myPageNameListColumn = value
            End Set
        End Property
#End Region

    End Class

End Namespace
