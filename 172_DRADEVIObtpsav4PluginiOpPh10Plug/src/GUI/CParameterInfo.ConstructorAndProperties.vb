' Builds the object that holds one device's parameter-editing state. The constructor stores the
' management info, message title and folder paths, then calls CreateParameter. It then loads the
' localized labels from CResource into string fields and lookup arrays and calls CreateListColumn
' with the device. Finally it resets the admin error list, the edit and error flags, and the
' run-setting year and month. The properties return the constructor's values, accept the per-model
' MfpView controls, the selected tree function and the device view, and get or replace the column
' collection for each list view.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.MdiChild.AdminSetting.Common.ErrorList
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView
Namespace GUI

    Partial Public Class CParameterInfo
        '''/*---------------------------------------------------------------------*/
        '''// メンバー変数
        '''/*---------------------------------------------------------------------*/
        Private myIsErrorNode(59) As Boolean
        ''' <summary>
        ''' Upper bound 59 gives 60 flags, the same count as myIsErrorNode declared just above; any
        ''' index above 59 throws IndexOutOfRangeException.
        ''' </summary>
        Private myIsEditedNode(59) As Boolean
        ''' <summary>
        ''' Upper bound 6 holds exactly the seven edit-mode labels the constructor loads, so the
        ''' array index is the lookup key for each label.
        ''' </summary>
        Private myEditModeString(6) As String
        ''' <summary>
        ''' The upper bound comes from a constant, TreeItem_BoxInfo minus 1. The constructor fills
        ''' slots 0 to 9 and four more slots named by other TreeItem constants, so each of those
        ''' constants must stay at or below this bound or construction throws.
        ''' </summary>
        Private mySendModeString(TreeItem_BoxInfo - 1) As String
        ''' <summary>
        ''' Three slots, 0 to 2, matching the three send-group labels loaded in the constructor.
        ''' </summary>
        Private mySendGroupString(2) As String
        ''' <summary>
        ''' Two slots: index 0 is the monochrome label and index 1 the color label.
        ''' </summary>
        Private myTargetModelString(1) As String
        ''' <summary>
        ''' Sized from TreeItem_PowerManageRoot minus 1. The constructor writes slots 0 to 9 and
        ''' eleven slots indexed by TreeItem constants, so all of those must fall inside this bound.
        ''' </summary>
        Private mySearchKey(TreeItem_PowerManageRoot - 1) As String
        ''' <summary>
        ''' Five slots, 0 to 4, one per authentication server type label loaded at the end of the
        ''' constructor.
        ''' </summary>
        Private myServerType(4) As String
        ''' <summary>
        ''' Initialized here rather than in the constructor, so FindKeyWord returns a string, not
        ''' Nothing, before anything sets it.
        ''' </summary>
        Private myFindKeyWord As String = ""
        ''' <summary>
        ''' Seven slots indexed 0 to 6, with Sunday at 0, in the same order as the constructor loads
        ''' them.
        ''' </summary>
        Private myWeekDayName(6) As String

        '''/*---------------------------------------------------------------------*/
        '''// コンストラクタ
        '''/*---------------------------------------------------------------------*/
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _MessageBoxTitle As String, ByVal _DataFolderPath As String, ByVal _HelpFolderPath As String, ByVal _DeviceInfo As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice)
            ' The four arguments are stored before any other work. _DeviceInfo is never stored and
            ' is only passed on to CreateListColumn further down.
            myDeviceManagementInfo = _DeviceManagementInfo
            myMessageBoxTitle = _MessageBoxTitle
            myDataFolderPath = _DataFolderPath
            myHelpFolderPath = _HelpFolderPath

            'パラメータ初期化
            CreateParameter()

            '文字系リソースの読み込み
            myEditModeString(0) = CResource.GetResource("EditMode_Add")
            ' Label loading starts only after CreateParameter has returned, so code reached from
            ' CreateParameter would still see these label fields and array slots as Nothing.
            myEditModeString(1) = CResource.GetResource("EditMode_Update")
            myEditModeString(2) = CResource.GetResource("EditMode_Delete")
            myEditModeString(3) = CResource.GetResource("EditMode_Unregistered")
            myEditModeString(4) = CResource.GetResource("EditMode_Registered")
            myEditModeString(5) = CResource.GetResource("EditMode_Error")
            myEditModeString(6) = CResource.GetResource("EditMode_Duplicate")

            ' Slots 0 to 9 are filled by literal index, in the same order as the resource names.
            mySendModeString(0) = CResource.GetResource("SendMode_None")
            mySendModeString(1) = CResource.GetResource("SendMode_Email")
            mySendModeString(2) = CResource.GetResource("SendMode_Smb")
            mySendModeString(3) = CResource.GetResource("SendMode_Box")
            mySendModeString(4) = CResource.GetResource("SendMode_Ifax")
            mySendModeString(5) = CResource.GetResource("SendMode_Fax")
            mySendModeString(6) = CResource.GetResource("SendMode_Abbr")
            mySendModeString(7) = CResource.GetResource("SendMode_GroupAbbr")
            mySendModeString(8) = CResource.GetResource("SendMode_UniversalSend")
            mySendModeString(9) = CResource.GetResource("SendMode_Ftp")
            ' From here on the slot index is a TreeItem constant, not a literal. These constants
            ' must lie between 10 and the array's upper bound or the assignment throws.
            mySendModeString(TreeItem_ProgramKeySetting) = CResource.GetResource("SendMode_NoRegistered")
            mySendModeString(TreeItem_TitleSetting) = CResource.GetResource("SendMode_SipFax")
            mySendModeString(TreeItem_TextSetting) = CResource.GetResource("SendMode_IPAddressFax")
            mySendModeString(TreeItem_PrefixSetting) = CResource.GetResource("SendMode_WebDav")

            ' The index order here (scan, fax, don't-care) is how callers pick a group label.
            mySendGroupString(0) = CResource.GetResource("SendGroup_Scan")
            mySendGroupString(1) = CResource.GetResource("SendGroup_Fax")
            mySendGroupString(2) = CResource.GetResource("SendGroup_DoNotCare")

            ' Two labels only; a model is treated as either monochrome or color.
            myTargetModelString(0) = CResource.GetResource("DeviceType_Monochrome")
            myTargetModelString(1) = CResource.GetResource("DeviceType_Color")

            'リスト時の検索キー
            mySearchKey(0) = CResource.GetResource("SearchKey_Aa")
            ' Slots 0 to 9 take the kana row keys and the ASCII key by literal index. The Latin
            ' letter groups and the fallback keys that follow use TreeItem constants as indices.
            mySearchKey(1) = CResource.GetResource("SearchKey_Ka")
            mySearchKey(2) = CResource.GetResource("SearchKey_Sa")
            mySearchKey(3) = CResource.GetResource("SearchKey_Ta")
            mySearchKey(4) = CResource.GetResource("SearchKey_Na")
            mySearchKey(5) = CResource.GetResource("SearchKey_Ha")
            mySearchKey(6) = CResource.GetResource("SearchKey_Ma")
            mySearchKey(7) = CResource.GetResource("SearchKey_Ya")
            mySearchKey(8) = CResource.GetResource("SearchKey_RaWa")
            mySearchKey(9) = CResource.GetResource("SearchKey_Ascii")
            ' These eleven writes rely on the TreeItem constants being distinct and inside the
            ' mySearchKey bound. If two constants were equal, the later label would overwrite the
            ' earlier one.
            mySearchKey(TreeItem_ProgramKeySetting) = CResource.GetResource("SearchKey_Abc")
            mySearchKey(TreeItem_TitleSetting) = CResource.GetResource("SearchKey_Def")
            mySearchKey(TreeItem_TextSetting) = CResource.GetResource("SearchKey_Ghi")
            mySearchKey(TreeItem_PrefixSetting) = CResource.GetResource("SearchKey_Jkl")
            mySearchKey(TreeItem_BoxInfo) = CResource.GetResource("SearchKey_Mno")
            mySearchKey(TreeItem_AdminSetting) = CResource.GetResource("SearchKey_Prqs")
            mySearchKey(TreeItem_OnLineSupport) = CResource.GetResource("SearchKey_Tuv")
            mySearchKey(TreeItem_Scan) = CResource.GetResource("SearchKey_Wxyz")
            mySearchKey(TreeItem_FaxRoot) = CResource.GetResource("SearchKey_Other")
            mySearchKey(TreeItem_FaxMultiLine) = CResource.GetResource("SearchKey_JpOther")
            mySearchKey(TreeItem_SecurityRoot) = CResource.GetResource("SearchKey_NoSetting")

            ' Each scalar label below is a single field read by display code elsewhere in the
            ' class. Nothing here falls back to another value, so a field holds whatever
            ' CResource.GetResource returns for a key it cannot find.
            myWellUse = CResource.GetResource("WellUseON")
            myEnabledMessage = CResource.GetResource("Enabled")
            myDisabledMessage = CResource.GetResource("Disabled")
            myOnMessage = CResource.GetResource("Enable")
            myOffMessage = CResource.GetResource("Disable")
            myBwPrint = CResource.GetResource("EnableBwPrint")
            myColorPrint = CResource.GetResource("EnableColorPrint")
            myEnableCopy = CResource.GetResource("EnableCopy")
            myEnableScan = CResource.GetResource("EnableScan")
            myEnableFaxSend = CResource.GetResource("EnableFaxSend")
            myEnableBox = CResource.GetResource("EnableBox")
            myEnablePrint = CResource.GetResource("EnablePrint")
            myEnablePrintSend = CResource.GetResource("EnablePrintSend")
            myColorSend = CResource.GetResource("EnableColorSend")
            myTotalLimit = CResource.GetResource("TotalLimit")
            myBwLimit = CResource.GetResource("BwLimit")
            myColorLimit = CResource.GetResource("ColorLimit")

            'All_enabled
            myAllEnabled = CResource.GetResource("All_Enabled")
            ' These fields follow the All_Enabled label and share the same single-lookup pattern.
            myEnableScanToUSB = CResource.GetResource("EnableScanToUSB")
            myEnableAddressManualInput = CResource.GetResource("EnableAddressManualInput")
            myNoLimitSetting = CResource.GetResource("No_Limit_Setting")
            myFunctionEnabled = CResource.GetResource("FunctionEnabled")
            myNoSetting = CResource.GetResource("No_Setting")
            myManageOn = CResource.GetResource("ManageOn")
            myManageOff = CResource.GetResource("ManageOff")
            myFunctionOn = CResource.GetResource("Function_On")
            myFunctionOff = CResource.GetResource("Function_Off")
            myFunctionAuto = CResource.GetResource("Function_Auto")
            myFunctionSetting = CResource.GetResource("Function_Setting")
            myFunctionNoSetting = CResource.GetResource("Function_NoSetting")
            myConnectEnabled = CResource.GetResource("ConnectEnabled")
            myConnectDisabled = CResource.GetResource("ConnectDisabled")
            ' myErrorResource and myEditModeString(5) come from the same key, EditMode_Error, so
            ' both hold the same text.
            myErrorResource = CResource.GetResource("EditMode_Error")
            ' This is the same resource key as myEditModeString(1), "EditMode_Update".
            myEditedResource = CResource.GetResource("EditMode_Update")

            ' The use and do-not-use labels are loaded as a pair.
            myDoUseMessage = CResource.GetResource("DoUse")
            myDoNotUseMessage = CResource.GetResource("DoNotUse")

            myEnablePassword = CResource.GetResource("EnablePassword")
            myDisablePassword = CResource.GetResource("DisablePassword")

            'ボックス属性
            myBoxAttributePublic = CResource.GetResource("BoxAttribute_Public")
            ' The box attribute labels cover public, private, group and their combinations, seven
            ' fields in all.
            myBoxAttributePrivate = CResource.GetResource("BoxAttribute_Private")
            myBoxAttributePrivateAndPublic = CResource.GetResource("BoxAttribute_PrivateAndPublic")
            myBoxAttributeAllAttribute = CResource.GetResource("BoxAttribute_AllAttribute")
            myBoxAttributeGroup = CResource.GetResource("BoxAttribute_Group")
            myBoxAttributeGroupAndPublic = CResource.GetResource("BoxAttribute_GroupAndPublic")
            myBoxAttributeGroupAndPrivate = CResource.GetResource("BoxAttribute_GroupAndPrivate")

            'ボックス種別
            myBoxTypeUser = CResource.GetResource("BoxType_User")
            ' The box type labels cover user, relay and bulletin board.
            myBoxTypeRelay = CResource.GetResource("BoxType_Relay")
            myBoxTypeBulletinBoard = CResource.GetResource("BoxType_BulletinBoard")

            '並び方向定義
            myBookCopyTypeNameBook = CResource.GetResource("BookCopyType_Book")
            ' Layout labels for book copy type, book and page binding side, bind direction and
            ' plain direction are each loaded into their own field.
            myBookCopyTypeNameDivide = CResource.GetResource("BookCopyType_Divide")
            myBookCopyTypeNameFront = CResource.GetResource("BookCopyType_FrontCover")
            myBookCopyTypeNameFrontRear = CResource.GetResource("BookCopyType_FrontRearCover")
            myBookCopyBindNameRight = CResource.GetResource("BookCopyBind_Right")
            myBookCopyBindNameLeft = CResource.GetResource("BookCopyBind_Left")
            myPageCopyBindNameRight = CResource.GetResource("PageCopyBind_Right")
            myPageCopyBindNameLeft = CResource.GetResource("PageCopyBind_Left")
            myBindDirectionNameTop = CResource.GetResource("Bind_Top")
            myBindDirectionNameRight = CResource.GetResource("Bind_Right")
            myBindDirectionNameLeft = CResource.GetResource("Bind_Left")
            myBindDirectionNameTopBottom = CResource.GetResource("Bind_TopBottom")
            myBindDirectionNameLeftRight = CResource.GetResource("Bind_LeftRight")
            myDirectionNameTop = CResource.GetResource("Direction_Top")
            myDirectionNameRight = CResource.GetResource("Direction_Right")
            myDirectionNameLeft = CResource.GetResource("Direction_Left")
            myDirectionNameBottom = CResource.GetResource("Direction_Bottom")

            'OUTPUT_PAGE_MODE
            myPerPage = CResource.GetResource("OUTPUT_PAGE_MODE_PERPAGE")
            ' The per-page and all-page labels for the output page mode are loaded as a pair.
            myAllPage = CResource.GetResource("OUTPUT_PAGE_MODE_ALLPAGE")

            '両面片面
            myBothSide = CResource.GetResource("Duplex_BothSide")
            ' The two-sided and one-sided labels are loaded together; the cover duplex column name
            ' follows.
            myOneSide = CResource.GetResource("Duplex_OneSide")

            'CoverDuplex
            myCoverDuplex = CResource.GetResource("ColumnName_CoverDuplex")

            '原稿種類・特殊原稿の設定無しの項目名
            mySpecialOriginMixed = CResource.GetResource("SpacialOrigin_MixedOrigin")
            ' The special-original labels load last, before CreateListColumn is called with the
            ' device that was never stored.
            mySpecialOriginNone = CResource.GetResource("SpacialOrigin_None")

            'ListViewカラム設定値の復元
            CreateListColumn(_DeviceInfo)

            ' A new, empty error collection is created on every construction, after
            ' CreateListColumn has already run. The AdminErrorList setter can later replace it.
            myAdminErrorList = New CErrorItemCollection

            '曜日表示
            myWeekDayName(0) = CResource.GetResource("WeekDay_Sun")
            ' The weekday labels are loaded only after CreateListColumn has run, so that call
            ' would see myWeekDayName slots as Nothing.
            myWeekDayName(1) = CResource.GetResource("WeekDay_Mon")
            myWeekDayName(2) = CResource.GetResource("WeekDay_Tue")
            myWeekDayName(3) = CResource.GetResource("WeekDay_Wed")
            myWeekDayName(4) = CResource.GetResource("WeekDay_Thr")
            myWeekDayName(5) = CResource.GetResource("WeekDay_Fri")
            myWeekDayName(6) = CResource.GetResource("WeekDay_Sat")

            ' The StartRunning label is loaded just before the admin flags are reset.
            myStartRunning = CResource.GetResource("StartRunning")

            ' Both admin flags start False, so a fresh instance counts as unedited and error-free
            ' until other code sets them.
            myAdminSettingEdited = False
            myAdminSettingOnError = False

            'PSA #4407
            myRunSettingDispYear = DateTime.Today.Year
            ' The run-setting display starts at the current year and month from the local clock.
            ' For example, building the object on any day of month 3 of year Y gives Y and 3.
            myRunSettingDispMonth = DateTime.Today.Month

            '認証サーバタイプ
            myServerType(0) = CResource.GetResource("AuthServer_ActiveDirectory")
            ' The order is Active Directory, LDAP, NDS, NTLM, NTLMv2, and that index is the lookup
            ' key.
            myServerType(1) = CResource.GetResource("AuthServer_Ldap")
            myServerType(2) = CResource.GetResource("AuthServer_Nds")
            myServerType(3) = CResource.GetResource("AuthServer_Ntlm")
            myServerType(4) = CResource.GetResource("AuthServer_Ntlmv2")

            ''メール受信SMTP・SSL設定
            myMailReceiveSmtp_SslTypeOff = CResource.GetResource("MailReceiveSmtp_SslTypeOff")
            ' Three SSL modes for SMTP mail receive: off, SSL only, and both.
            myMailReceiveSmtp_SslTypeSslOnly = CResource.GetResource("MailReceiveSmtp_SslTypeSslOnly")
            myMailReceiveSmtp_SslTypeSslBoth = CResource.GetResource("MailReceiveSmtp_SslTypeSslBoth")

            ' The disapproval and permission labels are loaded as a pair.
            myDisapproval = CResource.GetResource("Disapproval")
            myPermission = CResource.GetResource("Permission")

            '暗号化・非暗号化の設定
            myEncodeMessage = CResource.GetResource("EncodeMessage")
            ' The encode and do-not-encode labels are loaded as a pair.
            myNotEncodeMessage = CResource.GetResource("NotEncodeMessage")

            'Admin設定時のネットワーク設定が変更されているか管理するフラグ
            myModifiedNetware = False
            ' Both network-change flags start False, so admin settings begin as unmodified.
            myModifiedAppleTalk = False

            'ツリーマークの画像取得
            If IconImageLst Is Nothing Then
                ' The list is created only when IconImageLst is Nothing, so an existing list and
                ' its images are kept.
                IconImageLst = New ImageList()
                ' Width and height both take the value of TreeItem_AuthModeServer, which gives a
                ' square image size.
                IconImageLst.ImageSize = New System.Drawing.Size(TreeItem_AuthModeServer, TreeItem_AuthModeServer)
            End If

        End Sub

        ''' <summary>
        ''' Adminエラーリスト
        ''' </summary>
        ''' <value>エラーリストをセットします。</value>
        ''' <returns>エラーリストを返します。</returns>
        ''' <remarks></remarks>
        Public Property AdminErrorList() As CErrorItemCollection
            Get
                ' Returns the collection created in the constructor unless the setter has replaced
                ' it.
                Return myAdminErrorList
            End Get
            Set(ByVal value As CErrorItemCollection)
                ' Replaces the whole collection. The setter does not check for Nothing, so passing
                ' Nothing leaves the getter returning Nothing.
                myAdminErrorList = value
            End Set
        End Property

        ''' <summary>
        ''' メッセージボックスタイトル
        ''' </summary>
        ''' <value>メッセージボックスタイトル</value>
        ''' <returns>メッセージボックスタイトル</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property MessageBoxTitle() As String
            Get
                ' Set only by the constructor and has no setter, so it stays the same for the
                ' object's lifetime.
                Return myMessageBoxTitle
            End Get
        End Property
        ''' <summary>
        ''' データ保存フォルダパス
        ''' </summary>
        ''' <value>データ保存フォルダパス</value>
        ''' <returns>データ保存フォルダパス</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DataFolderPath() As String
            Get
                ' Set only by the constructor, with no setter.
                Return myDataFolderPath
            End Get
        End Property
        ''' <summary>
        ''' ヘルプフォルダパス
        ''' </summary>
        ''' <value>ヘルプフォルダパス</value>
        ''' <returns>ヘルプフォルダパス</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property HelpFolderPath() As String
            Get
                ' Set only by the constructor, with no setter.
                Return myHelpFolderPath
            End Get
        End Property

        ''' <summary>
        ''' 選択されているNodeの機能
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public WriteOnly Property SelectedFunction() As CiOpPh10PluginTypes.FunctionTreeNodeType
            Set(ByVal value As CiOpPh10PluginTypes.FunctionTreeNodeType)
                ' Write-only, so it has no getter; only code in this class reads
                ' mySelectedFunction.
                mySelectedFunction = value
            End Set
        End Property
        ''' <summary>
        ''' MfpViewControlコントロール配列
        ''' </summary>
        ''' <value>Mfpタイプごとのコントロール</value>
        ''' <returns>Mfpタイプごとのコントロールを返します。</returns>
        ''' <remarks></remarks>
        Public WriteOnly Property AbstractMfpView() As AbstractMfpView()
            Set(ByVal value As AbstractMfpView())
                ' Stores the array passed in as is, with no length or Nothing check.
                myAbstractMfpView = value
            End Set
        End Property
        ''' <summary>
        ''' Initeaceタブコントロール
        ''' </summary>
        ''' <value>Initeaceタブのボタンイベントをセット</value>
        ''' <returns>Initeaceタブのコントロール</returns>
        ''' <remarks></remarks>
        Public Property FDeviceView() As FDeviceView
            Get
                ' Returns Nothing until the setter has run, since the constructor does not set it.
                Return myFDeviceView
            End Get
            Set(ByVal value As FDeviceView)
                ' value is dereferenced on the next lines, so assigning Nothing throws a
                ' NullReferenceException after myFDeviceView has already been changed.
                myFDeviceView = value
                ' The load and write buttons are cached from the new view before writing is
                ' disabled, so SetEnabledWriteButton runs after myWriteButton points at this
                ' view's button.
                myLoadButton = value.btnLoad_AcsD
                myWriteButton = value.btnWrite_AcsD

                '書き込みボタン無効
                SetEnabledWriteButton(False)
            End Set
        End Property

        ''' <summary>
        ''' TreeView検索キーワード設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FindKeyWord() As String
            Get
                ' Starts as the initializer value from the field declaration until the setter
                ' stores a keyword.
                Return myFindKeyWord
            End Get
            Set(ByVal value As String)
                ' Stores the value without trimming or a Nothing check, so callers get back
                ' exactly what they set.
                myFindKeyWord = value
            End Set
        End Property

        '''/*---------------------------------------------------------------------*/
        '''/// <summary>ListViewカラム定義（取引き記録）</summary>
        '''/*---------------------------------------------------------------------*/
        Public Property TrackListColumn() As CListColumnCollection
            Get
                ' Returns whatever was last assigned, either by the setter or by code elsewhere in
                ' the class.
                Return myTrackListColumn
            End Get
            Set(ByVal value As CListColumnCollection)
                ' Each column-list setter below replaces its field outright, with no validation.
                myTrackListColumn = value
            End Set
        End Property
        '''/*---------------------------------------------------------------------*/
        '''/// <summary>ListViewカラム定義（ユーザー）</summary>
        '''/*---------------------------------------------------------------------*/
        Public Property UserListColumn() As CListColumnCollection
            Get
                ' Getter for the user list columns, following the same plain get and set pattern.
                Return myUserListColumn
            End Get
            Set(ByVal value As CListColumnCollection)
                myUserListColumn = value
            End Set
        End Property
        '''/*---------------------------------------------------------------------*/
        '''/// <summary>ListViewカラム定義（個別宛名）</summary>
        '''/*---------------------------------------------------------------------*/
        Public Property AbbrListColumn() As CListColumnCollection
            Get
                ' Getter for the individual address list columns.
                Return myAbbrListColumn
            End Get
            Set(ByVal value As CListColumnCollection)
                myAbbrListColumn = value
            End Set
        End Property
        '''/*---------------------------------------------------------------------*/
        '''/// <summary>ListViewカラム定義（グループ宛名）</summary>
        '''/*---------------------------------------------------------------------*/
        Public Property GroupAbbrListColumn() As CListColumnCollection
            Get
                ' Getter for the group address list columns.
                Return myGroupAbbrListColumn
            End Get
            Set(ByVal value As CListColumnCollection)
                myGroupAbbrListColumn = value
            End Set
        End Property
        '''/*---------------------------------------------------------------------*/
        '''/// <summary>ListViewカラム定義（プログラムキー）</summary>
        '''/*---------------------------------------------------------------------*/
        Public Property ProgramKeyListColumn() As CListColumnCollection
            Get
                ' Getter for the program key list columns.
                Return myProgramKeyListColumn
            End Get
            Set(ByVal value As CListColumnCollection)
                myProgramKeyListColumn = value
            End Set
        End Property
        '''/*---------------------------------------------------------------------*/
        '''/// <summary>ListViewカラム定義（添付書類）</summary>
        '''/*---------------------------------------------------------------------*/
        Public Property PrefixSuffixListColumn() As CListColumnCollection
            Get
                ' Getter for the prefix and suffix list columns.
                Return myPrefixSuffixListColumn
            End Get
            Set(ByVal value As CListColumnCollection)
                myPrefixSuffixListColumn = value
            End Set
        End Property
        '''/*---------------------------------------------------------------------*/
        '''/// <summary>ListViewカラム定義（登録件名）</summary>
        '''/*---------------------------------------------------------------------*/
        Public Property SubjectListColumn() As CListColumnCollection
            Get
                ' Getter for the registered subject list columns.
                Return mySubjectListColumn
            End Get
            Set(ByVal value As CListColumnCollection)
                mySubjectListColumn = value
            End Set
        End Property
        '''/*---------------------------------------------------------------------*/
        '''/// <summary>ListViewカラム定義（登録本文）</summary>
        '''/*---------------------------------------------------------------------*/
        Public Property ContentListColumn() As CListColumnCollection
            Get
                ' Getter for the registered body text list columns.
                Return myContentListColumn
            End Get
            Set(ByVal value As CListColumnCollection)
                myContentListColumn = value
            End Set
        End Property
        '''/*---------------------------------------------------------------------*/
        '''/// <summary>ListViewカラム定義（ボックス）</summary>
        '''/*---------------------------------------------------------------------*/
        Public Property BoxListColumn() As CListColumnCollection
            Get
                ' Getter for the box list columns.
                Return myBoxListColumn
            End Get
            Set(ByVal value As CListColumnCollection)
                myBoxListColumn = value
            End Set
        End Property
        '''/*---------------------------------------------------------------------*/
        '''/// <summary>ListViewカラム定義（デバイス基本情報）</summary>
        '''/*---------------------------------------------------------------------*/
        Public Property DeviceBasicInfoColumn() As CListColumnCollection
            Get
                ' Getter for the device basic info columns.
                Return myDeviceBasicInfoColumn
            End Get
            Set(ByVal value As CListColumnCollection)
                myDeviceBasicInfoColumn = value
            End Set
        End Property
        '''/*---------------------------------------------------------------------*/
        '''/// <summary>ListViewカラム定義（デバイス最終アクセス情報）</summary>
        '''/*---------------------------------------------------------------------*/
        Public Property DeviceLastAccessInfoColumn() As CListColumnCollection
            Get
                ' Getter for the device last access info columns.
                Return myDeviceLastAccessInfoColumn
            End Get
            Set(ByVal value As CListColumnCollection)
                myDeviceLastAccessInfoColumn = value
            End Set
        End Property
        '''/*---------------------------------------------------------------------*/
        '''/// <summary>ListViewカラム定義（デバイスステータス情報）</summary>
        '''/*---------------------------------------------------------------------*/
        Public Property DeviceStatusInfoColumn() As CListColumnCollection
            Get
                ' Getter for the device status info columns.
                Return myDeviceStatusInfoColumn
            End Get
            Set(ByVal value As CListColumnCollection)
                ' Like the other column setters, this accepts Nothing, after which the getter
                ' returns Nothing.
                myDeviceStatusInfoColumn = value
            End Set
        End Property
    End Class
End Namespace
