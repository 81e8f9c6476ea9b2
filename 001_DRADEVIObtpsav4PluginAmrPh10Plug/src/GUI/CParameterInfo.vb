' Holds the state of part of the partial class CParameterInfo: no method appears here, only fields
' and constants that other parts of the same class can read and set. The members fall into groups:
' three public arrays tied to function tree nodes, a run of integer constants naming tree items,
' path and file-name settings, references to a view form, a view array and two buttons, many
' private strings for display text, list-view column collections, edit and error flags, and a
' shared table of sysOid strings. None of the instance fields is given a value in its declaration,
' so each holds Nothing, False or 0 until other code assigns it.
Imports System.Web.Services.Protocols
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild

Namespace GUI

    Partial Public Class CParameterInfo

        ''' <summary>
        ''' The three public arrays are declared without bounds, so each is Nothing until allocated,
        ''' and indexing one before that throws a NullReferenceException. Being public, they can be
        ''' replaced or resized by code outside the class as well.
        ''' </summary>
        Public FunctionStringArray() As String
        ''' <summary>
        ''' Elements are CAmrPh10PluginTypes.FunctionTreeNodeType values, the same type as
        ''' mySelectedFunction further down.
        ''' </summary>
        Public FunctionValueArray() As CAmrPh10PluginTypes.FunctionTreeNodeType
        ''' <summary>
        ''' Holds Windows Forms TreeNode references; the array only refers to the nodes and does not
        ''' add them to any tree by itself.
        ''' </summary>
        Public FunctionNodeArray() As TreeNode

        ''' <summary>
        ''' Item numbers run without a gap from 0 to 63, sixty-four in all, and no two share a
        ''' value, so each can serve as a distinct key. A Public Const value is copied into calling
        ''' code when that code is compiled, so renumbering an item needs that code rebuilt. A new
        ''' item keeps the run unbroken by taking 64.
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
        Public Const TreeItem_Scan As Integer = 17
        Public Const TreeItem_FaxRoot As Integer = 18
        Public Const TreeItem_FaxMultiLine As Integer = 19
        Public Const TreeItem_SecurityRoot As Integer = 20
        Public Const TreeItem_PowerManageRoot As Integer = 21
        Public Const TreeItem_SleepSetting As Integer = 22
        Public Const TreeItem_WeeklySetting As Integer = 23
        Public Const TreeItem_OperatingDaySetting As Integer = 24
        Public Const TreeItem_NetworkRoot As Integer = 25
        Public Const TreeItem_Dns As Integer = 26
        Public Const TreeItem_Raw As Integer = 27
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
        ''' The five LdapServer items take consecutive numbers 39 to 43, so server n has number 38 +
        ''' n; for example, server 3 gives 41.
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
        Public Const TreeItem_EmailSmtpSetting As Integer = 51
        Public Const TreeItem_ReferenceGroupSetting As Integer = 52
        Public Const TreeItem_IpV6AddressSetting As Integer = 53
        Public Const TreeItem_IpSecSetting As Integer = 54
        Public Const TreeItem_WebDavServerSetting As Integer = 55
        Public Const TreeItem_WebDavSetting As Integer = 56
        Public Const TreeItem_WebServiceSetting As Integer = 57
        Public Const TreeItem_PrintServiceSetting As Integer = 58
        Public Const TreeItem_ScanServiceSetting As Integer = 59
        Public Const TreeItem_AuthDeviceInfo As Integer = 60
        Public Const TreeItem_PageNameSetting As Integer = 61
        Public Const TreeItem_ProhibitionSetting As Integer = 62
        Public Const TreeItem_BoxSetting As Integer = 63

        ''' <summary>
        ''' The caption and both folder paths are private and stay Nothing until set by other code
        ''' of this class.
        ''' </summary>
        Private myMessageBoxTitle As String
        Private myDataFolderPath As String
        Private myHelpFolderPath As String

        ''' <summary>
        ''' The leading backslash lets the name be joined straight onto a folder path that has no
        ''' trailing separator; for example, "Help" &amp; HELP_FILE_NAME gives
        ''' "Help\AdminToolHelp.chm". A path that already ends in a backslash would get two.
        ''' </summary>
        Public Const HELP_FILE_NAME As String = "\AdminToolHelp.chm"

        ''' <summary>
        ''' Public fixed token, separate from the private myNoSetting field further down, which is
        ''' an instance string that starts as Nothing; nothing in these declarations ties the two
        ''' together.
        ''' </summary>
        Public Const NO_SETTING As String = "NoSetting" '追加Mod 2009/1/13

        ''' <summary>
        ''' Private, so only code of this class can read it; the declaration fixes the number 22 but
        ''' no unit.
        ''' </summary>
        Private Const SCROLLBAR_WIDTH As Integer = 22

        ''' <summary>
        ''' Public and unassigned, so it is Nothing until some code gives it an ImageList; reading
        ''' images from it has to wait until then.
        ''' </summary>
        Public IconImageLst As ImageList

        ''' <summary>
        ''' Public constant 150; like the tree item numbers, it is compiled into any code that uses
        ''' it.
        ''' </summary>
        Public Const USERBOX_LIMIT As Integer = 150

        ''' <summary>
        ''' Before any assignment it holds the default value of FunctionTreeNodeType.
        ''' </summary>
        Private mySelectedFunction As CAmrPh10PluginTypes.FunctionTreeNodeType

        ''' <summary>
        ''' Declared without bounds, so it stays Nothing until allocated.
        ''' </summary>
        Private myAbstractMfpView() As AbstractMfpView '各機能の表示を行うためのMFPViewクラスの配列
        Private myFDeviceView As Main.FDeviceView    'MFP信表示のフォーム
        ''' <summary>
        ''' The load and write button references are unassigned here, so any code that touches them
        ''' must run after they are set.
        ''' </summary>
        Private myLoadButton As Button
        Private myWriteButton As Button
        ''' <summary>
        ''' From here on, the strings hold display text and are Nothing until loaded. The &amp;
        ''' operator treats Nothing as an empty string, but calling a String member such as Length
        ''' on one throws.
        ''' </summary>
        Private myWellUse As String
        'Mod start 2011-11-01 092e 推奨エラー対応
        '1205Mod
        Private myEnabledMessage As String
        ''' <summary>
        ''' The enabled and disabled texts, and the on and off texts after them, come in pairs; each
        ''' member of a pair is set on its own.
        ''' </summary>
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
        Private myNoSetting As String       '追加Mod 2009/1/13
        Private myManageOn As String
        Private myManageOff As String
        Private myFunctionOn As String
        Private myFunctionOff As String
        Private myFunctionAuto As String
        Private myFunctionSetting As String
        Private myFunctionNoSetting As String 'Modify 2010/04/09
        Private myConnectEnabled As String
        Private myConnectDisabled As String
        Private myDoUseMessage As String
        Private myDoNotUseMessage As String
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
        Private myCoverDuplex As String      '0910ID3期Update
        Private mySpecialOriginMixed As String
        Private mySpecialOriginNone As String
        'Mod end

        '--------------------------------------------------------------
        ' Mod 2009/3/17 add start
        '--------------------------------------------------------------
        Private myErrorResource As String 'エラー理由

        '1205Mod
        Private myEditedResource As String '編集理由
        '--------------------------------------------------------------
        ' Mod 2009/3/17 add end
        '--------------------------------------------------------------

        'リストビューの各項目の文字列定数
        Private myTrackListColumn As MainControl.CListView.CListColumnCollection
        ''' <summary>
        ''' Each column collection is declared without New, so it is Nothing until created and must
        ''' be built before any member is read through it.
        ''' </summary>
        Private myUserListColumn As MainControl.CListView.CListColumnCollection
        Private myAbbrListColumn As MainControl.CListView.CListColumnCollection
        Private myGroupAbbrListColumn As MainControl.CListView.CListColumnCollection
        Private myProgramKeyListColumn As MainControl.CListView.CListColumnCollection
        Private myPrefixSuffixListColumn As MainControl.CListView.CListColumnCollection
        Private mySubjectListColumn As MainControl.CListView.CListColumnCollection
        Private myContentListColumn As MainControl.CListView.CListColumnCollection
        ''' <summary>
        ''' The box list columns follow the same rule as the other collections here: they are
        ''' Nothing until created.
        ''' </summary>
        Private myBoxListColumn As MainControl.CListView.CListColumnCollection
        Private myDeviceBasicInfoColumn As MainControl.CListView.CListColumnCollection
        Private myDeviceLastAccessInfoColumn As MainControl.CListView.CListColumnCollection
        Private myDeviceStatusInfoColumn As MainControl.CListView.CListColumnCollection
        Private myDeviceOptionInfoColumn As MainControl.CListView.CListColumnCollection
        Private myDeviceFWVersionInfoColumn As MainControl.CListView.CListColumnCollection
        ''' <summary>
        ''' The counter info columns are likewise unassigned in their declaration.
        ''' </summary>
        Private myDeviceCounterInfoColumn As MainControl.CListView.CListColumnCollection

        'add 2012/08/30 FingerVeinAuth
        Private myFingerVeinColumn As MainControl.CListView.CListColumnCollection

        'Add for MV 20111028
        Private myDomainNameListColumn As MainControl.CListView.CListColumnCollection 'Domain Server Info count
        'End for MV

        'add 2014/05/23 改善6925
        Private myPageNameListColumn As MainControl.CListView.CListColumnCollection 'page name info colomn

        'add 2014/09/01 ProhibitionSetting
        Private myProhibitionListColumn As MainControl.CListView.CListColumnCollection

        'Add for 0006068 2008.08.11
        Private myAdminErrorList As MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection

        ''' <summary>
        ''' myRunSettingColumn and myStartRunning also stay Nothing until assigned.
        ''' </summary>
        Private myRunSettingColumn As MainControl.CListView.CListColumnCollection '0805Mod
        Private myStartRunning As String

        ''' <summary>
        ''' Both flags start False, so a fresh instance reports no edit and no error until code sets
        ''' them.
        ''' </summary>
        Private myAdminSettingEdited As Boolean '1009Mod
        Private myAdminSettingOnError As Boolean '1014Mod 0006117

        ''' <summary>
        ''' Year and month start at 0, which is outside the ranges DateTime accepts (1 to 9999 for a
        ''' year, 1 to 12 for a month), so building a date from them before they are set throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Private myRunSettingDispYear As Integer
        Private myRunSettingDispMonth As Integer

        ''' <summary>
        ''' Strings named for SslTypeOff, SslTypeSslOnly and SslTypeSslBoth, one per choice; each is
        ''' Nothing until set.
        ''' </summary>
        Private myMailReceiveSmtp_SslTypeOff As String
        Private myMailReceiveSmtp_SslTypeSslOnly As String
        Private myMailReceiveSmtp_SslTypeSslBoth As String

        ''' <summary>
        ''' This pair and the two that follow each hold a positive text and its negative
        ''' counterpart, and none of them has a value here.
        ''' </summary>
        Private myDisapproval As String
        Private myPermission As String

        Private myEncodeMessage As String
        Private myNotEncodeMessage As String

        Private myLimitsMessage As String
        Private myNotLimitsMessage As String

        '1239対応
        Private myModifiedNetware As Boolean
        ''' <summary>
        ''' Starts False, as does myModifiedNetware just above it.
        ''' </summary>
        Private myModifiedAppleTalk As Boolean

        ''' <summary>
        ''' Nothing until assigned, like the other display strings.
        ''' </summary>
        Private myProhibition As String

        'Device Management Info
        Private myDeviceManagementInfo As CDeviceManagementInfo

        '【Fromsystem追加対応】
        'Donauシステム用のsysOidテーブル
        Private Shared mySysOidTblIsDonau As String() = {"1.3.6.1.4.1.18334.1.1.1.2.1.44.2", "1.3.6.1.4.1.18334.1.1.1.2.1.44.3", "1.3.6.1.4.1.18334.1.1.1.2.1.45.2", "1.3.6.1.4.1.18334.1.1.1.2.1.45.3", "1.3.6.1.4.1.18334.1.1.1.2.1.48.2", "1.3.6.1.4.1.18334.1.1.1.2.1.48.3", "1.3.6.1.4.1.18334.1.2.1.2.1.44.2", "1.3.6.1.4.1.18334.1.2.1.2.1.44.3", "1.3.6.1.4.1.18334.1.2.1.2.1.45.2", "1.3.6.1.4.1.18334.1.2.1.2.1.45.3", "1.3.6.1.4.1.18334.1.2.1.2.1.48.2", "1.3.6.1.4.1.18334.1.2.1.2.1.48.3"}

    End Class

End Namespace
