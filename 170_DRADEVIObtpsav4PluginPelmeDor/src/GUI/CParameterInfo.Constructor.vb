' Builds a CParameterInfo from device management data, a dialog title and two folder paths. The
' constructor stores those arguments, calls CreateParameter, and then loads many display strings
' and string arrays by fixed resource keys through Library.CResource.GetResource. It calls
' CreateListColumn with the device object partway through, so only the fields loaded above that
' call are set while it runs. It then creates an empty error collection, loads weekday and
' server-type names, sets the edit flags to False and the calendar display to the current year and
' month. Finally it creates the icon ImageList if none exists yet.
Imports System
Imports System.Data.Common
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataContainer
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataConvert

Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.AccessData
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.MdiChild.AdminSetting.Common.ErrorList

Namespace GUI
    Partial Public Class CParameterInfo

#Region " 定数 "

#End Region

#Region " メンバ変数 "
        ''' <summary>
        ''' Starts as an empty string rather than Nothing, so string methods called on it before any
        ''' search sets it will not throw NullReferenceException.
        ''' </summary>
        Private myFindKeyWord As String = "" '検索キーワード
#End Region

#Region " プロパティ "
#End Region

        ''' <summary>
        ''' 初期化します
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">装置情報</param>
        ''' <param name="_MessageBoxTitle">ダイアログタイトル</param>
        ''' <param name="_DataFolderPath">データフォルダパス</param>
        ''' <param name="_HelpFolderPath">ヘルプファイルパス</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                   ByVal _MessageBoxTitle As String, _
                   ByVal _DataFolderPath As String, _
                   ByVal _HelpFolderPath As String, _
                   ByVal _DeviceInfo As DataObjectV62.CDevice)

            ' No argument is checked here: a Nothing device info or title is stored as given, and
            ' any failure shows up only where these fields are used later.
            Me.myDeviceManagementInfo = _DeviceManagementInfo
            Me.myMessageBoxTitle = _MessageBoxTitle

            ' Both paths are stored unchanged, so a trailing separator or its absence is kept
            ' exactly as the caller passed it.
            Me.myDataFolderPath = _DataFolderPath
            Me.myHelpFolderPath = _HelpFolderPath

            ' Runs before any resource string below is loaded, so any of these string fields that
            ' CreateParameter reads still hold their initial values at that point.
            CreateParameter()

            ' The slots are filled by fixed index from 0 to 6, so the array must have at least
            ' seven elements, or the assignment throws IndexOutOfRangeException. Code that reads
            ' an entry by position depends on this key order.
            Me.myEditModeString(0) = Library.CResource.GetResource("EditMode_Add", "", "")
            Me.myEditModeString(1) = Library.CResource.GetResource("EditMode_Update", "", "")
            Me.myEditModeString(2) = Library.CResource.GetResource("EditMode_Delete", "", "")
            Me.myEditModeString(3) = Library.CResource.GetResource("EditMode_Unregistered", "", "")
            Me.myEditModeString(4) = Library.CResource.GetResource("EditMode_Registered", "", "")
            Me.myEditModeString(5) = Library.CResource.GetResource("EditMode_Error", "", "")
            Me.myEditModeString(6) = Library.CResource.GetResource("EditMode_Duplicate", "", "")

            ' Fourteen slots, 0 to 13, are filled in a fixed order. Reordering these lines changes
            ' which text a given index shows. A shorter array throws IndexOutOfRangeException at
            ' the first index past its end.
            Me.mySendModeString(0) = Library.CResource.GetResource("SendMode_None", "", "")
            Me.mySendModeString(1) = Library.CResource.GetResource("SendMode_Email", "", "")
            Me.mySendModeString(2) = Library.CResource.GetResource("SendMode_Smb", "", "")
            Me.mySendModeString(3) = Library.CResource.GetResource("SendMode_Box", "", "")
            Me.mySendModeString(4) = Library.CResource.GetResource("SendMode_Ifax", "", "")
            Me.mySendModeString(5) = Library.CResource.GetResource("SendMode_Fax", "", "")
            Me.mySendModeString(6) = Library.CResource.GetResource("SendMode_Abbr", "", "")
            Me.mySendModeString(7) = Library.CResource.GetResource("SendMode_GroupAbbr", "", "")
            Me.mySendModeString(8) = Library.CResource.GetResource("SendMode_UniversalSend", "", "")
            Me.mySendModeString(9) = Library.CResource.GetResource("SendMode_Ftp", "", "")
            Me.mySendModeString(10) = Library.CResource.GetResource("SendMode_NoRegistered", "", "")
            Me.mySendModeString(11) = Library.CResource.GetResource("SendMode_SipFax", "", "")
            Me.mySendModeString(12) = Library.CResource.GetResource("SendMode_IPAddressFax", "", "")
            Me.mySendModeString(13) = Library.CResource.GetResource("SendMode_WebDav", "", "")

            ' Three group labels at indexes 0 to 2, read with the same lookup call as every other
            ' string here.
            Me.mySendGroupString(0) = Library.CResource.GetResource("SendGroup_Scan", "", "")
            Me.mySendGroupString(1) = Library.CResource.GetResource("SendGroup_Fax", "", "")
            Me.mySendGroupString(2) = Library.CResource.GetResource("SendGroup_DoNotCare", "", "")

            ' Only two model labels are loaded, at indexes 0 and 1, so any lookup by index must
            ' stay within that range.
            Me.myTargetModelString(0) = Library.CResource.GetResource("DeviceType_Monochrome", "", "")
            Me.myTargetModelString(1) = Library.CResource.GetResource("DeviceType_Color", "", "")

            ' Twenty-one search key labels fill indexes 0 to 20 in one unbroken run, so the array
            ' needs at least 21 elements. The last three keys, Other, JpOther and NoSetting, sit
            ' at 18, 19 and 20.
            Me.mySearchKey(0) = Library.CResource.GetResource("SearchKey_Aa", "", "")
            Me.mySearchKey(1) = Library.CResource.GetResource("SearchKey_Ka", "", "")
            Me.mySearchKey(2) = Library.CResource.GetResource("SearchKey_Sa", "", "")
            Me.mySearchKey(3) = Library.CResource.GetResource("SearchKey_Ta", "", "")
            Me.mySearchKey(4) = Library.CResource.GetResource("SearchKey_Na", "", "")
            Me.mySearchKey(5) = Library.CResource.GetResource("SearchKey_Ha", "", "")
            Me.mySearchKey(6) = Library.CResource.GetResource("SearchKey_Ma", "", "")
            Me.mySearchKey(7) = Library.CResource.GetResource("SearchKey_Ya", "", "")
            Me.mySearchKey(8) = Library.CResource.GetResource("SearchKey_RaWa", "", "")
            Me.mySearchKey(9) = Library.CResource.GetResource("SearchKey_Ascii", "", "")
            Me.mySearchKey(10) = Library.CResource.GetResource("SearchKey_Abc", "", "")
            Me.mySearchKey(11) = Library.CResource.GetResource("SearchKey_Def", "", "")
            Me.mySearchKey(12) = Library.CResource.GetResource("SearchKey_Ghi", "", "")
            Me.mySearchKey(13) = Library.CResource.GetResource("SearchKey_Jkl", "", "")
            Me.mySearchKey(14) = Library.CResource.GetResource("SearchKey_Mno", "", "")
            Me.mySearchKey(15) = Library.CResource.GetResource("SearchKey_Prqs", "", "")
            Me.mySearchKey(16) = Library.CResource.GetResource("SearchKey_Tuv", "", "")
            Me.mySearchKey(17) = Library.CResource.GetResource("SearchKey_Wxyz", "", "")
            Me.mySearchKey(18) = Library.CResource.GetResource("SearchKey_Other", "", "")
            Me.mySearchKey(19) = Library.CResource.GetResource("SearchKey_JpOther", "", "")
            Me.mySearchKey(20) = Library.CResource.GetResource("SearchKey_NoSetting", "", "")

            ' From here on each label is its own field. Each lookup runs once at construction, so
            ' changing the resource data later does not refresh these fields for an already built
            ' object.
            Me.myWellUse = Library.CResource.GetResource("WellUseON", "", "")
            Me.myEnabledMessage = Library.CResource.GetResource("Enabled", "", "")
            Me.myDisabledMessage = Library.CResource.GetResource("Disabled", "", "")
            Me.myOnMessage = Library.CResource.GetResource("Enable", "", "")
            Me.myOffMessage = Library.CResource.GetResource("Disable", "", "")
            Me.myBwPrint = Library.CResource.GetResource("EnableBwPrint", "", "")
            Me.myColorPrint = Library.CResource.GetResource("EnableColorPrint", "", "")
            Me.myEnableCopy = Library.CResource.GetResource("EnableCopy", "", "")
            Me.myEnableScan = Library.CResource.GetResource("EnableScan", "", "")
            Me.myEnableFaxSend = Library.CResource.GetResource("EnableFaxSend", "", "")
            Me.myEnableBox = Library.CResource.GetResource("EnableBox", "", "")
            Me.myEnablePrint = Library.CResource.GetResource("EnablePrint", "", "")
            Me.myEnablePrintSend = Library.CResource.GetResource("EnablePrintSend", "", "")
            Me.myColorSend = Library.CResource.GetResource("EnableColorSend", "", "")
            Me.myTotalLimit = Library.CResource.GetResource("TotalLimit", "", "")
            Me.myBwLimit = Library.CResource.GetResource("BwLimit", "", "")
            Me.myColorLimit = Library.CResource.GetResource("ColorLimit", "", "")

            ' Summary labels are stored next to the per-function labels above, each read with its
            ' own key.
            Me.myAllEnabled = Library.CResource.GetResource("All_Enabled", "", "")
            Me.myAllDisabled = Library.CResource.GetResource("All_Disabled", "", "")
            Me.myPartEnabled = Library.CResource.GetResource("Part_Enabled", "", "")
            Me.myAddInitial = Library.CResource.GetResource("AddInitial", "", "")
            Me.myQuoteMessage = Library.CResource.GetResource("Quote", "", "")
            Me.myUnquoteMessage = Library.CResource.GetResource("Unquote", "", "")
            Me.myCanRegistMessage = Library.CResource.GetResource("CanRegist", "", "")
            Me.myCanNotRegistMessage = Library.CResource.GetResource("CanNotRegist", "", "")

            Me.myEnableScanToUSB = Library.CResource.GetResource("EnableScanToUSB", "", "")

            Me.myEnableAddressManualInput = Library.CResource.GetResource("EnableAddressManualInput", "", "")

            Me.myEnableFileUpload = Library.CResource.GetResource("EnableFileUpload", "", "")
            Me.myEnableFileDownload = Library.CResource.GetResource("EnableFileDownload", "", "")

            ' Several of these keys resemble ones loaded above ("Function_On" versus "Enable"),
            ' but they are separate resource entries and can hold different text.
            Me.myNoLimitSetting = Library.CResource.GetResource("No_Limit_Setting", "", "")
            Me.myFunctionEnabled = Library.CResource.GetResource("FunctionEnabled", "", "")
            Me.myNoSetting = Library.CResource.GetResource("No_Setting", "", "")
            Me.myManageOn = Library.CResource.GetResource("ManageOn", "", "")
            Me.myManageOff = Library.CResource.GetResource("ManageOff", "", "")
            Me.myFunctionOn = Library.CResource.GetResource("Function_On", "", "")
            Me.myFunctionOff = Library.CResource.GetResource("Function_Off", "", "")
            Me.myFunctionFaxOnly = Library.CResource.GetResource("Function_FaxOnly", "", "")
            Me.myFunctionAuto = Library.CResource.GetResource("Function_Auto", "", "")
            Me.myFunctionSetting = Library.CResource.GetResource("Function_Setting", "", "")
            Me.myFunctionNoSetting = Library.CResource.GetResource("Function_NoSetting", "", "")
            Me.myFunctionBlackOnly = Library.CResource.GetResource("Function_BlackOnly", "", "")
            Me.myProhibition = Library.CResource.GetResource("Prohibition", "", "")
            Me.myStop = Library.CResource.GetResource("Stop", "", "")
            Me.myNonStop = Library.CResource.GetResource("NonStop", "", "")
            Me.myConnectEnabled = Library.CResource.GetResource("ConnectEnabled", "", "")
            Me.myConnectDisabled = Library.CResource.GetResource("ConnectDisabled", "", "")
            ' These two read the same keys as myEditModeString(5) and myEditModeString(1), so they
            ' always hold the same text. Changing either resource key changes both places.
            Me.myErrorResource = Library.CResource.GetResource("EditMode_Error", "", "")
            Me.myEditedResource = Library.CResource.GetResource("EditMode_Update", "", "")
            ' Two pairs of use and do-not-use labels come from separate keys ("DoUse" and
            ' "DoUse2"), so the two pairs can differ in wording.
            Me.myDoUseMessage = Library.CResource.GetResource("DoUse", "", "")
            Me.myDoNotUseMessage = Library.CResource.GetResource("DoNotUse", "", "")
            Me.myDoUse2Message = Library.CResource.GetResource("DoUse2", "", "")
            Me.myDoNotUse2Message = Library.CResource.GetResource("DoNotUse2", "", "")
            Me.myEnablePassword = Library.CResource.GetResource("EnablePassword", "", "")
            Me.myDisablePassword = Library.CResource.GetResource("DisablePassword", "", "")

            ' Seven box attribute labels, each with its own key. None of them is derived from
            ' another.
            Me.myBoxAttributePublic = Library.CResource.GetResource("BoxAttribute_Public", "", "")
            Me.myBoxAttributePrivate = Library.CResource.GetResource("BoxAttribute_Private", "", "")
            Me.myBoxAttributePrivateAndPublic = Library.CResource.GetResource("BoxAttribute_PrivateAndPublic", "", "")
            Me.myBoxAttributeAllAttribute = Library.CResource.GetResource("BoxAttribute_AllAttribute", "", "")
            Me.myBoxAttributeGroup = Library.CResource.GetResource("BoxAttribute_Group", "", "")
            Me.myBoxAttributeGroupAndPublic = Library.CResource.GetResource("BoxAttribute_GroupAndPublic", "", "")
            Me.myBoxAttributeGroupAndPrivate = Library.CResource.GetResource("BoxAttribute_GroupAndPrivate", "", "")

            ' Three box type labels, read one key each.
            Me.myBoxTypeUser = Library.CResource.GetResource("BoxType_User", "", "")
            Me.myBoxTypeRelay = Library.CResource.GetResource("BoxType_Relay", "", "")
            Me.myBoxTypeBulletinBoard = Library.CResource.GetResource("BoxType_BulletinBoard", "", "")

            ' Book copy type names for four layouts, loaded independently of the binding names
            ' that follow.
            Me.myBookCopyTypeNameBook = Library.CResource.GetResource("BookCopyType_Book", "", "")
            Me.myBookCopyTypeNameDivide = Library.CResource.GetResource("BookCopyType_Divide", "", "")
            Me.myBookCopyTypeNameFront = Library.CResource.GetResource("BookCopyType_FrontCover", "", "")
            Me.myBookCopyTypeNameFrontRear = Library.CResource.GetResource("BookCopyType_FrontRearCover", "", "")

            ' Book and page binding sides use separate keys, so the same side can read differently
            ' in the two contexts.
            Me.myBookCopyBindNameRight = Library.CResource.GetResource("BookCopyBind_Right", "", "")
            Me.myBookCopyBindNameLeft = Library.CResource.GetResource("BookCopyBind_Left", "", "")
            Me.myPageCopyBindNameRight = Library.CResource.GetResource("PageCopyBind_Right", "", "")
            Me.myPageCopyBindNameLeft = Library.CResource.GetResource("PageCopyBind_Left", "", "")

            ' Binding direction labels include combined directions (TopBottom, LeftRight) as keys
            ' of their own, not built from the single-direction labels.
            Me.myBindDirectionNameTop = Library.CResource.GetResource("Bind_Top", "", "")
            Me.myBindDirectionNameRight = Library.CResource.GetResource("Bind_Right", "", "")
            Me.myBindDirectionNameLeft = Library.CResource.GetResource("Bind_Left", "", "")
            Me.myBindDirectionNameTopBottom = Library.CResource.GetResource("Bind_TopBottom", "", "")
            Me.myBindDirectionNameLeftRight = Library.CResource.GetResource("Bind_LeftRight", "", "")

            ' Plain direction labels use a key family separate from the binding directions above.
            Me.myDirectionNameTop = Library.CResource.GetResource("Direction_Top", "", "")
            Me.myDirectionNameRight = Library.CResource.GetResource("Direction_Right", "", "")
            Me.myDirectionNameLeft = Library.CResource.GetResource("Direction_Left", "", "")
            Me.myDirectionNameBottom = Library.CResource.GetResource("Direction_Bottom", "", "")

            ' The three output page mode labels use upper-case keys. The keys must match the
            ' resource entries exactly.
            Me.myPerPage = Library.CResource.GetResource("OUTPUT_PAGE_MODE_PERPAGE", "", "")
            Me.myAllPage = Library.CResource.GetResource("OUTPUT_PAGE_MODE_ALLPAGE", "", "")
            Me.mySeparationPage = Library.CResource.GetResource("OUTPUT_PAGE_MODE_SEPARATIONPAGE", "", "")

            ' Two attachment mode labels, one per key.
            Me.myAttachAll = Library.CResource.GetResource("ATTACHMENT_MODE_ALL", "", "")
            Me.myAttachOnebyOne = Library.CResource.GetResource("ATTACHMENT_MODE_ONEBYONE", "", "")

            Me.myBothSide = Library.CResource.GetResource("Duplex_BothSide", "", "") '両面印刷
            Me.myOneSide = Library.CResource.GetResource("Duplex_OneSide", "", "") '片面印刷
            Me.myCoverDuplex = Library.CResource.GetResource("ColumnName_CoverDuplex", "", "") '表紙の印刷

            ' The keys spell "SpacialOrigin" while the fields spell "Special". The key text must
            ' stay exactly as it is to match the resource entries.
            Me.mySpecialOriginMixed = Library.CResource.GetResource("SpacialOrigin_MixedOrigin", "", "")
            Me.mySpecialOriginNone = Library.CResource.GetResource("SpacialOrigin_None", "", "")

            ' The device object is only passed on here and never stored by this constructor. This
            ' call runs after every label above is set but before the error list, weekday names,
            ' flags, calendar fields and server types below, so it must not depend on those.
            CreateListColumn(_DeviceInfo)

            ' Each instance gets its own empty collection, created here rather than shared.
            Me.myAdminErrorList = New CErrorItemCollection

            ' The order Sunday = 0 through Saturday = 6 matches .NET DayOfWeek numbering, so
            ' CInt(someDate.DayOfWeek) indexes the matching name directly. The array needs at
            ' least seven slots.
            Me.myWeekDayName(0) = Library.CResource.GetResource("WeekDay_Sun", "", "")
            Me.myWeekDayName(1) = Library.CResource.GetResource("WeekDay_Mon", "", "")
            Me.myWeekDayName(2) = Library.CResource.GetResource("WeekDay_Tue", "", "")
            Me.myWeekDayName(3) = Library.CResource.GetResource("WeekDay_Wed", "", "")
            Me.myWeekDayName(4) = Library.CResource.GetResource("WeekDay_Thr", "", "")
            Me.myWeekDayName(5) = Library.CResource.GetResource("WeekDay_Fri", "", "")
            Me.myWeekDayName(6) = Library.CResource.GetResource("WeekDay_Sat", "", "")

            ' The "Thr" key spelling in the Thursday lookup above must match the resource entry
            ' exactly.
            Me.myStartRunning = Library.CResource.GetResource("StartRunning", "", "")
            ' Boolean fields already default to False in VB, so these two lines restate the
            ' starting state of "no edits, no error" explicitly.
            Me.myAdminSettingEdited = False
            Me.myAdminSettingOnError = False
            ' Year and month come from two separate reads of DateTime.Today, which uses local
            ' time. If construction straddles midnight at the end of a year, the year can be read
            ' as the old year and the month as 1, which shows a month a year early.
            Me.myRunSettingDispYear = DateTime.Today.Year
            Me.myRunSettingDispMonth = DateTime.Today.Month

            ' Six authentication server names fill indexes 0 to 5. The English trailing comments
            ' show which entry each index holds.
            Me.myServerType(0) = Library.CResource.GetResource("AuthServer_ActiveDirectory", "", "")                    'Active Directory
            Me.myServerType(1) = Library.CResource.GetResource("AuthServer_Ldap", "", "")                               'LDAP
            Me.myServerType(2) = Library.CResource.GetResource("AuthServer_NdsOverIpx", "", "")                         'NDSOverIPX
            Me.myServerType(3) = Library.CResource.GetResource("AuthServer_Ntlm", "", "")                               'NTLM
            Me.myServerType(4) = Library.CResource.GetResource("AuthServer_Ntlmv2", "", "")                             'NTLMv2
            Me.myServerType(5) = Library.CResource.GetResource("AuthServer_NdsOverTcpip", "", "")                       'NDSOverTCP/IP

            ' Three SSL choice labels for receiving mail, read one key each.
            Me.myMailReceiveSmtp_SslTypeOff = Library.CResource.GetResource("MailReceiveSmtp_SslTypeOff", "", "")                                'SSL利用を利用しない
            Me.myMailReceiveSmtp_SslTypeSslOnly = Library.CResource.GetResource("MailReceiveSmtp_SslTypeSslOnly", "", "")                        'SSLのみを許可する
            Me.myMailReceiveSmtp_SslTypeSslBoth = Library.CResource.GetResource("MailReceiveSmtp_SslTypeSslBoth", "", "")                        'TLSまたはSSLを許可する

            ' The permission labels are independent keys. The third key is for the web browser
            ' case, separate from the plain permission label.
            Me.myDisapproval = Library.CResource.GetResource("Disapproval", "", "")                                                              '不許可
            Me.myPermission = Library.CResource.GetResource("Permission", "", "")                                                                '許可
            Me.myWebBrowserPermission = Library.CResource.GetResource("WebBrowserPermission", "", "")                                            'WEBブラウザー経由の変更を許可する

            ' Each on/off pair below is two separate keys, not one label negated, so both halves
            ' must exist in the resources.
            Me.myEncodeMessage = Library.CResource.GetResource("EncodeMessage", "", "")                                 'エンコードON
            Me.myNotEncodeMessage = Library.CResource.GetResource("NotEncodeMessage", "", "")                           'エンコードOFF
            Me.myLimitsMessage = Library.CResource.GetResource("LimitsMessage", "", "")                                 '制限する
            Me.myNotLimitsMessage = Library.CResource.GetResource("NotLimitsMessage", "", "")                           '制限しない
            Me.myControlsMessage = Library.CResource.GetResource("ControlsMessage", "", "")                             '管理する
            Me.myNotControlsMessage = Library.CResource.GetResource("NotControlsMessage", "", "")                       '管理しない
            Me.myChangedMessage = Library.CResource.GetResource("ChangedMessage", "", "")                               '変更あり
            Me.myNotChangedMessage = Library.CResource.GetResource("NotChangedMessage", "", "")                         '変更なし
            Me.myInitMessage = Library.CResource.GetResource("InitMessage", "", "")                                     '強制初期化する
            Me.myNonIntervalMessage = Library.CResource.GetResource("NonIntervalMessage", "", "")                       '再接続しない
            Me.myIntervalMessage = Library.CResource.GetResource("IntervalMessage", "", "")                             '再接続する

            ' Add 2015/02/26 For V3
            Me.myManageOnCardID = Library.CResource.GetResource("GetUserNameCardID", "", "")
            ' Both labels use "GetUserName" keys, while the field names say "ManageOn", so a
            ' search by field name will not find these keys.
            Me.myManageOnUserNameAttribute = Library.CResource.GetResource("GetUserNameAttribute", "", "")

            ' Explicitly cleared, like the admin setting flags above, to mark both sections as
            ' unmodified at start.
            Me.myModifiedNetware = False
            Me.myModifiedAppleTalk = False

            ' The list is created only when the field is still Nothing. If it was already set, the
            ' existing list and its image size are kept as they are.
            If IconImageLst Is Nothing Then
                IconImageLst = New ImageList
                ' Width and height both use TreeItem_TimeCompensation, so the icons are square.
                ' WinForms rejects sizes outside 1 to 256 pixels with ArgumentOutOfRangeException.
                IconImageLst.ImageSize = New Size(TreeItem_TimeCompensation, TreeItem_TimeCompensation)
            End If

            ' Reads the same key as myNonIntervalMessage, so both fields always hold the same
            ' text, and changing that resource changes both.
            Me.myAuthServerReConnectLogin = Library.CResource.GetResource("NonIntervalMessage", "", "")                                        '再接続しない
            ' Uses "IntervalTimeMessage", a different key from myIntervalMessage's
            ' "IntervalMessage", so these two labels can differ even though their trailing
            ' comments match.
            Me.myAuthServerReConnectTime = Library.CResource.GetResource("IntervalTimeMessage", "", "")                                        '再接続する

        End Sub

    End Class


End Namespace
