' Sets up the parameter info shared by the GUI: the constructor stores the device management info,
' message box title and folder paths, then calls CreateParameter and fills many fields and arrays
' with localized display strings read from CResource. After the labels are loaded it calls
' CreateListColumn with the device info, which is used for nothing else here. It then creates the
' admin error collection, resets the admin and modified flags, sets the run-setting display month
' to today, and creates the icon list if none exists. The properties expose the stored values, and
' the FDeviceView setter also caches that view's load and write buttons.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library

Namespace GUI
    Partial Public Class CParameterInfo

#Region "Fields"

        '' エラー・編集状態表示用ノード
        Private myIsErrorNode(TreeItem_BoxSetting - 1) As Boolean
        ''' <summary>
        ''' Both arrays use TreeItem_BoxSetting - 1 as their upper bound, so each holds
        ''' TreeItem_BoxSetting flags at indexes 0 through TreeItem_BoxSetting - 1. An index equal
        ''' to TreeItem_BoxSetting would throw IndexOutOfRangeException.
        ''' </summary>
        Private myIsEditedNode(TreeItem_BoxSetting - 1) As Boolean

        ''検索キー文字列
        Private myFindKeyWord As String = ""

        '' Button


#End Region

#Region "Constructors"

        '''<summary>
        '''コンストラクタ
        '''</summary>
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _MessageBoxTitle As String, ByVal _DataFolderPath As String, ByVal _HelpFolderPath As String, ByVal _DeviceInfo As CDevice)
            ' The arguments are stored as given, with no Nothing or empty checks. The three
            ' strings can only be read back through the read-only MessageBoxTitle, DataFolderPath
            ' and HelpFolderPath properties, so they stay fixed for the life of the object.
            ' _DeviceInfo is not kept in a field.
            myDeviceManagementInfo = _DeviceManagementInfo
            myMessageBoxTitle = _MessageBoxTitle
            myDataFolderPath = _DataFolderPath
            ' CreateParameter runs before any label string is loaded. Anything it reads from the
            ' string fields below is still unset at that point.
            myHelpFolderPath = _HelpFolderPath

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            CreateParameter()
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            ' 編集状態文字列
            myEditModeString(0) =
                CResource.GetResource("EditMode_Add", "", "")
            ' Each label's array position is its lookup index, so slots 0 to 6 must keep this
            ' order: add, update, delete, unregistered, registered, error, duplicate. The same
            ' EditMode_Error and EditMode_Update resources are read again further down for the
            ' node markers.
            myEditModeString(1) =
                CResource.GetResource("EditMode_Update", "", "")
            myEditModeString(2) =
                CResource.GetResource("EditMode_Delete", "", "")
            myEditModeString(3) =
                CResource.GetResource("EditMode_Unregistered", "", "")
            myEditModeString(4) =
                CResource.GetResource("EditMode_Registered", "", "")
            myEditModeString(5) =
                CResource.GetResource("EditMode_Error", "", "")
            myEditModeString(6) =
                CResource.GetResource("EditMode_Duplicate", "", "")

            ' 送信可能モード文字列
            mySendModeString(0) =
                CResource.GetResource("SendMode_None", "", "")
            ' Slots 0 to 9 use literal indexes. The four slots after them are addressed through
            ' TreeItem_ constants, so their positions follow those constants' values. The array
            ' must be large enough for the largest of them.
            mySendModeString(1) =
                CResource.GetResource("SendMode_Email", "", "")
            mySendModeString(2) =
                CResource.GetResource("SendMode_Smb", "", "")
            mySendModeString(3) =
                CResource.GetResource("SendMode_Box", "", "")
            mySendModeString(4) =
                CResource.GetResource("SendMode_Ifax", "", "")
            mySendModeString(5) =
                CResource.GetResource("SendMode_Fax", "", "")
            mySendModeString(6) =
                CResource.GetResource("SendMode_Abbr", "", "")
            mySendModeString(7) =
                CResource.GetResource("SendMode_GroupAbbr", "", "")
            mySendModeString(8) =
                CResource.GetResource("SendMode_UniversalSend", "", "")
            mySendModeString(9) =
                CResource.GetResource("SendMode_Ftp", "", "")
            ' These four send mode labels are stored at TreeItem_ indexes instead of literals. If
            ' one of those constants is below 10 or equals another, it overwrites an earlier label
            ' silently. The last write wins.
            mySendModeString(TreeItem_ProgramKeySetting) =
                CResource.GetResource("SendMode_NoRegistered", "", "")
            mySendModeString(TreeItem_TitleSetting) =
                CResource.GetResource("SendMode_SipFax", "", "")
            mySendModeString(TreeItem_TextSetting) =
                CResource.GetResource("SendMode_IPAddressFax", "", "")
            mySendModeString(TreeItem_PrefixSetting) =
                CResource.GetResource("SendMode_WebDav", "", "")

            ' 送信グループ文字列
            mySendGroupString(0) =
                CResource.GetResource("SendGroup_Scan", "", "")
            ' There are three send group slots: 0 for scan, 1 for fax and 2 for the do-not-care
            ' choice.
            mySendGroupString(1) =
                CResource.GetResource("SendGroup_Fax", "", "")
            mySendGroupString(2) =
                CResource.GetResource("SendGroup_DoNotCare", "", "")

            ' ターゲット機種文字列
            myTargetModelString(0) =
                CResource.GetResource("DeviceType_Monochrome", "", "")
            ' Index 0 holds the monochrome model label and index 1 the color one. Code that picks
            ' a label from a flag must use the same mapping.
            myTargetModelString(1) =
                CResource.GetResource("DeviceType_Color", "", "")

            ' 検索キー文字列
            mySearchKey(0) = CResource.GetResource("SearchKey_Aa", "", "")
            ' The search key labels fill indexes 0 through 20, which is 21 entries. Indexes 0 to 8
            ' are the kana row groups, 9 is ASCII, 10 to 17 are the letter groups, and 18 and 19
            ' are the two "other" buckets.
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
            ''WriteBackUserCountKindの分
            mySearchKey(20) = CResource.GetResource("SearchKey_NoSetting", "", "")

            ' 使用優先
            myWellUse = CResource.GetResource("WellUseON", "", "")

            ' 汎用設定
            myEnabledMessage = CResource.GetResource("Enabled", "", "")
            ' The Enabled/Disabled resources here and the Enable/Disable resources just below are
            ' different keys stored in separate fields. The two pairs can show different text even
            ' though their meanings look alike.
            myDisabledMessage = CResource.GetResource("Disabled", "", "")

            ' オンオフ系文字列
            myOnMessage = CResource.GetResource("Enable", "", "")
            myOffMessage = CResource.GetResource("Disable", "", "")

            ' 認証設定、集計設定
            myBwPrint = CResource.GetResource("EnableBwPrint", "", "")
            myColorPrint = CResource.GetResource("EnableColorPrint", "", "")
            myEnableCopy = CResource.GetResource("EnableCopy", "", "")
            myEnableScan = CResource.GetResource("EnableScan", "", "")
            myEnableFaxSend = CResource.GetResource("EnableFaxSend", "", "")
            myEnableBox = CResource.GetResource("EnableBox", "", "")
            myEnablePrint = CResource.GetResource("EnablePrint", "", "")
            myEnablePrintSend = CResource.GetResource("EnablePrintSend", "", "")
            myColorSend = CResource.GetResource("EnableColorSend", "", "")
            ' The three limit labels sit in the same group as the permission labels. They are only
            ' label text; no limit value is read or checked here.
            myTotalLimit = CResource.GetResource("TotalLimit", "", "")
            myBwLimit = CResource.GetResource("BwLimit", "", "")
            myColorLimit = CResource.GetResource("ColorLimit", "", "")
            myAllEnabled = CResource.GetResource("All_Enabled", "", "")

            ' ドライバー設定
            myEnableScanToUSB = CResource.GetResource("EnableScanToUSB", "", "")

            ' This label has no section comment of its own and follows the driver setting label.
            ' It is loaded the same way as every other string.
            myEnableAddressManualInput = CResource.GetResource("EnableAddressManualInput", "", "")

            ' 無制限
            myNoLimitSetting = CResource.GetResource("No_Limit_Setting", "", "")
            '' 機能有効
            myFunctionEnabled = CResource.GetResource("FunctionEnabled", "", "")
            ' 設定無し
            myNoSetting = CResource.GetResource("No_Setting", "", "")

            ' ManageOn and ManageOff form a separate on/off pair, kept apart from the
            ' Enable/Disable and Function_On/Function_Off pairs.
            myManageOn = CResource.GetResource("ManageOn", "", "")
            myManageOff = CResource.GetResource("ManageOff", "", "")

            ' 機能
            myFunctionOn = CResource.GetResource("Function_On", "", "")
            myFunctionOff = CResource.GetResource("Function_Off", "", "")
            ' There are six function-state labels in all. On, off, fax-only and auto describe
            ' modes, while setting and no-setting mark whether a value is configured.
            myFunctionFaxOnly = CResource.GetResource("Function_FaxOnly", "", "")
            myFunctionAuto = CResource.GetResource("Function_Auto", "", "")
            myFunctionSetting = CResource.GetResource("Function_Setting", "", "")
            myFunctionNoSetting = CResource.GetResource("Function_NoSetting", "", "")

            ' しない
            myProhibition = CResource.GetResource("Prohibition", "", "")

            ' 停止
            myStop = CResource.GetResource("Stop", "", "")
            ' Stop and NonStop form a two-state pair. The matching display code chooses between
            ' these fields.
            myNonStop = CResource.GetResource("NonStop", "", "")

            ' ステータス
            myConnectEnabled = CResource.GetResource("ConnectEnabled", "", "")
            ' These connection-status labels are loaded with the rest, at construction time. The
            ' status shown at runtime does not reload them.
            myConnectDisabled = CResource.GetResource("ConnectDisabled", "", "")

            ' エラー・編集状態文字列
            myErrorResource = CResource.GetResource("EditMode_Error", "", "")
            ' These reuse the EditMode_Error and EditMode_Update resources that also fill
            ' myEditModeString(5) and myEditModeString(1). The node markers therefore show the
            ' same text as the edit state labels, and changing either resource changes both.
            myEditedResource = CResource.GetResource("EditMode_Update", "", "")

            ' 追加項目文字列
            myDoUseMessage = CResource.GetResource("DoUse", "", "")
            ' The use/do-not-use pair and the password enable/disable pair come from separate
            ' resources, so each can be worded on its own.
            myDoNotUseMessage = CResource.GetResource("DoNotUse", "", "")
            myEnablePassword = CResource.GetResource("EnablePassword", "", "")
            myDisablePassword = CResource.GetResource("DisablePassword", "", "")

            ' Box属性文字列
            myBoxAttributePublic = CResource.GetResource("BoxAttribute_Public", "", "")
            ' There are seven box attribute labels: public, private and group alone, and their
            ' combinations. Each combination has its own resource, so none is built by joining
            ' other labels.
            myBoxAttributePrivate = CResource.GetResource("BoxAttribute_Private", "", "")
            myBoxAttributePrivateAndPublic = CResource.GetResource("BoxAttribute_PrivateAndPublic", "", "")
            myBoxAttributeAllAttribute = CResource.GetResource("BoxAttribute_AllAttribute", "", "")
            myBoxAttributeGroup = CResource.GetResource("BoxAttribute_Group", "", "")
            myBoxAttributeGroupAndPublic = CResource.GetResource("BoxAttribute_GroupAndPublic", "", "")
            myBoxAttributeGroupAndPrivate = CResource.GetResource("BoxAttribute_GroupAndPrivate", "", "")

            ' Box種類文字列
            myBoxTypeUser = CResource.GetResource("BoxType_User", "", "")
            ' The three box type labels are user, relay and bulletin board.
            myBoxTypeRelay = CResource.GetResource("BoxType_Relay", "", "")
            myBoxTypeBulletinBoard = CResource.GetResource("BoxType_BulletinBoard", "", "")

            ' 書籍コピーモード文字列
            myBookCopyTypeNameBook = CResource.GetResource("BookCopyType_Book", "", "")
            ' There are four book copy type labels: book, divide, front cover, and front plus rear
            ' cover.
            myBookCopyTypeNameDivide = CResource.GetResource("BookCopyType_Divide", "", "")
            myBookCopyTypeNameFront = CResource.GetResource("BookCopyType_FrontCover", "", "")
            myBookCopyTypeNameFrontRear = CResource.GetResource("BookCopyType_FrontRearCover", "", "")

            ' 製本とじ方向名称
            myBookCopyBindNameRight = CResource.GetResource("BookCopyBind_Right", "", "")
            myBookCopyBindNameLeft = CResource.GetResource("BookCopyBind_Left", "", "")

            ' ページコピー製本とじ方向名称
            myPageCopyBindNameRight = CResource.GetResource("PageCopyBind_Right", "", "")
            ' Page copy binding has its own right/left resources, separate from book copy binding
            ' above. The two can be reworded on their own.
            myPageCopyBindNameLeft = CResource.GetResource("PageCopyBind_Left", "", "")

            ' とじ方向
            myBindDirectionNameTop = CResource.GetResource("Bind_Top", "", "")
            ' Binding direction has five labels, including the combined top-bottom and left-right
            ' cases. The plain direction labels below have four entries and no combined values.
            myBindDirectionNameRight = CResource.GetResource("Bind_Right", "", "")
            myBindDirectionNameLeft = CResource.GetResource("Bind_Left", "", "")
            myBindDirectionNameTopBottom = CResource.GetResource("Bind_TopBottom", "", "")
            myBindDirectionNameLeftRight = CResource.GetResource("Bind_LeftRight", "", "")

            ' 方向
            myDirectionNameTop = CResource.GetResource("Direction_Top", "", "")
            ' These are the plain direction names: top, right, left and bottom.
            myDirectionNameRight = CResource.GetResource("Direction_Right", "", "")
            myDirectionNameLeft = CResource.GetResource("Direction_Left", "", "")
            myDirectionNameBottom = CResource.GetResource("Direction_Bottom", "", "")

            ' ファクス設定メール送信文字列（1ページごと)を取得
            myPerPage = CResource.GetResource("OUTPUT_PAGE_MODE_PERPAGE", "", "")

            ' ファクス設定メール送信文字列（全ページを１つにまとめる)を取得
            myAllPage = CResource.GetResource("OUTPUT_PAGE_MODE_ALLPAGE", "", "")

            ' ファクス設定メール送信文字列（別れていたら１つにまとめる)を取得
            mySeparationPage = CResource.GetResource("OUTPUT_PAGE_MODE_SEPARATIONPAGE", "", "")

            ' ファクス設定メール送信文字列（すべての章を１つのファイルにまとめる）を取得
            myAttachAll = CResource.GetResource("ATTACHMENT_MODE_ALL", "", "")

            ' ファクス設定メール送信文字列（章ごとに個別のファイルにする）を取得
            myAttachOnebyOne = CResource.GetResource("ATTACHMENT_MODE_ONEBYONE", "", "")

            ' Duplex両面を文字列を取得
            myBothSide = CResource.GetResource("Duplex_BothSide", "", "")

            ' 片面
            myOneSide = CResource.GetResource("Duplex_OneSide", "", "")

            ' 表紙両面を取得
            myCoverDuplex = CResource.GetResource("ColumnName_CoverDuplex", "", "")

            ' 変倍の混在を表す文字列を取得
            mySpecialOriginMixed = CResource.GetResource("SpacialOrigin_MixedOrigin", "", "")

            ' 変倍なしを表す文字列を取得
            mySpecialOriginNone = CResource.GetResource("SpacialOrigin_None", "", "")

            ' CreateListColumn runs only after every label field above has been set. Any of those
            ' labels it reads is therefore already loaded. This is the only use of _DeviceInfo in
            ' the constructor.
            CreateListColumn(_DeviceInfo)

            ' A new, empty error collection is created on every construction. The AdminErrorList
            ' setter can replace it later.
            myAdminErrorList = New MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection


            ' Index 0 is Sunday and index 6 is Saturday, the same order as the System.DayOfWeek
            ' enumeration. A DayOfWeek value converted to Integer therefore indexes this array
            ' directly.
            myWeekDayName(0) = CResource.GetResource("WeekDay_Sun", "", "")
            myWeekDayName(1) = CResource.GetResource("WeekDay_Mon", "", "")
            myWeekDayName(2) = CResource.GetResource("WeekDay_Tue", "", "")
            myWeekDayName(3) = CResource.GetResource("WeekDay_Wed", "", "")
            myWeekDayName(4) = CResource.GetResource("WeekDay_Thr", "", "")
            myWeekDayName(5) = CResource.GetResource("WeekDay_Fri", "", "")
            myWeekDayName(6) = CResource.GetResource("WeekDay_Sat", "", "")
            ''SIZW SPコピー用に追加 start
            myStartRunning = CResource.GetResource("StartRunning", "", "")
            ''SIZW SPコピー用に追加 end


            '----- 管理情報の自動設定時の変更状況確認用 -----
            myAdminSettingEdited = False
            ' Both admin-setting change flags start False, so a new instance reports no edits and
            ' no errors until later code sets them.
            myAdminSettingOnError = False
            '----- 運用設定関連 -----
            myRunSettingDispYear = Date.Today.Year
            ' The run-setting display starts at the current local year and month. For example, a
            ' construction on any day in March sets the month to 3. Year and month come from two
            ' separate reads of Date.Today.
            myRunSettingDispMonth = Date.Today.Month

            ' There are six authentication server type labels, indexes 0 to 5. Two of them share
            ' the NDS family but differ in transport, so they occupy separate slots.
            myServerType(0) = CResource.GetResource("AuthServer_ActiveDirectory", "", "")
            myServerType(1) = CResource.GetResource("AuthServer_Ldap", "", "")
            myServerType(2) = CResource.GetResource("AuthServer_NdsOverIpx", "", "")
            myServerType(3) = CResource.GetResource("AuthServer_Ntlm", "", "")
            myServerType(4) = CResource.GetResource("AuthServer_Ntlmv2", "", "")
            myServerType(5) = CResource.GetResource("AuthServer_NdsOverTcpip", "", "")

            '送信時SSL通信セキュリティーレベル項目の追加 START
            myMailReceiveSmtp_SslTypeOff = CResource.GetResource("MailReceiveSmtp_SslTypeOff", "", "")
            ' The three SSL labels are off, SSL only, and the both option. The Disapproval and
            ' Permission labels that follow are loaded in the same block.
            myMailReceiveSmtp_SslTypeSslOnly = CResource.GetResource("MailReceiveSmtp_SslTypeSslOnly", "", "")
            myMailReceiveSmtp_SslTypeSslBoth = CResource.GetResource("MailReceiveSmtp_SslTypeSslBoth", "", "")
            myDisapproval = CResource.GetResource("Disapproval", "", "")
            myPermission = CResource.GetResource("Permission", "", "")
            '送信時SSL通信セキュリティーレベル項目の追加 END
            myEncodeMessage = CResource.GetResource("EncodeMessage", "", "")
            ' These are two label pairs, encode/not-encode and limits/no-limits, loaded like the
            ' other on/off-style strings.
            myNotEncodeMessage = CResource.GetResource("NotEncodeMessage", "", "")
            myLimitsMessage = CResource.GetResource("LimitsMessage", "", "")
            myNotLimitsMessage = CResource.GetResource("NotLimitsMessage", "", "")

            ' Both modified flags start False when the object is created.
            myModifiedNetware = False
            myModifiedAppleTalk = False

            ' The icon list is created only when IconImageLst is Nothing. An existing list, with
            ' any images already in it, is kept. A new list gets a 16 by 16 image size.
            If IconImageLst Is Nothing Then
                IconImageLst = New ImageList
                IconImageLst.ImageSize = New Size(16, 16)
            End If

        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' The getter returns the collection reference itself, and the setter stores whatever it
        ''' receives, including Nothing, with no copy. Changes made through either side are seen by
        ''' both.
        ''' </summary>
        Public Property AdminErrorList() As MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection
            Get
                Return myAdminErrorList
            End Get
            Set(ByVal value As MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection)
                myAdminErrorList = value
            End Set
        End Property

        ''' <summary>
        ''' メッセージボックスのタイトルを取得
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property MessageBoxTitle() As String
            Get
                ' This value is read-only and is set only in the constructor.
                Return myMessageBoxTitle
            End Get
        End Property

        ''' <summary>
        ''' 一時フォルダーパスを取得
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DataFolderPath() As String
            Get
                Return myDataFolderPath
            End Get
        End Property

        ''' <summary>
        ''' HelpフォルダーPath
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property HelpFolderPath() As String
            Get
                Return myHelpFolderPath
            End Get
        End Property


        ''' <summary>
        ''' The property has no getter. The stored mySelectedFunction is read only by code inside
        ''' the class.
        ''' </summary>
        Public WriteOnly Property SelectedFunction() As CGartaLiaTypes.FunctionTreeNodeType
            Set(ByVal value As CGartaLiaTypes.FunctionTreeNodeType)
                mySelectedFunction = value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores the given array reference directly, so later changes to the caller's
        ''' array are visible here.
        ''' </summary>
        Public WriteOnly Property AbstractMfpView() As GUI.MdiChild.AbstractMfpView()
            Set(ByVal value As GUI.MdiChild.AbstractMfpView())
                myAbstractMfpView = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the stored view as it is and is Nothing until the setter has run.
        ''' </summary>
        Public Property FDeviceView() As Main.FDeviceView
            Get
                Return myFDeviceView
            End Get
            Set(ByVal value As Main.FDeviceView)
                myFDeviceView = value

                ' The setter dereferences value, so assigning Nothing throws
                ' NullReferenceException after myFDeviceView has already been cleared. The two
                ' button fields are cached from whichever view was assigned last.
                myLoadButton = value.btnLoad_AcsD
                myWriteButton = value.btnWrite_AcsD
                ' This call comes after myWriteButton is updated, so each new view assignment
                ' resets the write-button state using the new view's buttons rather than the old
                ' ones.
                SetEnabledWriteButton(False)
            End Set
        End Property

        ''' <summary>
        ''' The setter stores the text unchanged, with no trimming or validation.
        ''' </summary>
        Public Property FindKeyWord() As String
            Get
                Return myFindKeyWord
            End Get
            Set(ByVal value As String)
                myFindKeyWord = value
            End Set
        End Property

        ''' <summary>
        ''' Each list column property hands out and accepts the collection reference unchanged.
        ''' Replacing it swaps the whole collection instead of copying its columns.
        ''' </summary>
        Public Property TrackListColumn() As MainControl.CListView.CListColumnCollection
            Get
                Return myTrackListColumn
            End Get
            Set(ByVal value As MainControl.CListView.CListColumnCollection)
                myTrackListColumn = value
            End Set
        End Property

        Public Property UserListColumn() As MainControl.CListView.CListColumnCollection
            Get
                Return myUserListColumn
            End Get
            Set(ByVal value As MainControl.CListView.CListColumnCollection)
                myUserListColumn = value
            End Set
        End Property

        Public Property AbbrListColumn() As MainControl.CListView.CListColumnCollection
            Get
                Return myAbbrListColumn
            End Get
            Set(ByVal value As MainControl.CListView.CListColumnCollection)
                myAbbrListColumn = value
            End Set
        End Property

        Public Property GroupAbbrListColumn() As MainControl.CListView.CListColumnCollection
            Get
                Return myGroupAbbrListColumn
            End Get
            Set(ByVal value As MainControl.CListView.CListColumnCollection)
                myGroupAbbrListColumn = value
            End Set
        End Property

        Public Property ProgramKeyListColumn() As MainControl.CListView.CListColumnCollection
            Get
                Return myProgramKeyListColumn
            End Get
            Set(ByVal value As MainControl.CListView.CListColumnCollection)
                myProgramKeyListColumn = value
            End Set
        End Property

#End Region

    End Class
End Namespace
