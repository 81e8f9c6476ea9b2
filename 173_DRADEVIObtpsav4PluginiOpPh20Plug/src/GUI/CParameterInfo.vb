Option Strict On
Imports System.IO
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Common.ErrorList

Namespace GUI
    Partial Public Class CParameterInfo

#Region "Public constant"

        ''' <summary>
        ''' Tree item numbers run without gaps from 0 up to 60, giving 61 items in all. A new item
        ''' added at the end takes 61. Inserting one in the middle renumbers every item after it, so
        ''' any stored or compared number for those items would then point at a different item.
        ''' </summary>
        Public Const TreeItem_DeviceInfo As Integer = 0
        ''' <summary>
        ''' Being Public Const, these values are fixed into any other assembly that uses them when
        ''' that assembly is built. A renumbering here reaches such an assembly only after it is
        ''' rebuilt too.
        ''' </summary>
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
        Public Const TreeItem_Scan As Integer = 17
        Public Const TreeItem_FaxRoot As Integer = 18
        Public Const TreeItem_FaxMultiLine As Integer = 19
        Public Const TreeItem_SecurityRoot As Integer = 20
        ''' <summary>
        ''' The sleep, weekly and operating day items take the three numbers right after this one,
        ''' 22, 23 and 24.
        ''' </summary>
        Public Const TreeItem_PowerManageRoot As Integer = 21
        Public Const TreeItem_SleepSetting As Integer = 22
        Public Const TreeItem_WeeklySetting As Integer = 23
        Public Const TreeItem_OperatingDaySetting As Integer = 24
        Public Const TreeItem_NetworkRoot As Integer = 25
        Public Const TreeItem_Dns As Integer = 26
        Public Const TreeItem_Raw As Integer = 27
        ''' <summary>
        ''' The admission and rejection items take the two numbers right after this one, 29 and 30.
        ''' </summary>
        Public Const TreeItem_IpFilterRoot As Integer = 28
        Public Const TreeItem_IpFilterAdmission As Integer = 29
        Public Const TreeItem_IpFilterRejection As Integer = 30
        Public Const TreeItem_NetWare As Integer = 31
        Public Const TreeItem_Ipp As Integer = 32
        Public Const TreeItem_Ftp As Integer = 33
        Public Const TreeItem_Snmp As Integer = 34
        Public Const TreeItem_Smb As Integer = 35
        Public Const TreeItem_AppleTalk As Integer = 36
        Public Const TreeItem_Bonjour As Integer = 37
        Public Const TreeItem_Ldap As Integer = 38
        ''' <summary>
        ''' The five LDAP server items are consecutive, 39 to 43, so server n is
        ''' TreeItem_LdapServer1 + n - 1. For server 4 that is 39 + 3 = 42. Placing another item
        ''' between them would break that sum.
        ''' </summary>
        Public Const TreeItem_LdapServer1 As Integer = 39
        Public Const TreeItem_LdapServer2 As Integer = 40
        Public Const TreeItem_LdapServer3 As Integer = 41
        Public Const TreeItem_LdapServer4 As Integer = 42
        Public Const TreeItem_LdapServer5 As Integer = 43
        Public Const TreeItem_EMailSmtp As Integer = 44
        Public Const TreeItem_EMailPop As Integer = 45
        Public Const TreeItem_TcpSocket As Integer = 46
        Public Const TreeItem_TimeCompensation As Integer = 47
        Public Const TreeItem_AuthModeServer As Integer = 48
        Public Const TreeItem_NetworkFaxSetting As Integer = 49
        Public Const TreeItem_SmimeSetting As Integer = 50
        ''' <summary>
        ''' Visual Basic names are not case-sensitive, so a name differing from another only in
        ''' letter case would clash. This one differs from TreeItem_EMailSmtp by its Setting suffix,
        ''' and the two are separate items, 44 and 51.
        ''' </summary>
        Public Const TreeItem_EmailSmtpSetting As Integer = 51
        Public Const TreeItem_ReferenceGroupSetting As Integer = 52
        Public Const TreeItem_IpV6AddressSetting As Integer = 53
        Public Const TreeItem_IpSecSetting As Integer = 54
        Public Const TreeItem_WebDavServerSetting As Integer = 55
        Public Const TreeItem_WebDavSetting As Integer = 56
        Public Const TreeItem_WebServiceSetting As Integer = 57
        Public Const TreeItem_PrintServiceSetting As Integer = 58
        Public Const TreeItem_ScanServiceSetting As Integer = 59
        ''' <summary>
        ''' This is the highest number, 60. A zero-based list with one slot per tree item needs 61
        ''' entries, one more than this value.
        ''' </summary>
        Public Const TreeItem_AuthDeviceInfo As Integer = 60

        ''' <summary>
        ''' No setting Str
        ''' </summary>
        ''' <remarks></remarks>
        Public Const NO_SETTING As String = "NoSetting"

        ''' <summary>
        ''' Help file name
        ''' </summary>
        ''' <remarks></remarks>
        Public Const HELP_FILE_NAME As String = "\AdminToolHelp.chm"

#End Region

#Region "Member Variables"
        ''' <summary>
        ''' Function string
        ''' </summary>
        ''' <remarks></remarks>
        Public FunctionStringArray() As String
        ''' <summary>
        ''' Function value
        ''' </summary>
        ''' <remarks></remarks>
        Public FunctionValueArray() As CiOpPh20PluginTypes.FunctionTreeNodeType
        ''' <summary>
        ''' Function node of tree view
        ''' </summary>
        ''' <remarks></remarks>
        Public FunctionNodeArray() As TreeNode
        ''' <summary>
        ''' The scroll bar width
        ''' </summary>
        ''' <remarks></remarks>
        Private Const SCROLLBAR_WIDTH As Integer = 22
        ''' <summary>
        ''' Member variable of DeviceManagementInfo class
        ''' </summary>
        ''' <remarks></remarks>
        Private myDeviceManagementInfo As CDeviceManagementInfo

        ''' <summary>
        ''' The MessageBox title
        ''' </summary>
        ''' <remarks></remarks>
        Private myMessageBoxTitle As String
        ''' <summary>
        ''' Data folder path
        ''' </summary>
        ''' <remarks></remarks>
        Private myDataFolderPath As String
        ''' <summary>
        ''' Help folder path
        ''' </summary>
        ''' <remarks></remarks>
        Private myHelpFolderPath As String
        ''' <summary>
        ''' Selected node object
        ''' </summary>
        ''' <remarks></remarks>
        Private mySelectedFunction As CiOpPh20PluginTypes.FunctionTreeNodeType


        '2009.08.11 IconImageLst追加>>>
        ''' <summary>
        ''' Member variable of icon of treeview
        ''' </summary>
        ''' <remarks></remarks>
        Public IconImageLst As ImageList
        '2009.08.11 IconImageLst追加<<<

        ''' <summary>
        ''' Member variable of selected Mfp view
        ''' </summary>
        ''' <remarks></remarks>
        Private myAbstractMfpView() As GUI.MdiChild.AbstractMfpView

        '   iOptionの設定を行うTreeNodeが選択されたときに出力されるFDeviceViewを格納する
        Private myFDeviceView As GUI.Main.FDeviceView

        ''' <summary>
        ''' Member variable of Load button
        ''' </summary>
        ''' <remarks></remarks>
        Private myLoadButton As Button
        ''' <summary>
        ''' Member variable of Write button
        ''' </summary>
        ''' <remarks></remarks>
        Private myWriteButton As Button

        ''' <summary>
        ''' Member veriable that includes error status
        ''' </summary>
        ''' <remarks></remarks>
        Private myIsErrorNode() As Boolean
        ''' <summary>
        ''' Member veriable that includes edit status
        ''' </summary>
        ''' <remarks></remarks>
        Private myIsEditedNode() As Boolean

        ''' <summary>
        ''' Member veriable that includes edit mode strings
        ''' </summary>
        ''' <remarks></remarks>
        Private myEditModeString(6) As String
        ''' <summary>
        ''' Member veriable that includes send mode strings
        ''' </summary>
        ''' <remarks></remarks>
        Private mySendModeString(13) As String
        ''' <summary>
        ''' Member veriable that includes send group strings
        ''' </summary>
        ''' <remarks></remarks>
        Private mySendGroupString(2) As String
        ''' <summary>
        ''' Member veriable that includes targetmodel strings
        ''' </summary>
        ''' <remarks></remarks>
        Private myTargetModelString(1) As String
        ''' <summary>
        ''' Member veriable that includes search key strings
        ''' </summary>
        ''' <remarks></remarks>
        Private mySearchKey(20) As String
        ''' <summary>
        ''' Member veriable that includes use well strings
        ''' </summary>
        ''' <remarks></remarks>
        Private myWellUse As String
        ''' <summary>
        ''' Member veriable that includes server type strings
        ''' </summary>
        ''' <remarks></remarks>
        Private myServerType(4) As String

        '   キャビネットデバイスのチェックされない場合に表示される文字を設定する
        ''' <summary>
        ''' Disabled Message Str
        ''' </summary>
        ''' <remarks></remarks>
        Private myDisabledMessage As String
        ''' <summary>
        ''' Enabled Message Str
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnabledMessage As String
        ''' <summary>
        ''' On Message Str
        ''' </summary>
        ''' <remarks></remarks>
        Private myOnMessage As String
        ''' <summary>
        ''' Off Message Str
        ''' </summary>
        ''' <remarks></remarks>
        Private myOffMessage As String
        '   キャビネットデバイスのチェックされた場合に表示される文字を設定する
        ''' <summary>
        ''' Color Print Str
        ''' </summary>
        ''' <remarks></remarks>
        Private myColorPrint As String
        ''' <summary>
        ''' BW Print Str
        ''' </summary>
        ''' <remarks></remarks>
        Private myBwPrint As String
        ''' <summary>
        ''' EnableCopy
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnableCopy As String
        ''' <summary>
        ''' EnableScan
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnableScan As String
        ''' <summary>
        ''' EnableFaxSend
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnableFaxSend As String
        'Box
        ''' <summary>
        ''' EnableBox
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnableBox As String
        ''' <summary>
        ''' EnablePrint
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnablePrint As String
        ''' <summary>
        ''' EnablePrintSend
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnablePrintSend As String
        ''' <summary>
        ''' EnableColorSend
        ''' </summary>
        ''' <remarks></remarks>
        Private myColorSend As String

        ''' <summary>
        ''' myFunctionEnabled
        ''' </summary>
        ''' <remarks></remarks>
        Private myFunctionEnabled As String
        ''' <summary>
        ''' EnableScanToUsb
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnableScanToUSB As String
        ''' <summary>
        ''' EnableAdressManualInput
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnableAddressManualInput As String

        ''' <summary>
        ''' Box attribute Str
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxAttributePublic As String
        ''' <summary>
        ''' Box attribute private Str
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxAttributePrivate As String
        ''' <summary>
        ''' Box attribute private and public Str
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxAttributePrivateAndPublic As String
        ''' <summary>
        ''' Box allattribut Str
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxAttributeAllAttribute As String
        ''' <summary>
        ''' Box attribut Str
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxAttributeGroup As String
        ''' <summary>
        ''' Box attribut Str
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxAttributeGroupAndPublic As String
        ''' <summary>
        ''' Box attribut Str
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxAttributeGroupAndPrivate As String

#Region "BoxType"
        ''' <summary>
        ''' BoxTypeUser
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxTypeUser As String
        ''' <summary>
        ''' BoxTypeRelay
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxTypeRelay As String
        ''' <summary>
        ''' BoxTypeBulletinBoard
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxTypeBulletinBoard As String
#End Region
#Region "Scanproccessnum"
        ''' <summary>
        ''' AllEnabled
        ''' </summary>
        ''' <remarks></remarks>
        Private myAllEnabled As String
        ''' <summary>
        ''' TotalLimit
        ''' </summary>
        ''' <remarks></remarks>
        Private myTotalLimit As String
        ''' <summary>
        ''' BwLimit
        ''' </summary>
        ''' <remarks></remarks>
        Private myBwLimit As String
        ''' <summary>
        ''' ColorLimit
        ''' </summary>
        ''' <remarks></remarks>
        Private myColorLimit As String
#End Region
#Region "Setting Message"
        ''' <summary>
        ''' NoLimitSetting
        ''' </summary>
        ''' <remarks></remarks>
        Private myNoLimitSetting As String
        ''' <summary>
        ''' NoSetting
        ''' </summary>
        ''' <remarks></remarks>
        Private myNoSetting As String
#End Region
#Region "SleepSetting"
        ''' <summary>
        ''' ManageOn
        ''' </summary>
        ''' <remarks></remarks>
        Private myManageOn As String
        ''' <summary>
        ''' ManageOff
        ''' </summary>
        ''' <remarks></remarks>
        Private myManageOff As String
#End Region
#Region "FunctionSetting"
        ''' <summary>
        ''' FunctionOn
        ''' </summary>
        ''' <remarks></remarks>
        Private myFunctionOn As String
        ''' <summary>
        ''' FunctionOff
        ''' </summary>
        ''' <remarks></remarks>
        Private myFunctionOff As String
        ''' <summary>
        ''' FunctionAuto
        ''' </summary>
        ''' <remarks></remarks>
        Private myFunctionAuto As String
        ''' <summary>
        ''' FunctionSetting
        ''' </summary>
        ''' <remarks></remarks>
        Private myFunctionSetting As String
        ''' <summary>
        ''' FunctionNoSetting
        ''' </summary>
        ''' <remarks></remarks>
        Private myFunctionNoSetting As String
#End Region

        ''' <summary>
        ''' disable Str
        ''' </summary>
        ''' <remarks></remarks>
        Private myDoNotUseMessage As String
        ''' <summary>
        ''' enable Str
        ''' </summary>
        ''' <remarks></remarks>
        Private myDoUseMessage As String

        'Connect
        Private myConnectEnabled As String
        'DisConnect
        Private myConnectDisabled As String

        'Password
        Private myEnablePassword As String
        Private myDisablePassword As String

#Region "BookCopyType"
        ''' <summary>
        ''' BookCopyType
        ''' </summary>
        ''' <remarks></remarks>
        Private myBookCopyTypeNameBook As String
        ''' <summary>
        ''' BookCopyTypeNameDivide
        ''' </summary>
        ''' <remarks></remarks>
        Private myBookCopyTypeNameDivide As String
        ''' <summary>
        ''' BookCopyTypeNameFront
        ''' </summary>
        ''' <remarks></remarks>
        Private myBookCopyTypeNameFront As String
        ''' <summary>
        ''' BookCopyTypeNameFrontRear
        ''' </summary>
        ''' <remarks></remarks>
        Private myBookCopyTypeNameFrontRear As String
#End Region
#Region "BindDirection"
        ''' <summary>
        ''' BookCopy bind right or left
        ''' </summary>
        ''' <remarks></remarks>
        Private myBookCopyBindNameRight As String
        ''' <summary>
        ''' BookCopy bind right or left
        ''' </summary>
        ''' <remarks></remarks>
        Private myBookCopyBindNameLeft As String
        ''' <summary>
        ''' Like the other String fields here, these hold Nothing until a value is assigned. Reading
        ''' one before that gives Nothing, not an empty string.
        ''' </summary>
        Private myPageCopyBindNameRight As String
        Private myPageCopyBindNameLeft As String
        Private myBindDirectionNameTop As String
        Private myBindDirectionNameRight As String
        Private myBindDirectionNameLeft As String
        Private myBindDirectionNameTopBottom As String
        Private myBindDirectionNameLeftRight As String
#End Region
#Region "OriginDirection"
        Private myDirectionNameTop As String
        Private myDirectionNameRight As String
        Private myDirectionNameLeft As String
        Private myDirectionNameBottom As String
#End Region
        'StampMode
        Private myPerPage As String
        Private myAllPage As String

        Private myBothSide As String
        Private myOneSide As String

        ''' <summary>
        ''' CoverDuplex Str
        ''' </summary>
        ''' <remarks></remarks>
        Private myCoverDuplex As String

        Private mySpecialOriginMixed As String
        Private mySpecialOriginNone As String

#End Region

#Region "Predefined text"
        Private myErrorResource As String
        Private myEditedResource As String
#End Region

#Region "List column"
        ''' <summary>
        ''' Member veriable that includes Track list column
        ''' </summary>
        ''' <remarks></remarks>
        Private myTrackListColumn As iOpPh20Plugin.MainControl.CListView.CListColumnCollection
        ''' <summary>
        ''' Member veriable that includes User list column
        ''' </summary>
        ''' <remarks></remarks>
        Private myUserListColumn As iOpPh20Plugin.MainControl.CListView.CListColumnCollection
        ''' <summary>
        ''' Member veriable that includes Abbr list column
        ''' </summary>
        ''' <remarks></remarks>
        Private myAbbrListColumn As iOpPh20Plugin.MainControl.CListView.CListColumnCollection
        ''' <summary>
        ''' Member veriable that includes GroupAbbr list column
        ''' </summary>
        ''' <remarks></remarks>
        Private myGroupAbbrListColumn As iOpPh20Plugin.MainControl.CListView.CListColumnCollection

        ''' <summary>
        ''' Member veriable that includes ProgramKey list column
        ''' </summary>
        ''' <remarks></remarks>
        Private myProgramKeyListColumn As iOpPh20Plugin.MainControl.CListView.CListColumnCollection

        ''' <summary>
        ''' Member veriable that includes PrefixSuffix list column
        ''' </summary>
        ''' <remarks></remarks>
        Private myPrefixSuffixListColumn As iOpPh20Plugin.MainControl.CListView.CListColumnCollection

        ''' <summary>
        ''' Member veriable that includes Subject list column
        ''' </summary>
        ''' <remarks></remarks>
        Private mySubjectListColumn As iOpPh20Plugin.MainControl.CListView.CListColumnCollection
        ''' <summary>
        ''' Member veriable that includes Content list column
        ''' </summary>
        ''' <remarks></remarks>
        Private myContentListColumn As iOpPh20Plugin.MainControl.CListView.CListColumnCollection

        ''' <summary>
        ''' Member veriable that includes Box list column
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxListColumn As iOpPh20Plugin.MainControl.CListView.CListColumnCollection

        ''' <summary>
        ''' Member veriable that includes device info list column
        ''' </summary>
        ''' <remarks></remarks>
        Private myDeviceBasicInfoColumn As iOpPh20Plugin.MainControl.CListView.CListColumnCollection
        ''' <summary>
        ''' Member veriable that includes device info list column
        ''' </summary>
        ''' <remarks></remarks>
        Private myDeviceLastAccessInfoColumn As iOpPh20Plugin.MainControl.CListView.CListColumnCollection
        ''' <summary>
        ''' Member veriable that includes device info list column
        ''' </summary>
        ''' <remarks></remarks>
        Private myDeviceStatusInfoColumn As iOpPh20Plugin.MainControl.CListView.CListColumnCollection
        ''' <summary>
        ''' Member veriable that includes device info list column
        ''' </summary>
        ''' <remarks></remarks>
        Private myDeviceOptionInfoColumn As iOpPh20Plugin.MainControl.CListView.CListColumnCollection
        ''' <summary>
        ''' Member veriable that includes device info list column
        ''' </summary>
        ''' <remarks></remarks>
        Private myDeviceFWVersionInfoColumn As iOpPh20Plugin.MainControl.CListView.CListColumnCollection
        ''' <summary>
        ''' Member veriable that includes device info list column
        ''' </summary>
        ''' <remarks></remarks>
        Private myDeviceCounterInfoColumn As iOpPh20Plugin.MainControl.CListView.CListColumnCollection
        '2010.02.17 TrustFingerVein<<<<<<<<<<<<<<<<<<<<
        Private myFingerVeinColumn As iOpPh20Plugin.MainControl.CListView.CListColumnCollection
        '2010.02.17 TrustFingerVein>>>>>>>>>>>>>>>>>>>>

        ''' <summary>
        ''' Member veriable that includes domain name column
        ''' </summary>
        ''' <remarks></remarks>
        Private myDomainNameListColumn As iOpPh20Plugin.MainControl.CListView.CListColumnCollection

#End Region

        ''' <summary>
        ''' Member veriable that includes error details
        ''' </summary>
        ''' <remarks></remarks>
        Private myAdminErrorList As GUI.MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection

        ''' <summary>
        ''' Member veriable that includes week day name
        ''' </summary>
        ''' <remarks></remarks>
        Private myWeekDayName(6) As String

#Region "RunSetting"
        ''' <summary>
        ''' Member veriable that includes runsetting column
        ''' </summary>
        ''' <remarks></remarks>
        Private myRunSettingColumn As iOpPh20Plugin.MainControl.CListView.CListColumnCollection
#End Region

#Region "Page ScrollBar width"
        ''' <summary>
        ''' Member veriable that includes startrunning
        ''' </summary>
        ''' <remarks></remarks>
        Private myStartRunning As String
#End Region

        ''' <summary>
        ''' Member veriable that includes value is set ("1") or not ("0")
        ''' </summary>
        ''' <remarks></remarks>
        Private myAdminSettingEdited As Boolean
        ''' <summary>
        ''' Member veriable that includes value is set ("T") or not ("F")
        ''' </summary>
        ''' <remarks></remarks>
        Private myAdminSettingOnError As Boolean

        ''' <summary>
        ''' Member veriable that includes load display year
        ''' </summary>
        ''' <remarks></remarks>
        Private myRunSettingDispYear As Integer

        'LJ_4874_LDAP No Translate Start
        ''' <summary>
        ''' Member veriable that includes load display month
        ''' </summary>
        ''' <remarks></remarks>
        Private myRunSettingDispMonth As Integer

        Private myMailReceiveSmtp_SslTypeOff As String
        Private myMailReceiveSmtp_SslTypeSslOnly As String
        Private myMailReceiveSmtp_SslTypeSslBoth As String

        '2009.07.16 追加>>>
        Private myDisapproval As String
        Private myPermission As String

        Private myEncodeMessage As String
        Private myNotEncodeMessage As String
        '2009.07.16 追加<<<

        'LJ_4874_LDAP No Translate End
        'LJ_4876_modified extended authentication start
        Private myModifiedNetware As Boolean
        ''' <summary>
        ''' A Boolean field starts as False, as does myModifiedNetware above, and keeps that value
        ''' until code sets it.
        ''' </summary>
        Private myModifiedAppleTalk As Boolean
        'LJ_4876_modified extended authentication end

    End Class
End Namespace
