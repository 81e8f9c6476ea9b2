' Builds the shared state for the plugin's parameter screens. The constructor first stores the
' device-management info, message-box title and folder paths, then calls CreateParameter. It then
' fills many arrays and fields with display text looked up by key through CResource.GetResource
' and calls CreateListColumn with the device info. After that it resets the admin-setting and
' modification flags, starts the run-setting calendar at the current year and month, and makes
' sure an icon image list exists. The properties below expose the stored values. The FDeviceView
' setter also captures that view's load and write buttons and disables writing until something
' enables it again.
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.PrintLog
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Common.ErrorList
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.ColumnInfo

Namespace GUI
    Partial Public Class CParameterInfo

        ''' <summary>
        ''' Only the first four arguments are kept in fields. _DeviceInfo is passed on to
        ''' CreateListColumn and is not stored by this constructor.
        ''' </summary>
        Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _MessageBoxTitle As String, ByVal _DataFolderPath As String, ByVal _HelpFolderPath As String, ByVal _DeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice)
            ' The getters further down (MessageBoxTitle, DataFolderPath, HelpFolderPath) return
            ' these fields, and none of them has a setter. These values are therefore fixed for
            ' the lifetime of the object.
            myDeviceManagementInfo = _DeviceManagementInfo
            myMessageBoxTitle = _MessageBoxTitle
            myDataFolderPath = _DataFolderPath
            myHelpFolderPath = _HelpFolderPath
            ' CreateParameter runs before any display strings are loaded. Anything it does
            ' therefore sees the text fields below still in their default state.
            CreateParameter()

            ' Writes indices 0 through 6, so myEditModeString must hold at least seven elements or
            ' this assignment throws IndexOutOfRangeException. Code that reads the array by
            ' edit-mode number relies on this exact slot order.
            myEditModeString(0) = CResource.GetResource("EditMode_Add", "", "")
            myEditModeString(1) = CResource.GetResource("EditMode_Update", "", "")
            myEditModeString(2) = CResource.GetResource("EditMode_Delete", "", "")
            myEditModeString(3) = CResource.GetResource("EditMode_Unregistered", "", "")
            myEditModeString(4) = CResource.GetResource("EditMode_Registered", "", "")
            myEditModeString(5) = CResource.GetResource("EditMode_Error", "", "")
            myEditModeString(6) = CResource.GetResource("EditMode_Duplicate", "", "")

            ' Fills indices 0 through 13, so the array needs at least fourteen slots. Index 10
            ' holds the not-registered text between Ftp and SipFax rather than at the end.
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
            mySendModeString(10) = CResource.GetResource("SendMode_NoRegistered", "", "")
            mySendModeString(11) = CResource.GetResource("SendMode_SipFax", "", "")
            mySendModeString(12) = CResource.GetResource("SendMode_IPAddressFax", "", "")
            mySendModeString(13) = CResource.GetResource("SendMode_WebDav", "", "")

            ' Three slots are filled: 0 for scan, 1 for fax and 2 for the group that does not
            ' care.
            mySendGroupString(0) = CResource.GetResource("SendGroup_Scan", "", "")
            mySendGroupString(1) = CResource.GetResource("SendGroup_Fax", "", "")
            mySendGroupString(2) = CResource.GetResource("SendGroup_DoNotCare", "", "")

            'アドレス帳仕様
            myTargetModelString(0) = CResource.GetResource("DeviceType_Monochrome", "", "")
            ' Index 0 is the monochrome text and index 1 is the color text. A model flag used as
            ' an index must therefore map monochrome to 0.
            myTargetModelString(1) = CResource.GetResource("DeviceType_Color", "", "")

            ' Twenty-one entries, 0 through 20. Indices 0–8 hold the kana-row keys, 9 ASCII, 10–17
            ' the letter groups, 18 and 19 the two "other" buckets, and 20 the no-setting text.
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
            mySearchKey(10) = CResource.GetResource("SearchKey_Abc", "", "")
            mySearchKey(11) = CResource.GetResource("SearchKey_Def", "", "")
            mySearchKey(12) = CResource.GetResource("SearchKey_Ghi", "", "")
            mySearchKey(13) = CResource.GetResource("SearchKey_Jkl", "", "")
            mySearchKey(14) = CResource.GetResource("SearchKey_Mno", "", "")
            mySearchKey(15) = CResource.GetResource("SearchKey_Prqs", "", "")
            mySearchKey(16) = CResource.GetResource("SearchKey_Tuv", "", "")
            mySearchKey(17) = CResource.GetResource("SearchKey_Wxyz", "", "")
            mySearchKey(18) = CResource.GetResource("SearchKey_Other", "", "")
            mySearchKey(19) = CResource.GetResource("SearchKey_JpOther", "", "")
            mySearchKey(20) = CResource.GetResource("SearchKey_NoSetting", "", "")


            ' Each of these fields holds one display string looked up by key. A key absent from
            ' the resources gives whatever GetResource returns for a miss, and the constructor
            ' does not check it.
            myWellUse = CResource.GetResource("WellUseON", "", "")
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

            ' These limit labels (total, black-and-white and color) sit beside the enable-feature
            ' strings above.
            myTotalLimit = CResource.GetResource("TotalLimit", "", "")
            myBwLimit = CResource.GetResource("BwLimit", "", "")
            myColorLimit = CResource.GetResource("ColorLimit", "", "")
            myAllEnabled = CResource.GetResource("All_Enabled", "", "")
            myEnableScanToUSB = CResource.GetResource("EnableScanToUSB", "", "")
            myEnableAddressManualInput = CResource.GetResource("EnableAddressManualInput", "", "")

            '利用制限基本設定 カラーレベル
            myNoLimitSetting = CResource.GetResource("No_Limit_Setting", "", "")
            ' Not-limited, function-enabled and no-setting texts used for the color-level
            ' usage-limit display.
            myFunctionEnabled = CResource.GetResource("FunctionEnabled", "", "")
            myNoSetting = CResource.GetResource("No_Setting", "", "")

            myManageOn = CResource.GetResource("ManageOn", "", "")
            myManageOff = CResource.GetResource("ManageOff", "", "")

            ' Five states for a function setting: on, off, auto, set, and not set.
            myFunctionOn = CResource.GetResource("Function_On", "", "")
            myFunctionOff = CResource.GetResource("Function_Off", "", "")
            myFunctionAuto = CResource.GetResource("Function_Auto", "", "")
            myFunctionSetting = CResource.GetResource("Function_Setting", "", "")
            myFunctionNoSetting = CResource.GetResource("Function_NoSetting", "", "")

            myConnectEnabled = CResource.GetResource("ConnectEnabled", "", "")
            myConnectDisabled = CResource.GetResource("ConnectDisabled", "", "")

            '管理用
            myErrorResource = CResource.GetResource("EditMode_Error", "", "")
            ' These use the same keys as myEditModeString(5) and myEditModeString(1). The error
            ' and edited markers therefore always show the same text as those two edit states.
            myEditedResource = CResource.GetResource("EditMode_Update", "", "")

            '利用可否
            myDoUseMessage = CResource.GetResource("DoUse", "", "")
            ' Together with myDoUseMessage this forms the use / do-not-use pair of the
            ' usage-permission display.
            myDoNotUseMessage = CResource.GetResource("DoNotUse", "", "")

            '登録・未登録
            myEnablePassword = CResource.GetResource("EnablePassword", "", "")
            ' Shows whether a password is registered or not registered.
            myDisablePassword = CResource.GetResource("DisablePassword", "", "")

            'BoxAttribute
            myBoxAttributePublic = CResource.GetResource("BoxAttribute_Public", "", "")
            ' Seven box-attribute texts covering public, private, group, their pairwise
            ' combinations, and all attributes.
            myBoxAttributePrivate = CResource.GetResource("BoxAttribute_Private", "", "")
            myBoxAttributePrivateAndPublic = CResource.GetResource("BoxAttribute_PrivateAndPublic", "", "")
            myBoxAttributeAllAttribute = CResource.GetResource("BoxAttribute_AllAttribute", "", "")
            myBoxAttributeGroup = CResource.GetResource("BoxAttribute_Group", "", "")
            myBoxAttributeGroupAndPublic = CResource.GetResource("BoxAttribute_GroupAndPublic", "", "")
            myBoxAttributeGroupAndPrivate = CResource.GetResource("BoxAttribute_GroupAndPrivate", "", "")

            'BoxType
            myBoxTypeUser = CResource.GetResource("BoxType_User", "", "")
            ' Box types: user, relay and bulletin board.
            myBoxTypeRelay = CResource.GetResource("BoxType_Relay", "", "")
            myBoxTypeBulletinBoard = CResource.GetResource("BoxType_BulletinBoard", "", "")
            'BookCopyType
            myBookCopyTypeNameBook = CResource.GetResource("BookCopyType_Book", "", "")
            ' Book-copy layouts: book, divided pages, front cover, and front and rear cover.
            myBookCopyTypeNameDivide = CResource.GetResource("BookCopyType_Divide", "", "")
            myBookCopyTypeNameFront = CResource.GetResource("BookCopyType_FrontCover", "", "")
            myBookCopyTypeNameFrontRear = CResource.GetResource("BookCopyType_FrontRearCover", "", "")
            'BookCopyBind
            myBookCopyBindNameRight = CResource.GetResource("BookCopyBind_Right", "", "")
            ' Separate right and left binding texts are kept for book copy and for page copy.
            myBookCopyBindNameLeft = CResource.GetResource("BookCopyBind_Left", "", "")
            myPageCopyBindNameRight = CResource.GetResource("PageCopyBind_Right", "", "")
            myPageCopyBindNameLeft = CResource.GetResource("PageCopyBind_Left", "", "")

            ' Binding-edge names. TopBottom and LeftRight cover two-edge cases that the
            ' single-direction names at 160 do not.
            myBindDirectionNameTop = CResource.GetResource("Bind_Top", "", "")
            myBindDirectionNameRight = CResource.GetResource("Bind_Right", "", "")
            myBindDirectionNameLeft = CResource.GetResource("Bind_Left", "", "")
            myBindDirectionNameTopBottom = CResource.GetResource("Bind_TopBottom", "", "")
            myBindDirectionNameLeftRight = CResource.GetResource("Bind_LeftRight", "", "")

            myDirectionNameTop = CResource.GetResource("Direction_Top", "", "")
            myDirectionNameRight = CResource.GetResource("Direction_Right", "", "")
            myDirectionNameLeft = CResource.GetResource("Direction_Left", "", "")
            myDirectionNameBottom = CResource.GetResource("Direction_Bottom", "", "")

            ' Output-page modes: per page or all pages at once.
            myPerPage = CResource.GetResource("OUTPUT_PAGE_MODE_PERPAGE", "", "")
            myAllPage = CResource.GetResource("OUTPUT_PAGE_MODE_ALLPAGE", "", "")

            ' Duplex labels for both sides and one side.
            myBothSide = CResource.GetResource("Duplex_BothSide", "", "")
            myOneSide = CResource.GetResource("Duplex_OneSide", "", "")
            '表紙複写
            myCoverDuplex = CResource.GetResource("ColumnName_CoverDuplex", "", "")

            ' The keys are looked up exactly as written, so the resource table must contain
            ' entries spelled "SpacialOrigin_…" for these two texts to resolve.
            mySpecialOriginMixed = CResource.GetResource("SpacialOrigin_MixedOrigin", "", "")
            mySpecialOriginNone = CResource.GetResource("SpacialOrigin_None", "", "")

            ''ListView　用の　ListColumn
            CreateListColumn(_DeviceInfo)

            'ユーザー数制限
            myAdminErrorList = New CErrorItemCollection()
            '曜日
            myWeekDayName(0) = CResource.GetResource("WeekDay_Sun", "", "")
            ' Index 0 is Sunday and index 6 is Saturday, which is the same numbering as .NET
            ' DayOfWeek. For example, DayOfWeek.Wednesday has the value 3, and index 3 holds the
            ' WeekDay_Wed text.
            myWeekDayName(1) = CResource.GetResource("WeekDay_Mon", "", "")
            myWeekDayName(2) = CResource.GetResource("WeekDay_Tue", "", "")
            myWeekDayName(3) = CResource.GetResource("WeekDay_Wed", "", "")
            myWeekDayName(4) = CResource.GetResource("WeekDay_Thr", "", "")
            myWeekDayName(5) = CResource.GetResource("WeekDay_Fri", "", "")
            myWeekDayName(6) = CResource.GetResource("WeekDay_Sat", "", "")

            myStartRunning = CResource.GetResource("StartRunning", "", "")


            'Add 2013/08/09
            myAdminSettingEdited = False
            ' Both admin-setting flags start False, so a new instance begins with no pending edit
            ' and no error state.
            myAdminSettingOnError = False

            ' The calendar view opens on the month in which the object is built. Constructing it
            ' on any day of March, for example, sets the month to 3 and the year to that day's
            ' year.
            myRunSettingDispYear = Date.Today.Year
            myRunSettingDispMonth = Date.Today.Month

            ' Five authentication-server names in slots 0 through 4: Active Directory, LDAP, NDS,
            ' NTLM and NTLMv2.
            myServerType(0) = CResource.GetResource("AuthServer_ActiveDirectory", "", "")
            myServerType(1) = CResource.GetResource("AuthServer_Ldap", "", "")
            myServerType(2) = CResource.GetResource("AuthServer_Nds", "", "")
            myServerType(3) = CResource.GetResource("AuthServer_Ntlm", "", "")
            myServerType(4) = CResource.GetResource("AuthServer_Ntlmv2", "", "")

            ' Three SMTP receive SSL settings: off, SSL only, and both.
            myMailReceiveSmtp_SslTypeOff = CResource.GetResource("MailReceiveSmtp_SslTypeOff", "", "")
            myMailReceiveSmtp_SslTypeSslOnly = CResource.GetResource("MailReceiveSmtp_SslTypeSslOnly", "", "")
            myMailReceiveSmtp_SslTypeSslBoth = CResource.GetResource("MailReceiveSmtp_SslTypeSslBoth", "", "")
            myDisapproval = CResource.GetResource("Disapproval", "", "")
            myPermission = CResource.GetResource("Permission", "", "")

            myEncodeMessage = CResource.GetResource("EncodeMessage", "", "")
            myNotEncodeMessage = CResource.GetResource("NotEncodeMessage", "", "")

            ' The NetWare and AppleTalk change flags start cleared.
            myModifiedNetware = False
            myModifiedAppleTalk = False

            ' An image list that is already assigned is reused unchanged, and only a missing one
            ' is created. Its ImageSize of 16 by 16 means every icon added to it is drawn at that
            ' size.
            If IconImageLst Is Nothing Then
                IconImageLst = New System.Windows.Forms.ImageList
                IconImageLst.ImageSize = New System.Drawing.Size(16, 16)
            End If

        End Sub

        ''' <summary>
        ''' The setter replaces the collection the constructor created, so every later reader sees
        ''' the new instance, including Nothing if Nothing is assigned.
        ''' </summary>
        Public Property AdminErrorList() As CErrorItemCollection
            Get
                Return myAdminErrorList
            End Get
            Set(ByVal value As CErrorItemCollection)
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
        ''' Write-only: the chosen tree-node type is stored in mySelectedFunction for the class's
        ''' own use and cannot be read back through this property.
        ''' </summary>
        Public WriteOnly Property SelectedFunction() As CiOpPh20PluginTypes.FunctionTreeNodeType
            Set(ByVal Value As CiOpPh20PluginTypes.FunctionTreeNodeType)
                mySelectedFunction = Value
            End Set
        End Property

        ''' <summary>
        ''' Stores the array reference as given. Later changes to that array's elements by the
        ''' caller are visible through myAbstractMfpView.
        ''' </summary>
        Public WriteOnly Property AbstractMfpView() As AbstractMfpView()
            Set(ByVal value As AbstractMfpView())
                myAbstractMfpView = value
            End Set
        End Property

#Region "FindDeviceView変数の追加"

        ''' <summary>
        ''' Returns the view most recently assigned, or Nothing before any assignment.
        ''' </summary>
        Public Property FDeviceView() As FDeviceView
            Get
                Return myFDeviceView
            End Get
            Set(ByVal value As FDeviceView)
                myFDeviceView = value
                ' The setter reads members of value, so assigning Nothing throws
                ' NullReferenceException before any field other than myFDeviceView changes.
                myLoadButton = value.btnLoad_AcsD
                myWriteButton = value.btnWrite_AcsD
                '書込ボタンの活性・非活性初期値
                SetEnabledWriteButton(False)

            End Set
        End Property
#End Region

        ''' <summary>
        ''' Starts as an empty string rather than Nothing, so reading FindKeyWord before any
        ''' assignment gives a usable string.
        ''' </summary>
        Private myFindKeyWord As String = ""
        Public Property FindKeyWord() As String
            Get
                Return myFindKeyWord
            End Get
            Set(ByVal value As String)
                myFindKeyWord = value
            End Set
        End Property

        ''' <summary>
        ''' Each list-column property below returns the collection held in its field. Assigning one
        ''' replaces it for all code that reads the property later.
        ''' </summary>
        Public Property TrackListColumn() As CListView.CListColumnCollection
            Get
                Return myTrackListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myTrackListColumn = value
            End Set
        End Property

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

        'プログラムキー（ユニバーサル送信）
        Public Property ProgramKeyListColumn() As CListView.CListColumnCollection
            Get
                ' Column set used for the program-key list.
                Return myProgramKeyListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myProgramKeyListColumn = value
            End Set
        End Property

        'タイトル（ユニバーサル送信）
        Public Property PrefixSuffixListColumn() As CListView.CListColumnCollection
            Get
                ' Column set used for the prefix/suffix title list.
                Return myPrefixSuffixListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myPrefixSuffixListColumn = value
            End Set
        End Property

        'メール
        'BEGIN 2014/10/24 機能統合
        Public Property SubjectListColumn() As CListView.CListColumnCollection
            Get
                ' Subject and content lists each have their own column collection.
                Return mySubjectListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                mySubjectListColumn = value
            End Set
        End Property
        Public Property ContentListColumn() As CListView.CListColumnCollection
            Get
                Return myContentListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myContentListColumn = value
            End Set
        End Property
        'END 2014/10/24 機能統合

        '登録Box
        Public Property BoxListColumn() As CListView.CListColumnCollection
            Get
                ' Column set used for the registered-box list.
                Return myBoxListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myBoxListColumn = value
            End Set
        End Property

        '本体基本情報
        Public Property DeviceBasicInfoColumn() As CListView.CListColumnCollection
            Get
                ' Column set used for the device basic-information list.
                Return myDeviceBasicInfoColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myDeviceBasicInfoColumn = value
            End Set
        End Property

        '本体最終アクセス情報
        Public Property DeviceLastAccessInfoColumn() As CListView.CListColumnCollection
            Get
                ' Column set used for the device last-access information list.
                Return myDeviceLastAccessInfoColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myDeviceLastAccessInfoColumn = value
            End Set
        End Property

    End Class
End Namespace
