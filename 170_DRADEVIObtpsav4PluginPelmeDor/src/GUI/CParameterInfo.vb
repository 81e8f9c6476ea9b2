' Declares the state for the CParameterInfo partial class: three public arrays, 101 integer
' constants (0 through 100) that name entries of a function tree, and private fields for device
' data, views, buttons, per-node edit and error flags, display strings and list column layouts.
' Apart from the constants, the OID table and the sizes of the fixed string arrays, nothing gets a
' value here, so each other field starts as Nothing, False or 0 and must be assigned before it is
' read. Because the class is Partial, its other declarations use these private fields directly.
' Option Strict On means narrowing conversions, such as storing one of the Integer constants in a
' Byte, need an explicit conversion.
Option Strict On

Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.MdiChild.AbstractMfpView
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.MdiChild.AdminSetting.Common
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.MainControl

Namespace GUI
Partial Public Class CParameterInfo

	''' <summary>
	''' These three public arrays are declared without a size, so each is Nothing until an array is
	''' assigned, and any index into them before then throws.
	''' </summary>
	Public FunctionStringArray As String()
	Public FunctionValueArray As CPelmeDorTypes.FunctionTreeNodeType()
	Public FunctionNodeArray As TreeNode()

    ''' <summary>
    ''' The TreeItem constants run without gaps or duplicates from 0 to 100, 101 values in all, so
    ''' any array indexed by them needs an upper bound of at least 100.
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

    ''' <summary>
    ''' Blank lines split the constants into groups, but the numbering carries straight on across
    ''' each break: 16 is followed by 17 here and by 18 below.
    ''' </summary>
    Public Const TreeItem_Scan As Integer = 17

    Public Const TreeItem_FaxRoot As Integer = 18
    Public Const TreeItem_FaxMultiLine2 As Integer = 19

    Public Const TreeItem_SecurityRoot As Integer = 20

    ''' <summary>
    ''' The power-management group takes 21 through 25, and the network group starts right after it
    ''' at 26.
    ''' </summary>
    Public Const TreeItem_PowerManageRoot As Integer = 21
    Public Const TreeItem_SleepSetting As Integer = 22
    Public Const TreeItem_WeeklySetting As Integer = 23
    Public Const TreeItem_LearningTimer As Integer = 24
    Public Const TreeItem_OperatingDaySetting As Integer = 25

    ''' <summary>
    ''' The network group runs from 26 to 50 without a break, so adding an entry inside it would
    ''' shift every later number unless the new value goes at the end.
    ''' </summary>
    Public Const TreeItem_NetworkRoot As Integer = 26
    Public Const TreeItem_Dns As Integer = 27
    Public Const TreeItem_Raw As Integer = 28
    Public Const TreeItem_IpFilterRoot As Integer = 29
    Public Const TreeItem_IpFilterAdmission As Integer = 30
    Public Const TreeItem_IpFilterRejection As Integer = 31
    Public Const TreeItem_NetWare As Integer = 32
    Public Const TreeItem_Ipp As Integer = 33
    Public Const TreeItem_Ftp As Integer = 34
    Public Const TreeItem_Snmp As Integer = 35
    Public Const TreeItem_Smb As Integer = 36
    Public Const TreeItem_AppleTalk As Integer = 37
    Public Const TreeItem_Bonjour As Integer = 38
    Public Const TreeItem_Ldap As Integer = 39
    Public Const TreeItem_LdapServer1 As Integer = 40
    Public Const TreeItem_LdapServer2 As Integer = 41
    Public Const TreeItem_LdapServer3 As Integer = 42
    Public Const TreeItem_LdapServer4 As Integer = 43
    Public Const TreeItem_LdapServer5 As Integer = 44
    Public Const TreeItem_EMailSmtp As Integer = 45
    Public Const TreeItem_EMailPop As Integer = 46
    Public Const TreeItem_TcpSocket As Integer = 47
    Public Const TreeItem_TimeCompensation As Integer = 48
    Public Const TreeItem_AuthModeServer As Integer = 49
    Public Const TreeItem_NetworkFaxSetting As Integer = 50

    ''' <summary>
    ''' Values 51 to 60 follow the network group, and the numbering goes on to 100 below.
    ''' </summary>
    Public Const TreeItem_SmimeSetting As Integer = 51
    Public Const TreeItem_EmailSmtpSetting As Integer = 52
    Public Const TreeItem_ReferenceGroupSetting As Integer = 53
    Public Const TreeItem_IpV6AddressSetting As Integer = 54
    Public Const TreeItem_IpSecSetting As Integer = 55
    Public Const TreeItem_WebDavServerSetting As Integer = 56
    Public Const TreeItem_WebDavSetting As Integer = 57
    Public Const TreeItem_WebServiceSetting As Integer = 58
    Public Const TreeItem_PrintServiceSetting As Integer = 59
    Public Const TreeItem_ScanServiceSetting As Integer = 60

    Public Const TreeItem_DistributedScan As Integer = 61
    Public Const TreeItem_DpwsExtension As Integer = 62

    Public Const TreeItem_ProxySetting1 As Integer = 63
    Public Const TreeItem_ProxySetting2 As Integer = 64
    Public Const TreeItem_ProxySetting3 As Integer = 65
    Public Const TreeItem_SingleSignOnSetting As Integer = 66

    Public Const TreeItem_AuthDeviceInfo As Integer = 67

    Public Const TreeItem_PageNameSetting As Integer = 68

    Public Const TreeItem_ProhibitionSetting As Integer = 69
    Public Const TreeItem_AuthLdapServerSetting As Integer = 70
    Public Const TreeItem_PrintEasyAuthentication As Integer = 71
    Public Const TreeItem_AuthModeServerSetting As Integer = 72
    Public Const TreeItem_BoxSetting As Integer = 73
    Public Const TreeItem_PanelSetting As Integer = 74
    Public Const TreeItem_AppKeySetting As Integer = 75

    Public Const TreeItem_BoxList As Integer = 76
    Public Const TreeItem_AndroidPanel As Integer = 77
    Public Const TreeItem_FaxSendAuth As Integer = 78

    ''' <summary>
    ''' The RegApp group takes 79 to 86, but FaxMultiLine3 and FaxMultiLine4 (87 and 88) come after
    ''' it rather than beside FaxMultiLine2 at 19, so values within a named family are not always
    ''' consecutive.
    ''' </summary>
    Public Const TreeItem_RegApp As Integer = 79
    Public Const TreeItem_RegApp_List As Integer = 80
    Public Const TreeItem_RegApp_Group1 As Integer = 81
    Public Const TreeItem_RegApp_Group2 As Integer = 82
    Public Const TreeItem_RegApp_Group3 As Integer = 83
    Public Const TreeItem_RegApp_Group4 As Integer = 84
    Public Const TreeItem_RegApp_Group5 As Integer = 85
    Public Const TreeItem_RegApp_Group6 As Integer = 86
    Public Const TreeItem_FaxMultiLine3 As Integer = 87
    Public Const TreeItem_FaxMultiLine4 As Integer = 88
    Public Const TreeItem_ExtensionServer_Setting As Integer = 89
    Public Const TreeItem_TempAttestation_Setting As Integer = 90
    Public Const TreeItem_ExtensionServer_Down As Integer = 91

    Public Const TreeItem_Ipv6FilterRoot As Integer = 92
    Public Const TreeItem_Ipv6FilterAdmission As Integer = 93
    Public Const TreeItem_Ipv6FilterRejection As Integer = 94
    Public Const TreeItem_SoftKeySetting As Integer = 95

    Public Const TreeItem_JobExecution As Integer = 96

    Public Const TreeItem_AlternateExternalServer As Integer = 97
    Public Const TreeItem_LdapICAlternateExternalServer As Integer = 98

    Public Const TreeItem_PrintEasyAuthAlternateExternalServer As Integer = 99


    ''' <summary>
    ''' At 100, this is the highest TreeItem value; a new item added after it would take 101.
    ''' </summary>
    Public Const TreeItem_StrengthenAuthSetting As Integer = 100

    ''' <summary>
    ''' This public constant holds the literal text NoSetting. It is separate from the private
    ''' myNoSetting field below, which starts as Nothing and holds whatever is assigned to it.
    ''' </summary>
    Public Const NO_SETTING As String = "NoSetting"

    ''' <summary>
    ''' As a Const, 22 is fixed when the code is compiled, and any change needs a rebuild.
    ''' </summary>
    Private Const SCROLLBAR_WIDTH As Integer = 22

    Private myDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
    Private myMessageBoxTitle As String
    Private myDataFolderPath As String
    Private myHelpFolderPath As String
    ''' <summary>
    ''' Until assigned, this holds the default value of FunctionTreeNodeType.
    ''' </summary>
    Private mySelectedFunction As CPelmeDorTypes.FunctionTreeNodeType
    Private myAbstractMfpView As MdiChild.AbstractMfpView()
    Private myFDeviceView As FDeviceView
    Private myLoadButton As Button
    Private myWriteButton As Button
	''' <summary>
	''' These two Boolean arrays have no size, so they are Nothing until created; once created, each
	''' element starts as False.
	''' </summary>
	Private myIsErrorNode As Boolean()
	Private myIsEditedNode As Boolean()
    ''' <summary>
    ''' In Visual Basic the number in parentheses is the upper bound, not the count. So
    ''' myEditModeString(6) holds 7 strings (indices 0 to 6), and mySendModeString(13) holds 14.
    ''' </summary>
    Private myEditModeString(6) As String
    Private mySendModeString(13) As String
    ''' <summary>
    ''' By the same rule, mySendGroupString has 3 slots, myTargetModelString 2, mySearchKey 21 and
    ''' myServerType 6. Each slot starts as Nothing.
    ''' </summary>
    Private mySendGroupString(2) As String
    Private myTargetModelString(1) As String
    Private mySearchKey(20) As String
    Private myWellUse As String
    Private myServerType(5) As String
    ''' <summary>
    ''' These String fields have no initializer, so each is Nothing until a text is assigned; code
    ''' that joins or measures one before then has to allow for Nothing.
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
    Private myEnableFileUpload As String
    Private myEnableFileDownload As String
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
    Private myAllEnabled As String
    Private myTotalLimit As String
    Private myBwLimit As String
    Private myColorLimit As String
    Private myNoLimitSetting As String
    Private myNoSetting As String
    Private myManageOn As String
    Private myManageOff As String
    Private myFunctionOn As String
    Private myFunctionOff As String
    Private myFunctionFaxOnly As String
    Private myFunctionAuto As String
    Private myFunctionSetting As String
    Private myFunctionNoSetting As String
    Private myAllDisabled As String
    Private myPartEnabled As String
    Private myFunctionBlackOnly As String
    Private myConnectEnabled As String
    Private myConnectDisabled As String
    Private myDoUseMessage As String
    Private myDoNotUseMessage As String
    Private myDoUse2Message As String
    Private myDoNotUse2Message As String
    Private myEnablePassword As String
    Private myDisablePassword As String
    Private myBookCopyTypeNameBook As String
    Private myBookCopyTypeNameDivide As String
    Private myBookCopyTypeNameFront As String
    Private myBookCopyTypeNameFrontRear As String
    Private myBookCopyBindNameRight As String
    Private myBookCopyBindNameLeft As String
    Private myPageCopyBindNameRight As String
    Private myPageCopyBindNameLeft As String
    Private myBindDirectionNameTop As String
    Private myBindDirectionNameRight As String
    Private myBindDirectionNameLeft As String
    Private myBindDirectionNameTopBottom As String
    Private myBindDirectionNameLeftRight As String
    Private myDirectionNameTop As String
    Private myDirectionNameRight As String
    Private myDirectionNameLeft As String
    Private myDirectionNameBottom As String
    Private myPerPage As String
    Private myAllPage As String
    Private mySeparationPage As String
    Private myAttachAll As String
    Private myAttachOnebyOne As String
    Private myBothSide As String
    Private myOneSide As String
    Private myCoverDuplex As String
    Private mySpecialOriginMixed As String
    Private mySpecialOriginNone As String
    Private myErrorResource As String
    Private myEditedResource As String
    Private myControlsMessage As String
    Private myNotControlsMessage As String
    Private myChangedMessage As String
    Private myNotChangedMessage As String
    Private myInitMessage As String

    ''' <summary>
    ''' These CListView column collections are only declared, so each stays Nothing until an
    ''' instance is assigned.
    ''' </summary>
    Private myTrackListColumn As CListView.CListColumnCollection
    Private myUserListColumn As CListView.CListColumnCollection
    Private myAbbrListColumn As CListView.CListColumnCollection
    Private myGroupAbbrListColumn As CListView.CListColumnCollection
    Private myProgramKeyListColumn As CListView.CListColumnCollection
    Private myPrefixSuffixListColumn As CListView.CListColumnCollection
    Private mySubjectListColumn As CListView.CListColumnCollection
    Private myContentListColumn As CListView.CListColumnCollection
	Private myBoxListColumn As CListView.CListColumnCollection
	Private myDeviceBasicInfoColumn As CListView.CListColumnCollection
	Private myDeviceLastAccessInfoColumn As CListView.CListColumnCollection
	Private myDeviceStatusInfoColumn As CListView.CListColumnCollection
	Private myDeviceOptionInfoColumn As CListView.CListColumnCollection
	Private myDeviceFWVersionInfoColumn As CListView.CListColumnCollection
	Private myDeviceCounterInfoColumn As CListView.CListColumnCollection
	Private myFingerVeinColumn As CListView.CListColumnCollection

    Private myDomainNameListColumn As CListView.CListColumnCollection

    Private myPageNameListColumn As CListView.CListColumnCollection

    Private myProhibitionListColumn As CListView.CListColumnCollection

	''' <summary>
	''' This field is declared without New, so it stays Nothing until a CErrorItemCollection is
	''' assigned.
	''' </summary>
	Private myAdminErrorList As ErrorList.CErrorItemCollection

    ''' <summary>
    ''' Upper bound 6 gives seven slots, indices 0 to 6.
    ''' </summary>
    Private myWeekDayName(6) As String

    Private myRunSettingColumn As CListView.CListColumnCollection
    Private myStartRunning As String
    ''' <summary>
    ''' These two Boolean flags start as False, and the two Integer fields below start at 0.
    ''' </summary>
    Private myAdminSettingEdited As Boolean
    Private myAdminSettingOnError As Boolean
    Private myRunSettingDispYear As Integer
    Private myRunSettingDispMonth As Integer
    Private myIsSelectSsfc As Boolean
    Private myMailReceiveSmtp_SslTypeOff As String
    Private myMailReceiveSmtp_SslTypeSslOnly As String
    Private myMailReceiveSmtp_SslTypeSslBoth As String
    Private myDisapproval As String
    Private myPermission As String

    Private myEncodeMessage As String
    Private myNotEncodeMessage As String
    Private myLimitsMessage As String
    Private myNotLimitsMessage As String
    Private myWebBrowserPermission As String
    ''' <summary>
    ''' Both flags start as False, so nothing counts as modified until code sets them.
    ''' </summary>
    Private myModifiedNetware As Boolean
    Private myModifiedAppleTalk As Boolean
    Private myProhibition As String

    ''' <summary>
    ''' The value begins with a backslash, so it can be appended to a folder path that has no
    ''' trailing separator. Appending it to a path that already ends in one gives a doubled
    ''' backslash.
    ''' </summary>
    Public Const HELP_FILE_NAME As String = "\AdminToolHelp.chm"
    ''' <summary>
    ''' This public ImageList field is Nothing until assigned from outside the class or from within
    ''' it.
    ''' </summary>
    Public IconImageLst As ImageList

    Private myStop As String
    Private myNonStop As String
    Private myNonIntervalMessage As String
    Private myIntervalMessage As String
    Private myAddInitial As String
    Private myQuoteMessage As String
    Private myUnquoteMessage As String
    Private myCanRegistMessage As String
    Private myCanNotRegistMessage As String
    ''' <summary>
    ''' Because this is a public Const, assemblies that reference it compile the number 150 into
    ''' their own code, so changing it means rebuilding them as well.
    ''' </summary>
    Public Const USERBOX_LIMIT As Integer = 150

    Private myAuthServerReConnectLogin As String
    Private myAuthServerReConnectTime As String

    ''' <summary>
    ''' This flag starts as False.
    ''' </summary>
    Private myUserTrackBoxDeleteON As Boolean


    Private myManageOnCardID As String
    Private myManageOnUserNameAttribute As String

    ''' <summary>
    ''' This array is Shared, so all instances of CParameterInfo use one copy of it. It holds 16
    ''' dotted object identifier strings, and the second set of eight differs from the first only in
    ''' the component after the second 18334.
    ''' </summary>
    Private Shared mySysOidTblIsMinerva As String() = {
        "1.3.6.1.4.1.18334.1.1.1.2.1.79.2",
        "1.3.6.1.4.1.18334.1.1.1.2.1.79.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.80.2",
        "1.3.6.1.4.1.18334.1.1.1.2.1.80.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.101.2",
        "1.3.6.1.4.1.18334.1.1.1.2.1.101.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.102.2",
        "1.3.6.1.4.1.18334.1.1.1.2.1.102.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.79.2",
        "1.3.6.1.4.1.18334.1.2.1.2.1.79.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.80.2",
        "1.3.6.1.4.1.18334.1.2.1.2.1.80.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.101.2",
        "1.3.6.1.4.1.18334.1.2.1.2.1.101.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.102.2",
        "1.3.6.1.4.1.18334.1.2.1.2.1.102.3"
        }

End Class
End Namespace
