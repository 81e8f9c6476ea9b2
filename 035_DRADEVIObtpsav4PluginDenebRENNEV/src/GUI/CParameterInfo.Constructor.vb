' Sets up a CParameterInfo. The constructor stores the device-management info, the message box
' title and the data and help folder paths, then calls CreateParameter. It then fills the class's
' label fields and lookup arrays with localized text, reading each one by key through GetResource.
' Several array slots use TreeItem constants as plain integer indexes, so each such constant has
' to fit inside its array's bounds. Partway through it passes the device info to CreateListColumn,
' then creates the admin-setting error collection, clears the admin edited and error flags, sets
' the run-setting display to the current year and month, and makes the icon image list if there is
' none yet.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library.CResource
Imports System.DirectoryServices.Protocols
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.Common.ErrorList

Namespace GUI
    Partial Public Class CParameterInfo

        ''' <summary>エラーになっているノードを記録する配列[No.542]</summary>
        ''' <remarks>underlineによって設定されているノードインデックスに[true]を設定する。</remarks>
        Dim myIsErrorNode(116) As Boolean

        ''' <summary>内容が編集されているノードを記録する配列[No.542]</summary>
        ''' <remarks>underlineによって設定されているノードインデックスに[true]を設定する。</remarks>
        Dim myIsEditedNode(116) As Boolean

        ''' <summary>編集モード identityが0のレコードが文字列型データ</summary>
        Private myEditModeString(7) As String

        ''' <summary>送信先モード識別NOを表すマスタテーブルdbo.CM_ADRESS_TYPEにて使用するものの文字列(仕様書を参照)</summary>
        Private mySendModeString(TreeItem_BoxInfo - 1) As String

        ''' <summary>送信先グループ(仕様書を参照)</summary>
        Private mySendGroupString(2) As String

        ''' <summary>機種の文字列の取得</summary>
        Private myTargetModelString(1) As String

        ''' <summary>検索キー(仕様書を参照)</summary>
        Private mySearchKey(TreeItem_PowerManageRoot - 1) As String

        ''' <summary>
        ''' Four public slots, filled by the constructor in the order ActiveDirectory, Ldap, Ntlm,
        ''' Ntlmv2.
        ''' </summary>
        Public myServerType(3) As String

        ' 文字列検索用一時保管場所
        Public myFindKeyWord As String = ""

        ''' <summary>
        ''' Seven slots, Sunday at 0 through Saturday at 6. This is the same numbering as
        ''' System.DayOfWeek, so a DayOfWeek value converted to Integer lands on the matching name.
        ''' </summary>
        Private myWeekDayName(6) As String

        ''' <summary>保存ボタンのクリック済みフラグ</summary>
        Public myUserTrackBoxDeleteON As Boolean = False

        ''' <summary>
        ''' The initializer runs before the constructor body, which then replaces this empty default
        ''' with the text for key GetUserNameCardID.
        ''' </summary>
        Public myManageOnCardID As String = String.Empty

        ''' <summary>
        ''' Like myManageOnCardID, the empty default lasts only until the constructor loads the text
        ''' for key GetUserNameAttribute.
        ''' </summary>
        Public myManageOnUserNameAttribute As String = String.Empty

        ''' <summary>
        ''' Stores the four arguments first, then calls CreateParameter before any label is loaded.
        ''' _DeviceInfo is not kept in a field here; it is only handed to CreateListColumn. Every
        ''' label is read through GetResource with its key and two empty strings.
        ''' </summary>
        Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                       ByVal _MessageBoxTitle As String, _
                       ByVal _DataFolderPath As String, _
                       ByVal _HelpFolderPath As String, _
                       ByVal _DeviceInfo As CDevice)
            myDeviceManagementInfo = _DeviceManagementInfo
            myMessageBoxTitle = _MessageBoxTitle
            myDataFolderPath = _DataFolderPath
            myHelpFolderPath = _HelpFolderPath
            ' At this call the four fields above are already set, while every slot of the label
            ' arrays filled below is still Nothing.
            CreateParameter()

            ' 編集モード
            myEditModeString(0) = GetResource("EditMode_Add", "", "")
            ' The index is the edit mode number, and index 0 is Add. The error and edited marks
            ' further down reuse the text at 5 and 1.
            myEditModeString(1) = GetResource("EditMode_Update", "", "")
            myEditModeString(2) = GetResource("EditMode_Delete", "", "")
            myEditModeString(3) = GetResource("EditMode_Unregistered", "", "")
            myEditModeString(4) = GetResource("EditMode_Registered", "", "")
            myEditModeString(5) = GetResource("EditMode_Error", "", "")
            myEditModeString(6) = GetResource("EditMode_Duplicate", "", "")
            myEditModeString(7) = GetResource("EditMode_EmptyPacketFilterData", "", "")

            ' 送信先モード
            mySendModeString(0) = GetResource("SendMode_None", "", "")
            mySendModeString(1) = GetResource("SendMode_Email", "", "")
            mySendModeString(2) = GetResource("SendMode_Smb", "", "")
            mySendModeString(3) = GetResource("SendMode_Box", "", "")
            mySendModeString(4) = GetResource("SendMode_Ifax", "", "")
            mySendModeString(5) = GetResource("SendMode_Fax", "", "")
            mySendModeString(6) = GetResource("SendMode_Abbr", "", "")
            mySendModeString(7) = GetResource("SendMode_GroupAbbr", "", "")
            mySendModeString(8) = GetResource("SendMode_UniversalSend", "", "")
            mySendModeString(9) = GetResource("SendMode_Ftp", "", "")
            ' From here on, TreeItem constants serve only as integer positions. The text stored is
            ' send-mode text; no tree item is involved.
            mySendModeString(TreeItem_ProgramKeySetting) = GetResource("SendMode_NoRegistered", "", "")
            mySendModeString(TreeItem_TitleSetting) = GetResource("SendMode_SipFax", "", "")
            mySendModeString(TreeItem_TextSetting) = GetResource("SendMode_IPAddressFax", "", "")
            mySendModeString(TreeItem_PrefixSetting) = GetResource("SendMode_WebDav", "", "")

            ' 送信先グループ
            mySendGroupString(0) = GetResource("SendGroup_Scan", "", "")
            mySendGroupString(1) = GetResource("SendGroup_Fax", "", "")
            mySendGroupString(2) = GetResource("SendGroup_DoNotCare", "", "")

            ' 機種
            myTargetModelString(0) = GetResource("DeviceType_Monochrome", "", "")
            myTargetModelString(1) = GetResource("DeviceType_Color", "", "")

            ' 検索キー
            mySearchKey(0) = GetResource("SearchKey_Aa", "", "")
            mySearchKey(1) = GetResource("SearchKey_Ka", "", "")
            mySearchKey(2) = GetResource("SearchKey_Sa", "", "")
            mySearchKey(3) = GetResource("SearchKey_Ta", "", "")
            mySearchKey(4) = GetResource("SearchKey_Na", "", "")
            mySearchKey(5) = GetResource("SearchKey_Ha", "", "")
            mySearchKey(6) = GetResource("SearchKey_Ma", "", "")
            mySearchKey(7) = GetResource("SearchKey_Ya", "", "")
            mySearchKey(8) = GetResource("SearchKey_RaWa", "", "")
            mySearchKey(9) = GetResource("SearchKey_Ascii", "", "")
            ' These slots are placed by TreeItem constant values. If two of the constants used
            ' below had the same value, the later assignment would overwrite the earlier text in
            ' that slot.
            mySearchKey(TreeItem_ProgramKeySetting) = GetResource("SearchKey_Abc", "", "")
            mySearchKey(TreeItem_TitleSetting) = GetResource("SearchKey_Def", "", "")
            mySearchKey(TreeItem_TextSetting) = GetResource("SearchKey_Ghi", "", "")
            mySearchKey(TreeItem_PrefixSetting) = GetResource("SearchKey_Jkl", "", "")
            mySearchKey(TreeItem_BoxInfo) = GetResource("SearchKey_Mno", "", "")
            mySearchKey(TreeItem_AdminSetting) = GetResource("SearchKey_Prqs", "", "")
            mySearchKey(TreeItem_OnLineSupport) = GetResource("SearchKey_Tuv", "", "")
            mySearchKey(TreeItem_Scan) = GetResource("SearchKey_Wxyz", "", "")
            mySearchKey(TreeItem_FaxRoot) = GetResource("SearchKey_Other", "", "")
            mySearchKey(TreeItem_FaxMultiLine2) = GetResource("SearchKey_JpOther", "", "")
            mySearchKey(TreeItem_SecurityRoot) = GetResource("SearchKey_NoSetting", "", "")

            ' その他定義
            myWellUse = GetResource("WellUseON", "", "")
            myEnabledMessage = GetResource("Enabled", "", "")
            myDisabledMessage = GetResource("Disabled", "", "")
            myOnMessage = GetResource("Enable", "", "")
            myOffMessage = GetResource("Disable", "", "")
            myBwPrint = GetResource("EnableBwPrint", "", "")
            myColorPrint = GetResource("EnableColorPrint", "", "")
            myEnableCopy = GetResource("EnableCopy", "", "")
            myEnableScan = GetResource("EnableScan", "", "")
            myEnableFaxSend = GetResource("EnableFaxSend", "", "")
            myEnableBox = GetResource("EnableBox", "", "")
            myEnablePrint = GetResource("EnablePrint", "", "")
            myEnablePrintSend = GetResource("EnablePrintSend", "", "")
            myColorSend = GetResource("EnableColorSend", "", "")
            myTotalLimit = GetResource("TotalLimit", "", "")
            myBwLimit = GetResource("BwLimit", "", "")
            myColorLimit = GetResource("ColorLimit", "", "")
            myAllEnabled = GetResource("All_Enabled", "", "")
            myAllDisabled = GetResource("All_Disabled", "", "")
            myPartEnabled = GetResource("Part_Enabled", "", "")
            myAddInitial = GetResource("AddInitial", "", "")
            myQuoteMessage = GetResource("Quote", "", "")
            myUnquoteMessage = GetResource("Unquote", "", "")
            myCanRegistMessage = GetResource("CanRegist", "", "")
            myCanNotRegistMessage = GetResource("CanNotRegist", "", "")
            myEnableScanToUSB = GetResource("EnableScanToUSB", "", "")
            myEnableAddressManualInput = GetResource("EnableAddressManualInput", "", "")
            myEnableFileUpload = GetResource("EnableFileUpload", "", "")
            myEnableFileDownload = GetResource("EnableFileDownload", "", "")
            myNoLimitSetting = GetResource("No_Limit_Setting", "", "")
            myFunctionEnabled = GetResource("FunctionEnabled", "", "")
            myNoSetting = GetResource("No_Setting", "", "")
            myManageOn = GetResource("ManageOn", "", "")
            myManageOff = GetResource("ManageOff", "", "")
            myFunctionOn = GetResource("Function_On", "", "")
            myFunctionOff = GetResource("Function_Off", "", "")
            myFunctionFaxOnly = GetResource("Function_FaxOnly", "", "")
            myFunctionAuto = GetResource("Function_Auto", "", "")
            myFunctionSetting = GetResource("Function_Setting", "", "")
            myFunctionNoSetting = GetResource("Function_NoSetting", "", "")
            myFunctionBlackOnly = GetResource("Function_BlackOnly", "", "")
            myProhibition = GetResource("Prohibition", "", "")
            myStop = GetResource("Stop", "", "")
            myNonStop = GetResource("NonStop", "", "")
            myConnectEnabled = GetResource("ConnectEnabled", "", "")
            myConnectDisabled = GetResource("ConnectDisabled", "", "")
            ' These read the same keys as myEditModeString(5) and myEditModeString(1), so the
            ' error and edited marks show the same text as those edit states. Change both places
            ' together.
            myErrorResource = GetResource("EditMode_Error", "", "")
            myEditedResource = GetResource("EditMode_Update", "", "")
            myDoUseMessage = GetResource("DoUse", "", "")
            myDoNotUseMessage = GetResource("DoNotUse", "", "")
            myDoUse2Message = GetResource("DoUse2", "", "")
            myDoNotUse2Message = GetResource("DoNotUse2", "", "")
            myEnablePassword = GetResource("EnablePassword", "", "")
            myDisablePassword = GetResource("DisablePassword", "", "")
            myBoxAttributePublic = GetResource("BoxAttribute_Public", "", "")
            myBoxAttributePrivate = GetResource("BoxAttribute_Private", "", "")
            myBoxAttributePrivateAndPublic = GetResource("BoxAttribute_PrivateAndPublic", "", "")
            myBoxAttributeAllAttribute = GetResource("BoxAttribute_AllAttribute", "", "")
            myBoxAttributeGroup = GetResource("BoxAttribute_Group", "", "")
            myBoxAttributeGroupAndPublic = GetResource("BoxAttribute_GroupAndPublic", "", "")
            myBoxAttributeGroupAndPrivate = GetResource("BoxAttribute_GroupAndPrivate", "", "")
            myPacketAttributeDeny = GetResource("PacketAttribute_Deny", "", "")
            myPacketAttributeDisable = GetResource("PacketAttribute_Disable", "", "")
            myPacketAttributeEnable = GetResource("PacketAttribute_Enable", "", "")
            myPacketAttributePermit = GetResource("PacketAttribute_Permit", "", "")
            myPacketAttributeReceive = GetResource("PacketAttribute_Receive", "", "")
            myPacketAttributeSend = GetResource("PacketAttribute_Send", "", "")
            myBoxTypeUser = GetResource("BoxType_User", "", "")
            myBoxTypeRelay = GetResource("BoxType_Relay", "", "")
            myBoxTypeBulletinBoard = GetResource("BoxType_BulletinBoard", "", "")
            myBookCopyTypeNameBook = GetResource("BookCopyType_Book", "", "")
            myBookCopyTypeNameDivide = GetResource("BookCopyType_Divide", "", "")
            myBookCopyTypeNameFront = GetResource("BookCopyType_FrontCover", "", "")
            myBookCopyTypeNameFrontRear = GetResource("BookCopyType_FrontRearCover", "", "")
            myBookCopyBindNameRight = GetResource("BookCopyBind_Right", "", "")
            myBookCopyBindNameLeft = GetResource("BookCopyBind_Left", "", "")
            myPageCopyBindNameRight = GetResource("PageCopyBind_Right", "", "")
            myPageCopyBindNameLeft = GetResource("PageCopyBind_Left", "", "")
            myBindDirectionNameTop = GetResource("Bind_Top", "", "")
            myBindDirectionNameRight = GetResource("Bind_Right", "", "")
            myBindDirectionNameLeft = GetResource("Bind_Left", "", "")
            myBindDirectionNameTopBottom = GetResource("Bind_TopBottom", "", "")
            myBindDirectionNameLeftRight = GetResource("Bind_LeftRight", "", "")
            myDirectionNameTop = GetResource("Direction_Top", "", "")
            myDirectionNameRight = GetResource("Direction_Right", "", "")
            myDirectionNameLeft = GetResource("Direction_Left", "", "")
            myDirectionNameBottom = GetResource("Direction_Bottom", "", "")
            myPerPage = GetResource("OUTPUT_PAGE_MODE_PERPAGE", "", "")
            myAllPage = GetResource("OUTPUT_PAGE_MODE_ALLPAGE", "", "")
            mySeparationPage = GetResource("OUTPUT_PAGE_MODE_SEPARATIONPAGE", "", "")
            myAttachAll = GetResource("ATTACHMENT_MODE_ALL", "", "")
            myAttachOnebyOne = GetResource("ATTACHMENT_MODE_ONEBYONE", "", "")
            myBothSide = GetResource("Duplex_BothSide", "", "")
            myOneSide = GetResource("Duplex_OneSide", "", "")
            myCoverDuplex = GetResource("ColumnName_CoverDuplex", "", "")
            mySpecialOriginMixed = GetResource("SpacialOrigin_MixedOrigin", "", "")
            mySpecialOriginNone = GetResource("SpacialOrigin_None", "", "")

            ' This runs after the labels above are loaded but before everything set below it.
            ' While CreateListColumn executes, the myWeekDayName and myServerType slots are still
            ' Nothing, and this constructor has not yet assigned the admin error list, the flags
            ' or the later message fields.
            CreateListColumn(_DeviceInfo)

            ' 管理者設定登録時エラーオブジェクト
            myAdminErrorList = New CErrorItemCollection()

            ' 曜日
            myWeekDayName(0) = GetResource("WeekDay_Sun", "", "")
            myWeekDayName(1) = GetResource("WeekDay_Mon", "", "")
            myWeekDayName(2) = GetResource("WeekDay_Tue", "", "")
            myWeekDayName(3) = GetResource("WeekDay_Wed", "", "")
            myWeekDayName(4) = GetResource("WeekDay_Thr", "", "")
            myWeekDayName(5) = GetResource("WeekDay_Fri", "", "")
            myWeekDayName(6) = GetResource("WeekDay_Sat", "", "")
            myStartRunning = GetResource("StartRunning", "", "")

            ' 管理者設定の変更有無
            myAdminSettingEdited = False
            ' Together with the new error collection above, these two False values mean a new
            ' instance starts with no admin-setting edits or errors recorded.
            myAdminSettingOnError = False

            ' DateTime.Today is the local date, so the run-setting display starts at the local
            ' year (1 to 9999) and month (1 to 12).
            myRunSettingDispYear = System.DateTime.Today.Year
            myRunSettingDispMonth = System.DateTime.Today.Month

            ' 認証サーバー種別
            myServerType(0) = GetResource("AuthServer_ActiveDirectory", "", "")
            myServerType(1) = GetResource("AuthServer_Ldap", "", "")
            myServerType(2) = GetResource("AuthServer_Ntlm", "", "")
            myServerType(3) = GetResource("AuthServer_Ntlmv2", "", "")

            ' Three texts, one each for SSL off, SSL only and both, all taken from keys with the
            ' MailReceiveSmtp_SslType prefix.
            myMailReceiveSmtp_SslTypeOff = GetResource("MailReceiveSmtp_SslTypeOff", "", "")
            myMailReceiveSmtp_SslTypeSslOnly = GetResource("MailReceiveSmtp_SslTypeSslOnly", "", "")
            myMailReceiveSmtp_SslTypeSslBoth = GetResource("MailReceiveSmtp_SslTypeSslBoth", "", "")

            myDisapproval = GetResource("Disapproval", "", "")
            myPermission = GetResource("Permission", "", "")
            myWebBrowserPermission = GetResource("WebBrowserPermission", "", "")

            myEncodeMessage = GetResource("EncodeMessage", "", "")
            myNotEncodeMessage = GetResource("NotEncodeMessage", "", "")
            myLimitsMessage = GetResource("LimitsMessage", "", "")
            myNotLimitsMessage = GetResource("NotLimitsMessage", "", "")
            myControlsMessage = GetResource("ControlsMessage", "", "")
            myNotControlsMessage = GetResource("NotControlsMessage", "", "")
            myChangedMessage = GetResource("ChangedMessage", "", "")
            myNotChangedMessage = GetResource("NotChangedMessage", "", "")
            myInitMessage = GetResource("InitMessage", "", "")
            myNonIntervalMessage = GetResource("NonIntervalMessage", "", "")
            myIntervalMessage = GetResource("IntervalMessage", "", "")

            ' These two public fields get their text from keys whose names start with GetUserName,
            ' which differ from the ManageOn key used for myManageOn.
            myManageOnCardID = GetResource("GetUserNameCardID", "", "")
            myManageOnUserNameAttribute = GetResource("GetUserNameAttribute", "", "")

            myOverwriteMessage = GetResource("Overwrite", "", "")
            myNoOverwriteMessage = GetResource("NoOverwrite", "", "")

            ' 送信用のアイコンのイメージのリスト
            If IconImageLst Is Nothing Then
                ' A list is only made when none exists, so an existing list keeps its own size and
                ' images. Width and height both come from TreeItem_TimeCompensation, giving square
                ' icons. Windows Forms rejects an ImageSize side outside 1 to 256 with an
                ' ArgumentException.
                IconImageLst = New System.Windows.Forms.ImageList()
                IconImageLst.ImageSize = New System.Drawing.Size(TreeItem_TimeCompensation, TreeItem_TimeCompensation)
            End If

            ' Uses the same key, NonIntervalMessage, as myNonIntervalMessage, so the
            ' reconnect-login text always equals that message. Editing that resource entry changes
            ' both fields.
            myAuthServerReConnectLogin = GetResource("NonIntervalMessage", "", "")
            ' IntervalTimeMessage is a different key from the IntervalMessage used for
            ' myIntervalMessage, so these two texts can differ.
            myAuthServerReConnectTime = GetResource("IntervalTimeMessage", "", "")
        End Sub

    End Class
End Namespace
