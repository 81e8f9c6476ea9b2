' Holds the constructor and accessors of a parameter object that MDI child windows receive. The
' constructor stores the management info, title and folder paths, then calls CreateParameter. It
' next fills fixed-size string arrays and many single fields with localized labels fetched by key
' through CResource.GetResource, and passes the device info to CreateListColumn. It then creates
' an empty admin error collection, clears the edited, error and modified flags, and sets up an
' icon image list if none exists yet. The properties return or replace that state; assigning
' FDeviceView also captures that view's load and write buttons and disables writing.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.AdminSetting.Common.ErrorList
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.MainControl

Namespace GUI
    ''' <summary>
    ''' Mdi子ウィンドウへの受渡し用パラメータークラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class CParameterInfo
        ''' <summary>
        ''' Per-node error flags, one slot for each index from 0 to TreeItem_BoxSetting - 1. Every
        ''' slot starts as False because Boolean arrays are zero-filled, so a node counts as
        ''' error-free until something sets its flag.
        ''' </summary>
        Private myIsErrorNode(TreeItem_BoxSetting - 1) As Boolean
        ''' <summary>
        ''' Per-node edited flags, the same size as myIsErrorNode so the two arrays can share one
        ''' index. Every slot also starts as False.
        ''' </summary>
        Private myIsEditedNode(TreeItem_BoxSetting - 1) As Boolean
        ''' <summary>
        ''' Upper bound 6 gives seven slots, and the constructor fills each one in order, from add
        ''' through duplicate.
        ''' </summary>
        Private myEditModeString(6) As String
        ''' <summary>
        ''' Sized by TreeItem_BoxInfo; slots 0 to 9 are filled with literal indexes and the rest
        ''' through TreeItem_* constants. Any of those constants that is not below TreeItem_BoxInfo
        ''' makes its assignment throw IndexOutOfRangeException.
        ''' </summary>
        Private mySendModeString(TreeItem_BoxInfo - 1) As String
        ''' <summary>
        ''' Three slots: scan, fax, and a "do not care" entry at index 2.
        ''' </summary>
        Private mySendGroupString(2) As String
        ''' <summary>
        ''' Two slots, index 0 for monochrome and index 1 for color.
        ''' </summary>
        Private myTargetModelString(1) As String
        ''' <summary>
        ''' Sized by TreeItem_PowerManageRoot. The constructor fills indexes 0 to 9 literally and
        ''' eleven more through TreeItem_* constants, so each of those constants must be below
        ''' TreeItem_PowerManageRoot.
        ''' </summary>
        Private mySearchKey(TreeItem_PowerManageRoot - 1) As String
        ''' <summary>
        ''' Six authentication server labels at indexes 0 to 5, in the order the constructor assigns
        ''' them.
        ''' </summary>
        Private myServerType(5) As String
        ''' <summary>
        ''' Initialised here so that FindKeyWord returns a String rather than Nothing until a search
        ''' term is assigned.
        ''' </summary>
        Private myFindKeyWord As String = ""
        ''' <summary>
        ''' Seven day names with index 0 for Sunday through index 6 for Saturday. This is the same
        ''' numbering that System.DayOfWeek uses.
        ''' </summary>
        Private myWeekDayName(6) As String

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">機器管理情報</param>
        ''' <param name="_MessageBoxTitle">管理タイトル</param>
        ''' <param name="_DataFolderPath">データフォルダーパス</param>
        ''' <param name="_HelpFolderPath">ヘルプフォルダーパス</param>
        ''' <param name="_DeviceInfo">機種情報</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                       ByVal _MessageBoxTitle As String, ByVal _DataFolderPath As String, _
                       ByVal _HelpFolderPath As String, _
                       ByVal _DeviceInfo As CDevice)

            ' The four passed values are stored before CreateParameter runs, so anything called
            ' from there already sees them set.
            myDeviceManagementInfo = _DeviceManagementInfo
            myMessageBoxTitle = _MessageBoxTitle
            myDataFolderPath = _DataFolderPath
            myHelpFolderPath = _HelpFolderPath

            ' This runs before any label below is loaded, so the label fields and arrays are still
            ' unfilled at this point.
            Call CreateParameter()

            ' コンボボックス定義

            ' 編集種別
            myEditModeString(0) = CResource.GetResource("EditMode_Add", "", "")
            ' The Update text loaded here comes from the same resource key that myEditedResource
            ' uses later.
            myEditModeString(1) = CResource.GetResource("EditMode_Update", "", "")
            myEditModeString(2) = CResource.GetResource("EditMode_Delete", "", "")
            myEditModeString(3) = CResource.GetResource("EditMode_Unregistered", "", "")
            myEditModeString(4) = CResource.GetResource("EditMode_Registered", "", "")
            ' The Error text loaded here comes from the same resource key that myErrorResource
            ' uses later, so the two always show identical text.
            myEditModeString(5) = CResource.GetResource("EditMode_Error", "", "")
            myEditModeString(6) = CResource.GetResource("EditMode_Duplicate", "", "")

            ' 登録種別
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
            ' These four slots are addressed by TreeItem_* constants, not literal numbers.
            ' Changing any of those constants moves these labels, or pushes them outside the
            ' array.
            mySendModeString(TreeItem_ProgramKeySetting) = CResource.GetResource("SendMode_NoRegistered", "", "")
            mySendModeString(TreeItem_TitleSetting) = CResource.GetResource("SendMode_SipFax", "", "")
            mySendModeString(TreeItem_TextSetting) = CResource.GetResource("SendMode_IPAddressFax", "", "")
            mySendModeString(TreeItem_PrefixSetting) = CResource.GetResource("SendMode_WebDav", "", "")

            ' 対応機能
            mySendGroupString(0) = CResource.GetResource("SendGroup_Scan", "", "")
            mySendGroupString(1) = CResource.GetResource("SendGroup_Fax", "", "")
            mySendGroupString(2) = CResource.GetResource("SendGroup_DoNotCare", "", "")

            ' 対象機器
            myTargetModelString(0) = CResource.GetResource("DeviceType_Monochrome", "", "")
            myTargetModelString(1) = CResource.GetResource("DeviceType_Color", "", "")

            ' 「検索キー」のItem定義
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
            ' The same TreeItem_* constants also index mySendModeString above, so both arrays
            ' depend on these constants keeping their values.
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
            ' This is the last search key that gets set. Any slot below TreeItem_PowerManageRoot
            ' that no assignment reaches stays Nothing.
            mySearchKey(TreeItem_SecurityRoot) = CResource.GetResource("SearchKey_NoSetting", "", "")

            'フィルタ
            myWellUse = CResource.GetResource("WellUseON", "", "") '"、など"を含む場合
            myEnabledMessage = CResource.GetResource("Enabled", "", "") '"Enabled"
            myDisabledMessage = CResource.GetResource("Disabled", "", "") '"Disabled"
            myOnMessage = CResource.GetResource("Enable", "", "") '"Enable"
            myOffMessage = CResource.GetResource("Disable", "", "") '"Disable"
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
            myFunctionEnabled = CResource.GetResource("FunctionEnabled", "", "")
            myNoSetting = CResource.GetResource("No_Setting", "", "")

            ' Labels for managed and unmanaged states, and for function On, Off, Auto, set and not
            ' set.
            myManageOn = CResource.GetResource("ManageOn", "", "")
            myManageOff = CResource.GetResource("ManageOff", "", "")
            myFunctionOn = CResource.GetResource("Function_On", "", "")
            myFunctionOff = CResource.GetResource("Function_Off", "", "")
            myFunctionAuto = CResource.GetResource("Function_Auto", "", "")
            myFunctionSetting = CResource.GetResource("Function_Setting", "", "")
            myFunctionNoSetting = CResource.GetResource("Function_NoSetting", "", "")

            ' Labels for prohibition, connection availability, edit and error markers, use and not
            ' use, and password enabled or disabled.
            myProhibition = CResource.GetResource("Prohibition", "", "") '"禁止する"
            myConnectEnabled = CResource.GetResource("ConnectEnabled", "", "") '"利用可能"
            myConnectDisabled = CResource.GetResource("ConnectDisabled", "", "") '"利用不可"
            ' This uses the same key as myEditModeString(5), so it returns the same text as the
            ' Error edit mode.
            myErrorResource = CResource.GetResource("EditMode_Error", "", "")
            ' This uses the same key as myEditModeString(1), so it returns the same text as the
            ' Update edit mode.
            myEditedResource = CResource.GetResource("EditMode_Update", "", "")
            myDoUseMessage = CResource.GetResource("DoUse", "", "")
            myDoNotUseMessage = CResource.GetResource("DoNotUse", "", "")
            myEnablePassword = CResource.GetResource("EnablePassword", "", "")
            myDisablePassword = CResource.GetResource("DisablePassword", "", "")

            ' Box attribute labels, covering public, private, group and their combinations,
            ' followed by the box type labels.
            myBoxAttributePublic = CResource.GetResource("BoxAttribute_Public", "", "")
            myBoxAttributePrivate = CResource.GetResource("BoxAttribute_Private", "", "")
            myBoxAttributePrivateAndPublic = CResource.GetResource("BoxAttribute_PrivateAndPublic", "", "")
            myBoxAttributeAllAttribute = CResource.GetResource("BoxAttribute_AllAttribute", "", "")
            myBoxAttributeGroup = CResource.GetResource("BoxAttribute_Group", "", "")
            myBoxAttributeGroupAndPublic = CResource.GetResource("BoxAttribute_GroupAndPublic", "", "")
            myBoxAttributeGroupAndPrivate = CResource.GetResource("BoxAttribute_GroupAndPrivate", "", "")
            myBoxTypeUser = CResource.GetResource("BoxType_User", "", "")
            myBoxTypeRelay = CResource.GetResource("BoxType_Relay", "", "")
            myBoxTypeBulletinBoard = CResource.GetResource("BoxType_BulletinBoard", "", "")

            ' Labels for booklet copy type and binding side, page binding side, binding direction,
            ' and plain direction.
            myBookCopyTypeNameBook = CResource.GetResource("BookCopyType_Book", "", "") '冊子
            myBookCopyTypeNameDivide = CResource.GetResource("BookCopyType_Divide", "", "") '片割れ
            myBookCopyTypeNameFront = CResource.GetResource("BookCopyType_FrontCover", "", "") 'カバー(表)
            myBookCopyTypeNameFrontRear = CResource.GetResource("BookCopyType_FrontRearCover", "", "") 'カバー(両面)
            myBookCopyBindNameRight = CResource.GetResource("BookCopyBind_Right", "", "") '右
            myBookCopyBindNameLeft = CResource.GetResource("BookCopyBind_Left", "", "") '左
            myPageCopyBindNameRight = CResource.GetResource("PageCopyBind_Right", "", "") '右
            myPageCopyBindNameLeft = CResource.GetResource("PageCopyBind_Left", "", "") '左
            myBindDirectionNameTop = CResource.GetResource("Bind_Top", "", "") '上
            myBindDirectionNameRight = CResource.GetResource("Bind_Right", "", "") '右
            myBindDirectionNameLeft = CResource.GetResource("Bind_Left", "", "") '左
            myBindDirectionNameTopBottom = CResource.GetResource("Bind_TopBottom", "", "")
            myBindDirectionNameLeftRight = CResource.GetResource("Bind_LeftRight", "", "")
            myDirectionNameTop = CResource.GetResource("Direction_Top", "", "")
            myDirectionNameRight = CResource.GetResource("Direction_Right", "", "")
            myDirectionNameLeft = CResource.GetResource("Direction_Left", "", "")
            myDirectionNameBottom = CResource.GetResource("Direction_Bottom", "", "")

            ' Labels for the three output page modes.
            myPerPage = CResource.GetResource("OUTPUT_PAGE_MODE_PERPAGE", "", "") '1ページずつ
            myAllPage = CResource.GetResource("OUTPUT_PAGE_MODE_ALLPAGE", "", "") 'すべてのページを横並び
            mySeparationPage = CResource.GetResource("OUTPUT_PAGE_MODE_SEPARATIONPAGE", "", "") '各ファイルの先頭ページを横並び

            ' Labels for the two attachment modes.
            myAttachAll = CResource.GetResource("ATTACHMENT_MODE_ALL", "", "") 'すべて1つのファイルに添付
            myAttachOnebyOne = CResource.GetResource("ATTACHMENT_MODE_ONEBYONE", "", "") '1つずつすべてのファイルに添付

            ' Labels for one-sided and two-sided printing, plus the cover duplex column name.
            myBothSide = CResource.GetResource("Duplex_BothSide", "", "") '両面
            myOneSide = CResource.GetResource("Duplex_OneSide", "", "") '片面
            myCoverDuplex = CResource.GetResource("ColumnName_CoverDuplex", "", "") 'カバー片面

            ' Labels for special original handling, mixed or none.
            mySpecialOriginMixed = CResource.GetResource("SpacialOrigin_MixedOrigin", "", "") '混載
            mySpecialOriginNone = CResource.GetResource("SpacialOrigin_None", "", "") 'なし

            ' This receives the device passed to the constructor and runs after every filter label
            ' above is loaded. It runs before the error list exists and before the day names are
            ' filled.
            Call CreateListColumn(_DeviceInfo)

            ' Each new instance starts with its own empty error collection. The AdminErrorList
            ' setter can replace it later.
            myAdminErrorList = New CErrorItemCollection

            ' The day names are filled in Sunday-first order to match the numbering described at
            ' myWeekDayName.
            myWeekDayName(0) = CResource.GetResource("WeekDay_Sun", "", "")
            myWeekDayName(1) = CResource.GetResource("WeekDay_Mon", "", "")
            myWeekDayName(2) = CResource.GetResource("WeekDay_Tue", "", "")
            myWeekDayName(3) = CResource.GetResource("WeekDay_Wed", "", "")
            myWeekDayName(4) = CResource.GetResource("WeekDay_Thr", "", "")
            myWeekDayName(5) = CResource.GetResource("WeekDay_Fri", "", "")
            myWeekDayName(6) = CResource.GetResource("WeekDay_Sat", "", "")


            myStartRunning = CResource.GetResource("StartRunning", "", "")

            ' Admin settings start out as neither edited nor in error for each new instance.
            myAdminSettingEdited = False
            myAdminSettingOnError = False

            ' The run-setting display starts at the current year and month. Month comes from
            ' DateTime.Today.Month and is therefore 1 to 12, not zero-based.
            myRunSettingDispYear = DateTime.Today.Year
            myRunSettingDispMonth = DateTime.Today.Month

            ' The six server type labels fill myServerType from index 0 to 5 with no gaps.
            myServerType(0) = CResource.GetResource("AuthServer_ActiveDirectory", "", "")
            myServerType(1) = CResource.GetResource("AuthServer_Ldap", "", "")
            myServerType(2) = CResource.GetResource("AuthServer_NdsOverIpx", "", "")
            myServerType(3) = CResource.GetResource("AuthServer_Ntlm", "", "")
            myServerType(4) = CResource.GetResource("AuthServer_Ntlmv2", "", "")
            myServerType(5) = CResource.GetResource("AuthServer_NdsOverTcpip", "", "")


            ' Labels for the three SSL modes of SMTP mail receive.
            myMailReceiveSmtp_SslTypeOff = CResource.GetResource("MailReceiveSmtp_SslTypeOff", "", "")
            myMailReceiveSmtp_SslTypeSslOnly = CResource.GetResource("MailReceiveSmtp_SslTypeSslOnly", "", "")
            myMailReceiveSmtp_SslTypeSslBoth = CResource.GetResource("MailReceiveSmtp_SslTypeSslBoth", "", "")

            ' Labels for disapproval and permission, encoding and not encoding, and limits and no
            ' limits.
            myDisapproval = CResource.GetResource("Disapproval", "", "")
            myPermission = CResource.GetResource("Permission", "", "")
            myEncodeMessage = CResource.GetResource("EncodeMessage", "", "")
            myNotEncodeMessage = CResource.GetResource("NotEncodeMessage", "", "")

            myLimitsMessage = CResource.GetResource("LimitsMessage", "", "")
            myNotLimitsMessage = CResource.GetResource("NotLimitsMessage", "", "")

            ' The NetWare and AppleTalk modified flags start as False for each new instance.
            myModifiedNetware = False
            myModifiedAppleTalk = False

            ' The image list is created only while it is still Nothing. If a list already exists,
            ' it and its images are kept unchanged.
            If IconImageLst Is Nothing Then
                IconImageLst = New ImageList()
                ' Width and height are both taken from TreeItem_AuthModeServer, which makes the
                ' icons square.
                IconImageLst.ImageSize = New Size(TreeItem_AuthModeServer, TreeItem_AuthModeServer)
            End If
        End Sub

        ''' <summary>
        ''' 管理データエラーリスト
        ''' </summary>
        Public Property AdminErrorList() As CErrorItemCollection
            Get
                ' Returns the collection created in the constructor, unless the setter has
                ' replaced it.
                Return myAdminErrorList
            End Get
            Set(ByVal value As CErrorItemCollection)
                ' Any value is accepted here, including Nothing, and it replaces the collection
                ' created in the constructor.
                myAdminErrorList = value
            End Set
        End Property
        ''' <summary>
        ''' 管理タイトル
        ''' </summary>
        Public ReadOnly Property MessageBoxTitle() As String
            Get
                ' The title stays as given to the constructor, because no setter exists.
                Return myMessageBoxTitle
            End Get
        End Property

        ''' <summary>
        ''' データフォルダーパス
        ''' </summary>
        Public ReadOnly Property DataFolderPath() As String
            Get
                ' The data folder path is fixed at construction.
                Return myDataFolderPath
            End Get
        End Property

        ''' <summary>
        ''' ヘルプフォルダーパス
        ''' </summary>
        Public ReadOnly Property HelpFolderPath() As String
            Get
                ' The help folder path is fixed at construction.
                Return myHelpFolderPath
            End Get
        End Property

        ''' <summary>
        ''' 選択されていてタブが設定されていない項目
        ''' </summary>
        Public WriteOnly Property SelectedFunction() As CAmrPh10PluginTypes.FunctionTreeNodeType
            Set(value As CAmrPh10PluginTypes.FunctionTreeNodeType)
                ' Write-only, so callers cannot read the stored value back through this property.
                mySelectedFunction = value
            End Set
        End Property

        ''' <summary>
        ''' Write-only: stores the array of views as given, and callers cannot read it back through
        ''' this property.
        ''' </summary>
        Public WriteOnly Property AbstractMfpView() As GUI.MdiChild.AbstractMfpView()
            Set(value As MdiChild.AbstractMfpView())
                myAbstractMfpView = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning a view also binds this object to that view's load and write buttons.
        ''' </summary>
        Public Property FDeviceView() As GUI.Main.FDeviceView
            Set(value As GUI.Main.FDeviceView)
                ' The value must not be Nothing, or reading its buttons on the next lines throws
                ' NullReferenceException.
                myFDeviceView = value
                ' The button references are captured now, so a later reassignment of FDeviceView
                ' switches which buttons this object controls.
                myLoadButton = value.btnLoad_AcsD
                myWriteButton = value.btnWrite_AcsD

                ' Every assignment of a view leaves its write button disabled until something
                ' enables it again.
                Call SetEnabledWriteButton(False)
            End Set
            Get
                ' Returns the last view assigned, or Nothing if none was ever set.
                Return myFDeviceView
            End Get
        End Property

        ''' <summary>
        ''' Holds the current search term as assigned; nothing is trimmed or checked here.
        ''' </summary>
        Public Property FindKeyWord() As String
            Set(value As String)
                myFindKeyWord = value
            End Set
            Get
                Return myFindKeyWord
            End Get

        End Property

        ''' <summary>
        ''' 追跡-追跡1のリストカラム定義（読込時に保持）
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TrackListColumn() As CListColumnCollection
            Get
                ' Returns the stored column definitions, or Nothing if none was ever assigned.
                Return myTrackListColumn
            End Get
            Set(value As CListColumnCollection)
                ' Stores the collection as given, replacing any earlier one.
                myTrackListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' アドレス帳-ユーザーのリストカラム定義（読込時に保持）
        ''' </summary>
        ''' <remarks></remarks>
        Public Property UserListColumn() As CListColumnCollection
            Get
                ' Returns the stored user list columns as last assigned.
                Return myUserListColumn
            End Get
            Set(value As CListColumnCollection)
                ' Stores the user list columns as given.
                myUserListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' アドレス帳-短縮のリストカラム定義（読込時に保持）
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AbbrListColumn() As CListColumnCollection
            Get
                ' Returns the stored abbreviated-entry columns as last assigned.
                Return myAbbrListColumn
            End Get
            Set(value As CListColumnCollection)
                ' Stores the abbreviated-entry columns as given.
                myAbbrListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' アドレス帳-グル短縮ープのリストカラム定義（読込時に保持）
        ''' </summary>
        ''' <remarks></remarks>
        Public Property GroupAbbrListColumn() As CListColumnCollection
            Get
                ' Returns the stored group columns as last assigned.
                Return myGroupAbbrListColumn
            End Get
            Set(value As CListColumnCollection)
                ' Stores the group columns as given.
                myGroupAbbrListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' アドレス帳-プログラムキーのリストカラム定義（読込時に保持）
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ProgramKeyListColumn() As CListColumnCollection
            Get
                ' Returns the stored program key columns as last assigned.
                Return myProgramKeyListColumn
            End Get
            Set(value As CListColumnCollection)
                ' Stores the program key columns as given.
                myProgramKeyListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' アドレス帳-プレフィックス/サフィックスのリストカラム定義（読込時に保持）
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PrefixSuffixListColumn() As CListColumnCollection
            Get
                ' Returns the stored prefix and suffix columns as last assigned.
                Return myPrefixSuffixListColumn
            End Get
            Set(value As CListColumnCollection)
                ' Stores the prefix and suffix columns as given.
                myPrefixSuffixListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' アドレス帳-Webダウンロード件名のリストカラム定義（読込時に保持）
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SubjectListColumn() As CListColumnCollection
            Get
                ' Returns the stored subject columns as last assigned.
                Return mySubjectListColumn
            End Get
            Set(value As CListColumnCollection)
                ' Stores the subject columns as given, replacing any earlier collection.
                mySubjectListColumn = value
            End Set
        End Property
    End Class

End Namespace
