' Holds the state of the parameter-information GUI class: integer identifiers for settings-tree
' items, display strings for setting choices, column definitions for each list view, flags and
' counters for the admin and power-schedule sheets, and two shared tables of sysOid strings. Apart
' from the two array initializers, nothing here runs logic. Public members can be read and written
' directly by other classes; private members are reachable only from this class. A field without
' an initializer starts as Nothing, False or 0 until some code assigns it.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI

    Partial Public Class CParameterInfo

#Region " Field "

        '===============================================================================================================
        '*      Private
        '===============================================================================================================

        'MDIウィンドウに渡すファンクションのリスト
        Public FunctionStringArray As String()
        '選択された機能
        Public FunctionValueArray As CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType()
        'Select ボタン押下で渡された TreeNode 配列
        Public FunctionNodeArray As TreeNode()

        ''' <summary>
        ''' These 115 constants identify settings-tree items by values 0 to 116. Values 32 and 37
        ''' are unused, so the highest value plus one is not a count of items. A new identifier must
        ''' take an unused value, because a duplicate compiles without complaint and makes two items
        ''' indistinguishable in any comparison or Select Case. Public Const values are copied into
        ''' each compiled caller, so renumbering one means rebuilding every assembly that references
        ''' it.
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
        ''' <summary>
        ''' Fax line identifiers are not contiguous. FaxMultiLine2 is 19, but FaxMultiLine3 and
        ''' FaxMultiLine4 are 87 and 88. A line number therefore cannot be turned into an identifier
        ''' by adding it to one base value.
        ''' </summary>
        Public Const TreeItem_FaxRoot As Integer = 18
        Public Const TreeItem_FaxMultiLine2 As Integer = 19
        Public Const TreeItem_SecurityRoot As Integer = 20
        Public Const TreeItem_PowerManageRoot As Integer = 21
        Public Const TreeItem_SleepSetting As Integer = 22
        Public Const TreeItem_WeeklySetting As Integer = 23
        Public Const TreeItem_LearningTimer As Integer = 24
        Public Const TreeItem_OperatingDaySetting As Integer = 25
        Public Const TreeItem_NetworkRoot As Integer = 26
        Public Const TreeItem_Dns As Integer = 27
        Public Const TreeItem_Raw As Integer = 28
        Public Const TreeItem_IpFilterRoot As Integer = 29
        Public Const TreeItem_IpFilterAdmission As Integer = 30
        Public Const TreeItem_IpFilterRejection As Integer = 31
        ''' <summary>
        ''' No identifier uses 32, and none uses 37 between Smb (36) and Bonjour (38). A loop from 0
        ''' to TreeItem_AuthDeviceInfoVLAN therefore meets two values that match no item.
        ''' </summary>
        Public Const TreeItem_Ipp As Integer = 33
        Public Const TreeItem_Ftp As Integer = 34
        Public Const TreeItem_Snmp As Integer = 35
        Public Const TreeItem_Smb As Integer = 36
        Public Const TreeItem_Bonjour As Integer = 38
        Public Const TreeItem_Ldap As Integer = 39
        ''' <summary>
        ''' LdapServer1 to LdapServer5 run consecutively from 40 to 44, so within this run server n
        ''' maps to TreeItem_LdapServer1 + n - 1; for example, n = 3 gives 42. RegApp_Group1 to 6
        ''' (81 to 86) and ProxySetting1 to 3 (63 to 65) keep the same pattern.
        ''' </summary>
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
        ''' <summary>
        ''' The IPv6 filter trio at 92 to 94 lines up with the IPv4 trio IpFilterRoot to
        ''' IpFilterRejection at 29 to 31, each offset by 63. That offset holds only for these three
        ''' pairs.
        ''' </summary>
        Public Const TreeItem_Ipv6FilterRoot As Integer = 92
        Public Const TreeItem_Ipv6FilterAdmission As Integer = 93
        Public Const TreeItem_Ipv6FilterRejection As Integer = 94
        Public Const TreeItem_SoftKeySetting As Integer = 95
        Public Const TreeItem_JobExecution As Integer = 96
        Public Const TreeItem_AlternateExternalServer As Integer = 97
        Public Const TreeItem_LdapICAlternateExternalServer As Integer = 98
        Public Const TreeItem_PrintEasyAuthAlternateExternalServer As Integer = 99
        Public Const TreeItem_StrengthenAuthSetting As Integer = 100
        Public Const TreeItem_CommonPaperHandling As Integer = 101
        Public Const TreeItem_AuthLdapCardInformationWriteSetting As Integer = 102
        Public Const TreeItem_IpFilteringMain As Integer = 103
        Public Const TreeItem_PacketFilteringSetting As Integer = 104
        Public Const TreeItem_ServerGroupInfo As Integer = 105
        Public Const TreeItem_ICCServerGroupInfoList As Integer = 106
        Public Const TreeItem_ICCServerGroupServerInfoList As Integer = 107
        Public Const TreeItem_SimpleServerGroupInfoList As Integer = 108
        Public Const TreeItem_SimpleServerGroupServerInfoList As Integer = 109
        ''' <summary>
        ''' The VLAN identifiers cannot be derived from their like-named counterparts by a fixed
        ''' offset. UserSetting is 6 and UserSettingVLAN is 111, an offset of 105, but
        ''' AuthDeviceInfo is 67 and AuthDeviceInfoVLAN is 116, an offset of 49. AuthInformationVLAN
        ''' has no counterpart by name.
        ''' </summary>
        Public Const TreeItem_AuthInformationVLAN As Integer = 110
        Public Const TreeItem_UserSettingVLAN As Integer = 111
        Public Const TreeItem_AddressInfoVLAN As Integer = 112
        Public Const TreeItem_AddressSettingVLAN As Integer = 113
        Public Const TreeItem_GroupSettingVLAN As Integer = 114
        Public Const TreeItem_ProgramKeySettingVLAN As Integer = 115
        Public Const TreeItem_AuthDeviceInfoVLAN As Integer = 116

        ''' <summary>
        ''' This is a fixed literal that does not change with the display language, unlike the
        ''' myNoSetting field below, which has no initializer and holds whatever text is assigned to
        ''' it. A match against NO_SETTING needs this exact spelling.
        ''' </summary>
        Public Const NO_SETTING As String = "NoSetting"
        ''' <summary>
        ''' Being Private Const, this width is visible only inside the class, and the compiler folds
        ''' it into every expression that uses it.
        ''' </summary>
        Private Const SCROLLBAR_WIDTH As Integer = 22

        ''' <summary>
        ''' This field's type comes from the DeviceManagement namespace imported at the top, and the
        ''' field is Nothing until assigned.
        ''' </summary>
        Private myDeviceManagementInfo As CDeviceManagementInfo

        'MessageBox表示に使うタイトル
        Private myMessageBoxTitle As String

        'SDK インストール位置
        Private myDataFolderPath As String
        'ヘルプファイルの格納位置
        Private myHelpFolderPath As String

        '選択された機能
        Private mySelectedFunction As CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType

        '入力されたデバイス毎の情報(画面情報)
        Private myAbstractMfpView() As MdiChild.AbstractMfpView

        '入力されたデバイスの情報
        Private myFDeviceView As Main.FDeviceView

        'スケジュール時刻確認ダイアログで使用する変数
        Private myLoadButton As Button
        ''' <summary>
        ''' These fields only reference Button controls and create none, so both stay Nothing until
        ''' code stores existing buttons in them.
        ''' </summary>
        Private myWriteButton As Button

        '設定項目画面が持つ設定項目状態情報(エラー項目)
        '設定項目画面が持つ設定項目状態情報(変更項目)

        '設定項目で共通に使われる文字列

        '読込み時、書込み時ダイアログで利用する文字列
        '「本体機種」チェックボックスの隣に表示するテキスト

        '対応機能の表示テキスト
        Private myWellUse As String

        '対応機性の選択項目で使われる文字列

        '設定項目の選択項目で使われる文字列
        Private myEnabledMessage As String
        ''' <summary>
        ''' None of these display strings has an initializer, so each is Nothing until assigned. VB
        ''' string concatenation and = comparison treat Nothing as an empty string, but calling an
        ''' instance member such as Length on an unassigned one throws NullReferenceException.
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
        Private myEnableFileUpload As String
        Private myEnableFileDownload As String
        Private myBoxAttributePublic As String
        Private myBoxAttributePrivate As String
        Private myBoxAttributePrivateAndPublic As String
        Private myBoxAttributeAllAttribute As String
        Private myBoxAttributeGroup As String                           '3.2.14
        Private myBoxAttributeGroupAndPublic As String                  '3.2.14
        Private myBoxAttributeGroupAndPrivate As String                 '3.2.14
        Private myPacketAttributeEnable As String
        Private myPacketAttributeDisable As String
        Private myPacketAttributeReceive As String
        Private myPacketAttributeSend As String
        Private myPacketAttributePermit As String
        Private myPacketAttributeDeny As String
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
        ''' <summary>
        ''' The bind-direction texts include the combined TopBottom and LeftRight choices, while the
        ''' plain direction texts list Bottom as a separate side. The two groups are not
        ''' interchangeable.
        ''' </summary>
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

        '再インストール時に使用する文字列

        'IndexChange時に「設定データあり」と表示するため、エラーが生じているかを確認する文字列。
        Private myErrorResource As String
        '変更があるかを識別する文字列
        Private myEditedResource As String

        '設定可能か否かで利用するテキスト
        Private myControlsMessage As String
        Private myNotControlsMessage As String
        Private myChangedMessage As String
        Private myNotChangedMessage As String

        '初期値を表す文字列
        Private myInitMessage As String

        '各一覧で利用する列の設定内容
        Private myTrackListColumn As MainControl.CListView.CListColumnCollection
        ''' <summary>
        ''' Each list has its own column collection field. Because these are reference fields,
        ''' assigning one collection instance to two of them would make column edits through one
        ''' show up in the other.
        ''' </summary>
        Private myServerGroupInfoColumn As MainControl.CListView.CListColumnCollection
        Private myUserListColumn As MainControl.CListView.CListColumnCollection
        Private myAbbrListColumn As MainControl.CListView.CListColumnCollection
        Private myGroupAbbrListColumn As MainControl.CListView.CListColumnCollection
        Private myProgramKeyListColumn As MainControl.CListView.CListColumnCollection
        Private myUserVLANListColumn As MainControl.CListView.CListColumnCollection
        Private myPrefixSuffixListColumn As MainControl.CListView.CListColumnCollection
        Private mySubjectListColumn As MainControl.CListView.CListColumnCollection
        Private myContentListColumn As MainControl.CListView.CListColumnCollection
        Private myBoxListColumn As MainControl.CListView.CListColumnCollection

        'DeviceInfo-BasicInfo(No)
        Private myDeviceBasicInfoColumn As MainControl.CListView.CListColumnCollection
        'DeviceInfo-LastAccessInfo(No)
        Private myDeviceLastAccessInfoColumn As MainControl.CListView.CListColumnCollection
        'DeviceInfo-DeviceStatusInfo(No)
        Private myDeviceStatusInfoColumn As MainControl.CListView.CListColumnCollection
        'DeviceInfo-OPtionInfo(No)
        Private myDeviceOptionInfoColumn As MainControl.CListView.CListColumnCollection
        'DeviceInfo-FWVersionInfo(No)
        Private myDeviceFWVersionInfoColumn As MainControl.CListView.CListColumnCollection
        Private myDeviceCounterInfoColumn As MainControl.CListView.CListColumnCollection
        Private myFingerVeinColumn As MainControl.CListView.CListColumnCollection
        Private myDomainNameListColumn As MainControl.CListView.CListColumnCollection
        Private myICCServerGroupInfoListColumn As MainControl.CListView.CListColumnCollection
        Private myICCServerGroupServerInfoListColumn As MainControl.CListView.CListColumnCollection
        Private mySimpleServerGroupInfoListColumn As MainControl.CListView.CListColumnCollection
        Private mySimpleServerGroupServerInfoListColumn As MainControl.CListView.CListColumnCollection
        ''' <summary>
        ''' myServerGroupInfoListColumn is a separate field from myServerGroupInfoColumn declared
        ''' above, despite the similar names. Setting up one leaves the other Nothing.
        ''' </summary>
        Private myServerGroupInfoListColumn As MainControl.CListView.CListColumnCollection
        Private myPageNameListColumn As MainControl.CListView.CListColumnCollection
        Private myProhibitionListColumn As MainControl.CListView.CListColumnCollection
        Private myAddressRangeListColumn As MainControl.CListView.CListColumnCollection

        '管理項目設定共通で利用するエラーリスト
        Private myAdminErrorList As MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection
        '曜日名
        'Power制御・運用設定シートに利用する列定義
        Private myRunSettingColumn As MainControl.CListView.CListColumnCollection
        'Power制御・運用設定シートで利用する文字列
        Private myStartRunning As String

        '管理項目設定ツリーのいずれかの項目が編集済みであればTRUEに切り替わる
        Private myAdminSettingEdited As Boolean
        '管理項目設定ツリーのいずれかの項目にエラーが生じていた場合にTRUE
        Private myAdminSettingOnError As Boolean
        'Power制御・運用設定シートに表示する年
        Private myRunSettingDispYear As Integer
        'Power制御・運用設定シートに表示する月
        Private myRunSettingDispMonth As Integer
        'SSFC仕様ONOFF
        Private myIsSelectSsfc As Boolean

        'メール 診断結果受信SMTPのSSL/TLS選択項目で利用する文字列
        Private myMailReceiveSmtp_SslTypeOff As String
        Private myMailReceiveSmtp_SslTypeSslOnly As String
        Private myMailReceiveSmtp_SslTypeSslBoth As String
        Private myDisapproval As String
        Private myPermission As String
        Private myEncodeMessage As String
        Private myNotEncodeMessage As String
        Private myLimitsMessage As String                                               '登録制限あり
        Private myNotLimitsMessage As String                                            '登録制限なし
        Private myWebBrowserPermission As String

        Private myProhibition As String

        ''' <summary>
        ''' The name starts with a backslash, so it is meant to follow a folder path joined by plain
        ''' concatenation. Path.Combine would treat this rooted second argument as the whole result
        ''' and drop the folder. Concatenating it to a path that already ends in a separator yields
        ''' a doubled separator.
        ''' </summary>
        Public Const HELP_FILE_NAME As String = "\AdminToolHelp.chm"
        ''' <summary>
        ''' As a public field, other classes can replace or read this ImageList directly. It is
        ''' Nothing until assigned.
        ''' </summary>
        Public IconImageLst As System.Windows.Forms.ImageList
        Private myStop As String
        Private myNonStop As String
        Private myNonIntervalMessage As String '印刷P解像度
        Private myIntervalMessage As String    '印刷P解像度
        Private myAddInitial As String
        Private myQuoteMessage As String
        Private myUnquoteMessage As String
        Private myCanRegistMessage As String
        Private myCanNotRegistMessage As String
        ''' <summary>
        ''' As a Public Const, this number is compiled into every caller, so changing it has no
        ''' effect on assemblies that are not rebuilt.
        ''' </summary>
        Public Const USERBOX_LIMIT As Integer = 150
        Private myAuthServerReConnectLogin As String
        Private myAuthServerReConnectTime As String
        Private myOverwriteMessage As String
        Private myNoOverwriteMessage As String

        'ManageOn(カード認証に設定)(1.00)
        'ManageOn(ユーザ名・ユーザ属性に設定)(1.00)

#End Region

#Region "ミネルバ対象機種のsysOid一覧"    '3.02（拡張WS-スキャン）追加

        ''' <summary>
        ''' Being Shared, this array exists once for the whole type and is built when the type
        ''' initialises, so every instance sees the same sixteen entries. Writing an element changes
        ''' it for all instances. The entries come in pairs that differ only in the final component,
        ''' .2 and .3, so both of a pair must be kept. An exact string match finds nothing if a
        ''' leading dot or surrounding spaces are present.
        ''' </summary>
        Private Shared mySysOidTblIsMinerva As String() = New String() _
         {
           "1.3.6.1.4.1.18334.1.1.1.2.1.79.2",    ' bizhub C652 / bizhub C652DS Color AIO
           "1.3.6.1.4.1.18334.1.1.1.2.1.79.3",    ' bizhub C652 / bizhub C652DS Color AIO(New Model)
           "1.3.6.1.4.1.18334.1.1.1.2.1.80.2",    ' bizhub C552 / bizhub C552DS Color AIO
           "1.3.6.1.4.1.18334.1.1.1.2.1.80.3",    ' bizhub C552 / bizhub C552DS Color AIO(New Model)
           "1.3.6.1.4.1.18334.1.1.1.2.1.101.2",   ' bizhub C452 / bizhub C452DS Color AIO
           "1.3.6.1.4.1.18334.1.1.1.2.1.101.3",   ' bizhub C452 / bizhub C452DS Color AIO(New Model)
           "1.3.6.1.4.1.18334.1.1.1.2.1.102.2",   ' bizhub C352 / bizhub C352DS Color AIO
           "1.3.6.1.4.1.18334.1.1.1.2.1.102.3",   ' bizhub C352 / bizhub C352DS Color AIO(New Model)
           "1.3.6.1.4.1.18334.1.2.1.2.1.79.2",    ' bizhub 654
           "1.3.6.1.4.1.18334.1.2.1.2.1.79.3",    ' bizhub 654(New Model)
           "1.3.6.1.4.1.18334.1.2.1.2.1.80.2",    ' bizhub 554
           "1.3.6.1.4.1.18334.1.2.1.2.1.80.3",    ' bizhub 554(New Model)
           "1.3.6.1.4.1.18334.1.2.1.2.1.101.2",   ' bizhub 454
           "1.3.6.1.4.1.18334.1.2.1.2.1.101.3",   ' bizhub 454(New Model)
           "1.3.6.1.4.1.18334.1.2.1.2.1.102.2",   ' bizhub 354
           "1.3.6.1.4.1.18334.1.2.1.2.1.102.3"    ' bizhub 354(New Model)
         }

        ''' <summary>
        ''' This table follows the same sharing rules as the one above. Its four entries have no
        ''' per-entry notes, and for each of 10017 and 10018 it holds one string under the 1.1.1
        ''' branch and one under the 1.2.1 branch.
        ''' </summary>
        Private Shared mySysOidTblIsSolrovikS As String() = New String() _
         {
           "1.3.6.1.4.1.18334.1.1.1.2.1.10017.2",
           "1.3.6.1.4.1.18334.1.2.1.2.1.10017.2",
           "1.3.6.1.4.1.18334.1.1.1.2.1.10018.2",
           "1.3.6.1.4.1.18334.1.2.1.2.1.10018.2"
         }

#End Region

    End Class

End Namespace
