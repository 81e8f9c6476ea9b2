' Sets up one instance of this partial class: it stores the management info, message box title and
' folder paths it is handed, then calls CreateParameter and loads many localized display texts
' through Library.CResource.GetResource. Once texts up to the duplex and origin labels are loaded,
' it calls CreateListColumn with the device info. Only after that does it fill the weekday, server
' type and later texts, so those fields are still unset while CreateListColumn runs. Most lookup
' arrays are read by position, so the order of their assignments fixes what each index means. The
' constructor also resets the admin-setting flags, creates a fresh error collection and sets the
' run-setting view to the current month.
Namespace GUI
  Partial Public Class CParameterInfo

    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 103 flags, indexes 0 to 102, all starting
    ''' False. The constructor never sets them.
    ''' </summary>
    Private myIsErrorNode(102) As Boolean
    ''' <summary>
    ''' Same size as myIsErrorNode, 103 flags starting False. The constructor leaves them untouched.
    ''' </summary>
    Private myIsEditedNode(102) As Boolean
    ''' <summary>
    ''' Seven texts, indexes 0 to 6. The index is the meaning, so for example index 2 holds the
    ''' delete label and index 6 the duplicate label.
    ''' </summary>
    Private myEditModeString(6) As String
    ''' <summary>
    ''' Fourteen send mode texts, indexes 0 to 13, each filled in the constructor in a fixed order.
    ''' </summary>
    Private mySendModeString(13) As String
    Private mySendGroupString(2) As String
    Private myTargetModelString(1) As String
    ''' <summary>
    ''' Twenty-one search key labels, indexes 0 to 20. The last entry is the no-setting label.
    ''' </summary>
    Private mySearchKey(20) As String
    ''' <summary>
    ''' Four authentication server type labels, indexes 0 to 3.
    ''' </summary>
    Private myServerType(3) As String
    ''' <summary>
    ''' Starts as an empty string, and the constructor does not change it.
    ''' </summary>
    Private myFindKeyWord As String = ""
    Private myWeekDayName(6) As String
    Private myUserTrackBoxDeleteON As Boolean = False
    ''' <summary>
    ''' Starts as String.Empty, but the constructor always overwrites it with resource text, so
    ''' after construction it holds that text.
    ''' </summary>
    Private myManageOnCardID As String = String.Empty
    Private myManageOnUserNameAttribute As String = String.Empty

    ''' <summary>
    ''' _DeviceInfo is not kept in a field. It is only passed on to CreateListColumn partway through
    ''' the constructor.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _MessageBoxTitle As String, ByVal _DataFolderPath As String, ByVal _HelpFolderPath As String, ByVal _DeviceInfo As DataObjectV65.CDevice)

      ' These four targets are fields declared in another part of this partial class. They are
      ' assigned before CreateParameter is called.
      myDeviceManagementInfo = _DeviceManagementInfo
      myMessageBoxTitle = _MessageBoxTitle
      myDataFolderPath = _DataFolderPath
      myHelpFolderPath = _HelpFolderPath

      ' ParameterSetter
      Call CreateParameter()

      ' Each slot is filled by explicit index, so reordering these lines does not change the
      ' mapping, but changing an index does.
      myEditModeString(0) = Library.CResource.GetResource("EditMode_Add", "", "")
      myEditModeString(1) = Library.CResource.GetResource("EditMode_Update", "", "")
      myEditModeString(2) = Library.CResource.GetResource("EditMode_Delete", "", "")
      myEditModeString(3) = Library.CResource.GetResource("EditMode_Unregistered", "", "")
      myEditModeString(4) = Library.CResource.GetResource("EditMode_Registered", "", "")
      myEditModeString(5) = Library.CResource.GetResource("EditMode_Error", "", "")
      myEditModeString(6) = Library.CResource.GetResource("EditMode_Duplicate", "", "")

      ' Fourteen slots, 0 to 13. Adding a mode means enlarging the array bound in the declaration,
      ' or the new index throws IndexOutOfRangeException.
      mySendModeString(0) = Library.CResource.GetResource("SendMode_None", "", "")
      mySendModeString(1) = Library.CResource.GetResource("SendMode_Email", "", "")
      mySendModeString(2) = Library.CResource.GetResource("SendMode_Smb", "", "")
      mySendModeString(3) = Library.CResource.GetResource("SendMode_Box", "", "")
      mySendModeString(4) = Library.CResource.GetResource("SendMode_Ifax", "", "")
      mySendModeString(5) = Library.CResource.GetResource("SendMode_Fax", "", "")
      mySendModeString(6) = Library.CResource.GetResource("SendMode_Abbr", "", "")
      mySendModeString(7) = Library.CResource.GetResource("SendMode_GroupAbbr", "", "")
      mySendModeString(8) = Library.CResource.GetResource("SendMode_UniversalSend", "", "")
      mySendModeString(9) = Library.CResource.GetResource("SendMode_Ftp", "", "")
      mySendModeString(10) = Library.CResource.GetResource("SendMode_NoRegistered", "", "")
      mySendModeString(11) = Library.CResource.GetResource("SendMode_SipFax", "", "")
      mySendModeString(12) = Library.CResource.GetResource("SendMode_IPAddressFax", "", "")
      mySendModeString(13) = Library.CResource.GetResource("SendMode_WebDav", "", "")

      ' Three send group labels. Index 2 is the do-not-care choice.
      mySendGroupString(0) = Library.CResource.GetResource("SendGroup_Scan", "", "")
      mySendGroupString(1) = Library.CResource.GetResource("SendGroup_Fax", "", "")
      mySendGroupString(2) = Library.CResource.GetResource("SendGroup_DoNotCare", "", "")

      ' Index 0 is the monochrome label and index 1 the colour label.
      myTargetModelString(0) = Library.CResource.GetResource("DeviceType_Monochrome", "", "")
      myTargetModelString(1) = Library.CResource.GetResource("DeviceType_Color", "", "")

      ' Entries 0 to 8 and 19 are kana row keys, entries 9 to 17 are ASCII and letter-group keys,
      ' 18 is other and 20 is no setting. Each is found by its index.
      mySearchKey(0) = Library.CResource.GetResource("SearchKey_Aa", "", "")
      mySearchKey(1) = Library.CResource.GetResource("SearchKey_Ka", "", "")
      mySearchKey(2) = Library.CResource.GetResource("SearchKey_Sa", "", "")
      mySearchKey(3) = Library.CResource.GetResource("SearchKey_Ta", "", "")
      mySearchKey(4) = Library.CResource.GetResource("SearchKey_Na", "", "")
      mySearchKey(5) = Library.CResource.GetResource("SearchKey_Ha", "", "")
      mySearchKey(6) = Library.CResource.GetResource("SearchKey_Ma", "", "")
      mySearchKey(7) = Library.CResource.GetResource("SearchKey_Ya", "", "")
      mySearchKey(8) = Library.CResource.GetResource("SearchKey_RaWa", "", "")
      mySearchKey(9) = Library.CResource.GetResource("SearchKey_Ascii", "", "")
      mySearchKey(10) = Library.CResource.GetResource("SearchKey_Abc", "", "")
      mySearchKey(11) = Library.CResource.GetResource("SearchKey_Def", "", "")
      mySearchKey(12) = Library.CResource.GetResource("SearchKey_Ghi", "", "")
      mySearchKey(13) = Library.CResource.GetResource("SearchKey_Jkl", "", "")
      mySearchKey(14) = Library.CResource.GetResource("SearchKey_Mno", "", "")
      mySearchKey(15) = Library.CResource.GetResource("SearchKey_Prqs", "", "")
      mySearchKey(16) = Library.CResource.GetResource("SearchKey_Tuv", "", "")
      mySearchKey(17) = Library.CResource.GetResource("SearchKey_Wxyz", "", "")
      mySearchKey(18) = Library.CResource.GetResource("SearchKey_Other", "", "")
      mySearchKey(19) = Library.CResource.GetResource("SearchKey_JpOther", "", "")
      mySearchKey(20) = Library.CResource.GetResource("SearchKey_NoSetting", "", "")

      ' From here on, each field holds a single text rather than an array entry. These fields are
      ' declared in other parts of the partial class.
      myWellUse = Library.CResource.GetResource("WellUseON", "", "")
      myEnabledMessage = Library.CResource.GetResource("Enabled", "", "")
      myDisabledMessage = Library.CResource.GetResource("Disabled", "", "")
      myOnMessage = Library.CResource.GetResource("Enable", "", "")
      myOffMessage = Library.CResource.GetResource("Disable", "", "")
      myBwPrint = Library.CResource.GetResource("EnableBwPrint", "", "")
      myColorPrint = Library.CResource.GetResource("EnableColorPrint", "", "")
      myEnableCopy = Library.CResource.GetResource("EnableCopy", "", "")
      myEnableScan = Library.CResource.GetResource("EnableScan", "", "")
      myEnableFaxSend = Library.CResource.GetResource("EnableFaxSend", "", "")
      myEnableBox = Library.CResource.GetResource("EnableBox", "", "")
      myEnablePrint = Library.CResource.GetResource("EnablePrint", "", "")
      myEnablePrintSend = Library.CResource.GetResource("EnablePrintSend", "", "")
      myColorSend = Library.CResource.GetResource("EnableColorSend", "", "")
      myTotalLimit = Library.CResource.GetResource("TotalLimit", "", "")
      myBwLimit = Library.CResource.GetResource("BwLimit", "", "")
      myColorLimit = Library.CResource.GetResource("ColorLimit", "", "")
      ' The all-enabled, all-disabled and partly-enabled labels are three separate texts, each
      ' with its own key.
      myAllEnabled = Library.CResource.GetResource("All_Enabled", "", "")
      myAllDisabled = Library.CResource.GetResource("All_Disabled", "", "")
      myPartEnabled = Library.CResource.GetResource("Part_Enabled", "", "")
      myAddInitial = Library.CResource.GetResource("AddInitial", "", "")
      myQuoteMessage = Library.CResource.GetResource("Quote", "", "")
      myUnquoteMessage = Library.CResource.GetResource("Unquote", "", "")
      myCanRegistMessage = Library.CResource.GetResource("CanRegist", "", "")
      myCanNotRegistMessage = Library.CResource.GetResource("CanNotRegist", "", "")
      myEnableScanToUSB = Library.CResource.GetResource("EnableScanToUSB", "", "")
      myEnableAddressManualInput = Library.CResource.GetResource("EnableAddressManualInput", "", "")
      myEnableFileUpload = Library.CResource.GetResource("EnableFileUpload", "", "")
      myEnableFileDownload = Library.CResource.GetResource("EnableFileDownload", "", "")
      ' Three similar texts, no-limit setting, function enabled and no setting, are loaded from
      ' three distinct keys.
      myNoLimitSetting = Library.CResource.GetResource("No_Limit_Setting", "", "")
      myFunctionEnabled = Library.CResource.GetResource("FunctionEnabled", "", "")
      myNoSetting = Library.CResource.GetResource("No_Setting", "", "")
      myManageOn = Library.CResource.GetResource("ManageOn", "", "")
      myManageOff = Library.CResource.GetResource("ManageOff", "", "")
      myFunctionOn = Library.CResource.GetResource("Function_On", "", "")
      myFunctionOff = Library.CResource.GetResource("Function_Off", "", "")
      myFunctionFaxOnly = Library.CResource.GetResource("Function_FaxOnly", "", "")
      myFunctionAuto = Library.CResource.GetResource("Function_Auto", "", "")
      myFunctionSetting = Library.CResource.GetResource("Function_Setting", "", "")
      myFunctionNoSetting = Library.CResource.GetResource("Function_NoSetting", "", "")
      myFunctionBlackOnly = Library.CResource.GetResource("Function_BlackOnly", "", "")
      myProhibition = Library.CResource.GetResource("Prohibition", "", "")
      myStop = Library.CResource.GetResource("Stop", "", "")
      myNonStop = Library.CResource.GetResource("NonStop", "", "")
      myConnectEnabled = Library.CResource.GetResource("ConnectEnabled", "", "")
      myConnectDisabled = Library.CResource.GetResource("ConnectDisabled", "", "")
      ' These load the same keys as myEditModeString(5) and myEditModeString(1). If one key is
      ' renamed, the other must follow or the texts will differ.
      myErrorResource = Library.CResource.GetResource("EditMode_Error", "", "")
      myEditedResource = Library.CResource.GetResource("EditMode_Update", "", "")
      ' The plain and numbered-2 variants of use and do-not-use are separate keys, so each can
      ' have its own wording.
      myDoUseMessage = Library.CResource.GetResource("DoUse", "", "")
      myDoNotUseMessage = Library.CResource.GetResource("DoNotUse", "", "")
      myDoUse2Message = Library.CResource.GetResource("DoUse2", "", "")
      myDoNotUse2Message = Library.CResource.GetResource("DoNotUse2", "", "")
      myEnablePassword = Library.CResource.GetResource("EnablePassword", "", "")
      myDisablePassword = Library.CResource.GetResource("DisablePassword", "", "")
      myBoxAttributePublic = Library.CResource.GetResource("BoxAttribute_Public", "", "")
      myBoxAttributePrivate = Library.CResource.GetResource("BoxAttribute_Private", "", "")
      myBoxAttributePrivateAndPublic = Library.CResource.GetResource("BoxAttribute_PrivateAndPublic", "", "")
      myBoxAttributeAllAttribute = Library.CResource.GetResource("BoxAttribute_AllAttribute", "", "")
      myBoxAttributeGroup = Library.CResource.GetResource("BoxAttribute_Group", "", "")
      myBoxAttributeGroupAndPublic = Library.CResource.GetResource("BoxAttribute_GroupAndPublic", "", "")
      myBoxAttributeGroupAndPrivate = Library.CResource.GetResource("BoxAttribute_GroupAndPrivate", "", "")
      myBoxTypeUser = Library.CResource.GetResource("BoxType_User", "", "")
      myBoxTypeRelay = Library.CResource.GetResource("BoxType_Relay", "", "")
      myBoxTypeBulletinBoard = Library.CResource.GetResource("BoxType_BulletinBoard", "", "")
      ' The book-copy type, bind side, page bind and direction names are each stored as a separate
      ' field, not in an array.
      myBookCopyTypeNameBook = Library.CResource.GetResource("BookCopyType_Book", "", "")
      myBookCopyTypeNameDivide = Library.CResource.GetResource("BookCopyType_Divide", "", "")
      myBookCopyTypeNameFront = Library.CResource.GetResource("BookCopyType_FrontCover", "", "")
      myBookCopyTypeNameFrontRear = Library.CResource.GetResource("BookCopyType_FrontRearCover", "", "")
      myBookCopyBindNameRight = Library.CResource.GetResource("BookCopyBind_Right", "", "")
      myBookCopyBindNameLeft = Library.CResource.GetResource("BookCopyBind_Left", "", "")
      myPageCopyBindNameRight = Library.CResource.GetResource("PageCopyBind_Right", "", "")
      myPageCopyBindNameLeft = Library.CResource.GetResource("PageCopyBind_Left", "", "")
      myBindDirectionNameTop = Library.CResource.GetResource("Bind_Top", "", "")
      myBindDirectionNameRight = Library.CResource.GetResource("Bind_Right", "", "")
      myBindDirectionNameLeft = Library.CResource.GetResource("Bind_Left", "", "")
      myBindDirectionNameTopBottom = Library.CResource.GetResource("Bind_TopBottom", "", "")
      myBindDirectionNameLeftRight = Library.CResource.GetResource("Bind_LeftRight", "", "")
      myDirectionNameTop = Library.CResource.GetResource("Direction_Top", "", "")
      myDirectionNameRight = Library.CResource.GetResource("Direction_Right", "", "")
      myDirectionNameLeft = Library.CResource.GetResource("Direction_Left", "", "")
      myDirectionNameBottom = Library.CResource.GetResource("Direction_Bottom", "", "")
      ' Output page mode and attachment mode texts are loaded from upper-case keys, unlike the
      ' mixed-case keys used elsewhere. Each key must match its resource name exactly.
      myPerPage = Library.CResource.GetResource("OUTPUT_PAGE_MODE_PERPAGE", "", "")
      myAllPage = Library.CResource.GetResource("OUTPUT_PAGE_MODE_ALLPAGE", "", "")
      mySeparationPage = Library.CResource.GetResource("OUTPUT_PAGE_MODE_SEPARATIONPAGE", "", "")
      myAttachAll = Library.CResource.GetResource("ATTACHMENT_MODE_ALL", "", "")
      myAttachOnebyOne = Library.CResource.GetResource("ATTACHMENT_MODE_ONEBYONE", "", "")
      myBothSide = Library.CResource.GetResource("Duplex_BothSide", "", "")
      myOneSide = Library.CResource.GetResource("Duplex_OneSide", "", "")
      myCoverDuplex = Library.CResource.GetResource("ColumnName_CoverDuplex", "", "")
      ' The keys are spelled SpacialOrigin_ while the fields use Special. Any lookup must use the
      ' key text exactly as written here.
      mySpecialOriginMixed = Library.CResource.GetResource("SpacialOrigin_MixedOrigin", "", "")
      mySpecialOriginNone = Library.CResource.GetResource("SpacialOrigin_None", "", "")

      ' At this call, every text assigned above is loaded. myWeekDayName, myServerType, the mail
      ' SSL texts and all later fields still hold their defaults: Nothing, or String.Empty for the
      ' two ManageOn fields.
      Call CreateListColumn(_DeviceInfo)

      ' Each instance gets a new, empty error collection, so errors are not carried over from a
      ' previous instance.
      myAdminErrorList = New MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection

      ' Index 0 is Sunday and index 6 is Saturday, the same numbering as DayOfWeek, so a DayOfWeek
      ' value converted to Integer can index this array directly.
      myWeekDayName(0) = Library.CResource.GetResource("WeekDay_Sun", "", "")
      myWeekDayName(1) = Library.CResource.GetResource("WeekDay_Mon", "", "")
      myWeekDayName(2) = Library.CResource.GetResource("WeekDay_Tue", "", "")
      myWeekDayName(3) = Library.CResource.GetResource("WeekDay_Wed", "", "")
      myWeekDayName(4) = Library.CResource.GetResource("WeekDay_Thr", "", "")
      myWeekDayName(5) = Library.CResource.GetResource("WeekDay_Fri", "", "")
      myWeekDayName(6) = Library.CResource.GetResource("WeekDay_Sat", "", "")

      ' After this, both admin-setting flags are reset to False, so a new instance starts with
      ' nothing edited and no error.
      myStartRunning = Library.CResource.GetResource("StartRunning", "", "")
      myAdminSettingEdited = False
      myAdminSettingOnError = False

      ' The run-setting view starts at the local current date, with the month in the range 1 to
      ' 12, read at construction time.
      myRunSettingDispYear = Date.Today.Year
      myRunSettingDispMonth = Date.Today.Month

      ' Four server type labels. Index 0 is Active Directory, 1 is LDAP, 2 is NTLM and 3 is
      ' NTLMv2.
      myServerType(0) = Library.CResource.GetResource("AuthServer_ActiveDirectory", "", "")
      myServerType(1) = Library.CResource.GetResource("AuthServer_Ldap", "", "")
      myServerType(2) = Library.CResource.GetResource("AuthServer_Ntlm", "", "")
      myServerType(3) = Library.CResource.GetResource("AuthServer_Ntlmv2", "", "")

      ' The three SMTP receive SSL choices are off, SSL only, and both.
      myMailReceiveSmtp_SslTypeOff = Library.CResource.GetResource("MailReceiveSmtp_SslTypeOff", "", "")
      myMailReceiveSmtp_SslTypeSslOnly = Library.CResource.GetResource("MailReceiveSmtp_SslTypeSslOnly", "", "")
      myMailReceiveSmtp_SslTypeSslBoth = Library.CResource.GetResource("MailReceiveSmtp_SslTypeSslBoth", "", "")

      ' Disapproval, permission and web browser permission labels are loaded here, each from its
      ' own key.
      myDisapproval = Library.CResource.GetResource("Disapproval", "", "")
      myPermission = Library.CResource.GetResource("Permission", "", "")
      myWebBrowserPermission = Library.CResource.GetResource("WebBrowserPermission", "", "")

      ' Each of the following pairs loads a positive text and its negative counterpart from two
      ' separate keys.
      myEncodeMessage = Library.CResource.GetResource("EncodeMessage", "", "")
      myNotEncodeMessage = Library.CResource.GetResource("NotEncodeMessage", "", "")

      myLimitsMessage = Library.CResource.GetResource("LimitsMessage", "", "")
      myNotLimitsMessage = Library.CResource.GetResource("NotLimitsMessage", "", "")

      myControlsMessage = Library.CResource.GetResource("ControlsMessage", "", "")
      myNotControlsMessage = Library.CResource.GetResource("NotControlsMessage", "", "")

      myChangedMessage = Library.CResource.GetResource("ChangedMessage", "", "")
      myNotChangedMessage = Library.CResource.GetResource("NotChangedMessage", "", "")

      myInitMessage = Library.CResource.GetResource("InitMessage", "", "")

      myNonIntervalMessage = Library.CResource.GetResource("NonIntervalMessage", "", "")
      myIntervalMessage = Library.CResource.GetResource("IntervalMessage", "", "")

      ' This overwrites the String.Empty initializer, so both ManageOn fields now hold resource
      ' text.
      myManageOnCardID = Library.CResource.GetResource("GetUserNameCardID", "", "")
      myManageOnUserNameAttribute = Library.CResource.GetResource("GetUserNameAttribute", "", "")

      ' The overwrite and no-overwrite labels are the last texts loaded before the image list is
      ' set up.
      myOverwriteMessage = Library.CResource.GetResource("Overwrite", "", "")
      myNoOverwriteMessage = Library.CResource.GetResource("NoOverwrite", "", "")

      ' ----------------------------------------------------------------------------------------------------------------------------------------------------
      ' "ActivityList"に使用する"IconList"の設定
      If IconImageLst Is Nothing Then
        ' The list is created only when none exists yet, so an existing list and its images are
        ' kept rather than replaced.
        IconImageLst = New ImageList
        ' An ImageList resizes the images added to it to ImageSize, so every icon in this list is
        ' shown at 16 by 16 pixels.
        IconImageLst.ImageSize = New Size(16, 16)
      End If
      ' ----------------------------------------------------------------------------------------------------------------------------------------------------

      '認証サーバの再接続用（RFiD)
      myAuthServerReConnectLogin = Library.CResource.GetResource("NonIntervalMessage", "", "")
      ' The login text on the line above reuses the NonIntervalMessage key, which is already
      ' loaded into myNonIntervalMessage. This reconnect-time text uses its own
      ' IntervalTimeMessage key rather than IntervalMessage.
      myAuthServerReConnectTime = Library.CResource.GetResource("IntervalTimeMessage", "", "")
    End Sub

  End Class
End Namespace
