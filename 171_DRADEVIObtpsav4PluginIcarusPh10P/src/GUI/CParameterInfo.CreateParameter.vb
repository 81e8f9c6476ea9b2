' Builds the lookup tables that drive the function tree and loads the tree's icon images. It uses
' three parallel arrays that share one index: FunctionValueArray holds each row's node type,
' FunctionStringArray holds its localized label and FunctionNodeArray is a slot for its tree node.
' The value table is sized first, and the other two take their upper bound from it, so all three
' come out the same length. Rows are addressed partly by literal numbers and partly by TreeItem_
' constants, so a row lines up only when both tables use the same index for it. Finally the method
' creates the shared ImageList if there is none and adds whichever numbered PNG icons exist under
' the data folder, keyed by their number.
Imports System.Drawing
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library

Namespace GUI

    ''' <summary>ツリー表示するフォルダ/実行対象フォルダパラメータ情報を扱うクラス</summary>
    Partial Public Class CParameterInfo

#Region "プライベートメソッド"
        ''' <summary>
        ''' Takes no arguments and returns nothing; all output goes into the three arrays and the
        ''' image list. A repeated call rebuilds every array from scratch, because ReDim runs
        ''' without Preserve, which drops any nodes already stored in FunctionNodeArray. It keeps
        ''' the existing ImageList and adds the icons to it again.
        ''' </summary>
        Private Sub CreateParameter()
            ' ReDim to 102 gives 103 slots, indices 0 through 102. Every literal and TreeItem_
            ' constant used as an index in this method must fall in that range, or its assignment
            ' throws IndexOutOfRangeException. The bound of the other two arrays follows from this
            ' line.
            ReDim FunctionValueArray(102)
            ' The first ten rows use literal indices 0 through 9. The label table below uses the
            ' same literals, so moving one of these rows means changing both tables.
            FunctionValueArray(0) = CIcarusPh10PluginTypes.FunctionTreeNodeType.DeviceInfoRootType
            FunctionValueArray(1) = CIcarusPh10PluginTypes.FunctionTreeNodeType.DeviceSystemType
            FunctionValueArray(2) = CIcarusPh10PluginTypes.FunctionTreeNodeType.DeviceInOutputType
            FunctionValueArray(3) = CIcarusPh10PluginTypes.FunctionTreeNodeType.DeviceCounterType
            FunctionValueArray(4) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthRootType
            FunctionValueArray(5) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthAccountType
            FunctionValueArray(6) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthUserType
            FunctionValueArray(7) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressRootType
            FunctionValueArray(8) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType
            FunctionValueArray(9) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressGroupType
            ' From here most rows are addressed through TreeItem_ constants, so a row's position
            ' is whatever number its constant holds, not the order of these lines. If two
            ' constants shared a value, the later assignment would overwrite the earlier one.
            FunctionValueArray(TreeItem_ProgramKeySetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressProgramType
            FunctionValueArray(TreeItem_TitleSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressTitleType
            FunctionValueArray(TreeItem_TextSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressTextType
            FunctionValueArray(TreeItem_PrefixSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType
            FunctionValueArray(TreeItem_BoxInfo) = CIcarusPh10PluginTypes.FunctionTreeNodeType.BoxInfo
            FunctionValueArray(TreeItem_AdminSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminRootType
            FunctionValueArray(TreeItem_OnLineSupport) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType
            FunctionValueArray(TreeItem_Scan) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminScanType
            FunctionValueArray(TreeItem_FaxRoot) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminFaxRootType
            FunctionValueArray(TreeItem_FaxMultiLine2) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminFaxMultiLine2Type
            FunctionValueArray(TreeItem_SecurityRoot) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminSecurityRootType
            FunctionValueArray(TreeItem_PowerManageRoot) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType
            ' Literal 22 sits among the named constants. The label for this row is also written to
            ' literal 22, which keeps the two tables in step.
            FunctionValueArray(22) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminSleepSettingType
            FunctionValueArray(TreeItem_WeeklySetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType
            FunctionValueArray(TreeItem_LearningTimer) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminLearningTimer
            FunctionValueArray(TreeItem_OperatingDaySetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
            FunctionValueArray(TreeItem_NetworkRoot) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminNetworkRootType
            FunctionValueArray(TreeItem_Dns) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminDnsType
            FunctionValueArray(TreeItem_Raw) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminRawType
            FunctionValueArray(TreeItem_IpFilterRoot) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType
            FunctionValueArray(TreeItem_IpFilterAdmission) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
            FunctionValueArray(TreeItem_IpFilterRejection) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
            ' No label line in this method uses the literal 32, and none uses 37 below. The label
            ' slot for these rows is filled only if some TreeItem_ constant equals that number;
            ' otherwise it stays Nothing.
            FunctionValueArray(32) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminNetWareType
            FunctionValueArray(TreeItem_Ipp) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminIppType
            FunctionValueArray(TreeItem_Ftp) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminFtpType
            FunctionValueArray(TreeItem_Snmp) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminSnmpType
            FunctionValueArray(TreeItem_Smb) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminSmbType
            FunctionValueArray(37) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminAppleTalkType
            FunctionValueArray(TreeItem_Bonjour) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminBonjourType
            FunctionValueArray(TreeItem_Ldap) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminLdapType
            FunctionValueArray(TreeItem_LdapServer1) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type
            FunctionValueArray(TreeItem_LdapServer2) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type
            FunctionValueArray(TreeItem_LdapServer3) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type
            FunctionValueArray(TreeItem_LdapServer4) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type
            FunctionValueArray(TreeItem_LdapServer5) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type
            FunctionValueArray(TreeItem_EMailSmtp) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType
            FunctionValueArray(TreeItem_EMailPop) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminEMailPopType
            FunctionValueArray(TreeItem_TcpSocket) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminTcpSocketType
            FunctionValueArray(TreeItem_TimeCompensation) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType
            FunctionValueArray(TreeItem_AuthModeServer) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthModeServerType
            FunctionValueArray(TreeItem_NetworkFaxSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType
            FunctionValueArray(TreeItem_SmimeSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminSmimeSettingType
            FunctionValueArray(TreeItem_EmailSmtpSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
            FunctionValueArray(TreeItem_ReferenceGroupSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType
            FunctionValueArray(TreeItem_IpV6AddressSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
            FunctionValueArray(TreeItem_IpSecSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminIpSecSettingType
            FunctionValueArray(TreeItem_WebDavServerSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
            FunctionValueArray(TreeItem_WebDavSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminWebDavSettingType
            FunctionValueArray(TreeItem_WebServiceSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminWebServiceSettingType
            FunctionValueArray(TreeItem_PrintServiceSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
            FunctionValueArray(TreeItem_ScanServiceSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminScanServiceSettingType
            FunctionValueArray(TreeItem_DistributedScan) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminDistributedScanSettingType
            FunctionValueArray(TreeItem_DpwsExtension) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminDpwsExtensionType
            FunctionValueArray(TreeItem_ProxySetting1) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminProxySetting1
            FunctionValueArray(TreeItem_ProxySetting2) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminProxySetting2
            FunctionValueArray(TreeItem_ProxySetting3) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminProxySetting3
            FunctionValueArray(TreeItem_SingleSignOnSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminSingleSignOnType
            FunctionValueArray(TreeItem_AuthDeviceInfo) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthDeviceInfoType
            FunctionValueArray(TreeItem_PageNameSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AddressPageName
            FunctionValueArray(TreeItem_ProhibitionSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthProhibitionSetting
            FunctionValueArray(TreeItem_AuthLdapServerSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthLdapServerSetting
            FunctionValueArray(TreeItem_PrintEasyAuthentication) = CIcarusPh10PluginTypes.FunctionTreeNodeType.PrintEasyAuthentication
            FunctionValueArray(TreeItem_AuthModeServerSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthModeServerDetailType
            FunctionValueArray(TreeItem_BoxSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminBoxSettingType
            FunctionValueArray(TreeItem_PanelSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminPanelSettingType
            FunctionValueArray(TreeItem_AppKeySetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminAppKeySettingType
            FunctionValueArray(TreeItem_BoxList) = CIcarusPh10PluginTypes.FunctionTreeNodeType.BoxList
            FunctionValueArray(TreeItem_AndroidPanel) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AndroidPanel
            FunctionValueArray(TreeItem_FaxSendAuth) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminFaxSendAuthType
            FunctionValueArray(TreeItem_RegApp) = CIcarusPh10PluginTypes.FunctionTreeNodeType.RegApp
            FunctionValueArray(TreeItem_RegApp_List) = CIcarusPh10PluginTypes.FunctionTreeNodeType.RegApp_List
            ' Each of the six group rows gets its node type through its own named constant here.
            ' Their labels, by contrast, are written by a loop that counts up from
            ' TreeItem_RegApp_Group1.
            FunctionValueArray(TreeItem_RegApp_Group1) = CIcarusPh10PluginTypes.FunctionTreeNodeType.Group1
            FunctionValueArray(TreeItem_RegApp_Group2) = CIcarusPh10PluginTypes.FunctionTreeNodeType.Group2
            FunctionValueArray(TreeItem_RegApp_Group3) = CIcarusPh10PluginTypes.FunctionTreeNodeType.Group3
            FunctionValueArray(TreeItem_RegApp_Group4) = CIcarusPh10PluginTypes.FunctionTreeNodeType.Group4
            FunctionValueArray(TreeItem_RegApp_Group5) = CIcarusPh10PluginTypes.FunctionTreeNodeType.Group5
            FunctionValueArray(TreeItem_RegApp_Group6) = CIcarusPh10PluginTypes.FunctionTreeNodeType.Group6
            FunctionValueArray(TreeItem_FaxMultiLine3) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminFaxMultiLine3Type
            FunctionValueArray(TreeItem_FaxMultiLine4) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminFaxMultiLine4Type
            FunctionValueArray(TreeItem_ExtensionServer_Setting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.ExtensionServerSetting
            FunctionValueArray(TreeItem_TempAttestation_Setting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.TempAttestationSetting
            FunctionValueArray(TreeItem_ExtensionServer_Down) = CIcarusPh10PluginTypes.FunctionTreeNodeType.ExtensionServerDown
            FunctionValueArray(TreeItem_Ipv6FilterRoot) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminIpv6FilterRootType
            FunctionValueArray(TreeItem_Ipv6FilterAdmission) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminIpv6FilterAdmissionType
            FunctionValueArray(TreeItem_Ipv6FilterRejection) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminIpv6FilterRejectionType
            FunctionValueArray(TreeItem_SoftKeySetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminSoftKeySettingType
            FunctionValueArray(TreeItem_JobExecution) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthJobExecution
            FunctionValueArray(TreeItem_AlternateExternalServer) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthAlternateServerSetting
            FunctionValueArray(TreeItem_LdapICAlternateExternalServer) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthLdapIcAlternateExternalServer
            FunctionValueArray(TreeItem_PrintEasyAuthAlternateExternalServer) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthPrintEasyAuthAkternateExternalServer
            FunctionValueArray(TreeItem_StrengthenAuthSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthStrengthenAuthSetting
            FunctionValueArray(TreeItem_CommonPaperHandling) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AdminCommonPaperHandling
            ' The value table decides the length of the label and node tables, which copy its
            ' upper bound. A new row therefore needs an index no greater than 102, or a larger
            ' ReDim above.
            FunctionValueArray(TreeItem_AuthLdapCardInformationWriteSetting) = CIcarusPh10PluginTypes.FunctionTreeNodeType.AuthLdapCardInformationWriteSetting

            ' UBound of the value table is 102, so this array also gets 103 slots, and any slot
            ' not written below keeps the String default of Nothing. Taking the bound from the
            ' value table keeps both tables the same length if the ReDim above changes.
            ReDim FunctionStringArray(UBound(FunctionValueArray))
            ' Each label is fetched by its resource key string. That key, not the index constant's
            ' name, decides which text appears.
            FunctionStringArray(0) = CResource.GetResource("TreeItem_DeviceInfo", "", "")
            FunctionStringArray(1) = CResource.GetResource("TreeItem_SystemInfo", "", "")
            FunctionStringArray(3) = CResource.GetResource("TreeItem_CounterInfo", "", "")
            FunctionStringArray(4) = CResource.GetResource("TreeItem_AuthSetting", "", "")
            FunctionStringArray(5) = CResource.GetResource("TreeItem_TrackSetting", "", "")
            FunctionStringArray(6) = CResource.GetResource("TreeItem_UserSetting", "", "")
            FunctionStringArray(7) = CResource.GetResource("TreeItem_AddressInfo", "", "")
            FunctionStringArray(8) = CResource.GetResource("TreeItem_AddressSetting", "", "")
            FunctionStringArray(9) = CResource.GetResource("TreeItem_GroupSetting", "", "")
            FunctionStringArray(TreeItem_ProgramKeySetting) = CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
            FunctionStringArray(TreeItem_PageNameSetting) = CResource.GetResource("TreeItem_PageNameSetting", "", "")
            FunctionStringArray(TreeItem_ProhibitionSetting) = CResource.GetResource("TreeItem_ProhibitionSetting", "", "")
            FunctionStringArray(TreeItem_TitleSetting) = CResource.GetResource("TreeItem_TitleSetting", "", "")
            FunctionStringArray(TreeItem_TextSetting) = CResource.GetResource("TreeItem_TextSetting", "", "")
            FunctionStringArray(TreeItem_PrefixSetting) = CResource.GetResource("TreeItem_PrefixSetting", "", "")
            FunctionStringArray(TreeItem_AuthLdapServerSetting) = CResource.GetResource("TreeItem_AuthLdapServerSetting", "", "")
            FunctionStringArray(TreeItem_PrintEasyAuthentication) = CResource.GetResource("TreeItem_PrintEasyAuthentication", "", "")
            ' Here the row name and the key differ: the
            ' TreeItem_AuthLdapCardInformationWriteSetting row reads the key
            ' "TreeItem_CardInformationWriteSetting". Renaming either one does not update the
            ' other.
            FunctionStringArray(TreeItem_AuthLdapCardInformationWriteSetting) = CResource.GetResource("TreeItem_CardInformationWriteSetting", "", "")
            FunctionStringArray(TreeItem_BoxInfo) = CResource.GetResource("TreeItem_BoxInfo", "", "")
            FunctionStringArray(TreeItem_AdminSetting) = CResource.GetResource("TreeItem_AdminSetting", "", "")
            FunctionStringArray(TreeItem_OnLineSupport) = CResource.GetResource("TreeItem_OnLineSupport", "", "")
            FunctionStringArray(TreeItem_Scan) = CResource.GetResource("TreeItem_Scan", "", "")
            FunctionStringArray(TreeItem_FaxRoot) = CResource.GetResource("TreeItem_FaxRoot", "", "")
            FunctionStringArray(TreeItem_FaxMultiLine2) = CResource.GetResource("TreeItem_FaxMultiLine2", "", "")
            FunctionStringArray(TreeItem_SecurityRoot) = CResource.GetResource("TreeItem_SecurityRoot", "", "")
            FunctionStringArray(TreeItem_PowerManageRoot) = CResource.GetResource("TreeItem_PowerManageRoot", "", "")
            ' Literal 22 matches the literal used for the same row in the value table.
            FunctionStringArray(22) = CResource.GetResource("TreeItem_SleepSetting", "", "")
            FunctionStringArray(TreeItem_WeeklySetting) = CResource.GetResource("TreeItem_WeeklySetting", "", "")
            FunctionStringArray(TreeItem_LearningTimer) = CResource.GetResource("TreeItem_LearningTimer", "", "")
            FunctionStringArray(TreeItem_OperatingDaySetting) = CResource.GetResource("TreeItem_OperatingDaySetting", "", "")
            FunctionStringArray(TreeItem_NetworkRoot) = CResource.GetResource("TreeItem_NetworkRoot", "", "")
            FunctionStringArray(TreeItem_Dns) = CResource.GetResource("TreeItem_Dns", "", "")
            FunctionStringArray(TreeItem_Raw) = CResource.GetResource("TreeItem_Raw", "", "")
            FunctionStringArray(TreeItem_IpFilterRoot) = CResource.GetResource("TreeItem_IpFilterRoot", "", "")
            FunctionStringArray(TreeItem_IpFilterAdmission) = CResource.GetResource("TreeItem_IpFilterAdmission", "", "")
            FunctionStringArray(TreeItem_IpFilterRejection) = CResource.GetResource("TreeItem_IpFilterRejection", "", "")
            FunctionStringArray(TreeItem_Ipv6FilterRoot) = CResource.GetResource("TreeItem_Ipv6FilterRoot", "", "")
            ' The IPv6 admission and rejection rows reuse the IPv4 keys
            ' "TreeItem_IpFilterAdmission" and "TreeItem_IpFilterRejection". They therefore show
            ' the same text as the IPv4 rows, and only their node types tell them apart.
            FunctionStringArray(TreeItem_Ipv6FilterAdmission) = CResource.GetResource("TreeItem_IpFilterAdmission", "", "")
            FunctionStringArray(TreeItem_Ipv6FilterRejection) = CResource.GetResource("TreeItem_IpFilterRejection", "", "")
            FunctionStringArray(TreeItem_JobExecution) = CResource.GetResource("TreeItem_JobExecution", "", "")
            FunctionStringArray(TreeItem_StrengthenAuthSetting) = CResource.GetResource("TreeItem_StrengthenAuthSetting", "", "")
            FunctionStringArray(TreeItem_AlternateExternalServer) = CResource.GetResource("TreeItem_AlternateExternalServer", "", "")
            FunctionStringArray(TreeItem_LdapICAlternateExternalServer) = CResource.GetResource("TreeItem_LdapICAlternateExternalServer", "", "")
            FunctionStringArray(TreeItem_PrintEasyAuthAlternateExternalServer) = CResource.GetResource("TreeItem_PrintEasyAuthAlternateExternalServer", "", "")
            FunctionStringArray(TreeItem_Ipp) = CResource.GetResource("TreeItem_Ipp", "", "")
            FunctionStringArray(TreeItem_Ftp) = CResource.GetResource("TreeItem_Ftp", "", "")
            FunctionStringArray(TreeItem_Snmp) = CResource.GetResource("TreeItem_Snmp", "", "")
            FunctionStringArray(TreeItem_Smb) = CResource.GetResource("TreeItem_Smb", "", "")
            FunctionStringArray(TreeItem_Bonjour) = CResource.GetResource("TreeItem_Bonjour", "", "")
            FunctionStringArray(TreeItem_Ldap) = CResource.GetResource("TreeItem_Ldap", "", "")
            FunctionStringArray(TreeItem_LdapServer1) = CResource.GetResource("TreeItem_LdapServer1", "", "")
            FunctionStringArray(TreeItem_LdapServer2) = CResource.GetResource("TreeItem_LdapServer2", "", "")
            FunctionStringArray(TreeItem_LdapServer3) = CResource.GetResource("TreeItem_LdapServer3", "", "")
            FunctionStringArray(TreeItem_LdapServer4) = CResource.GetResource("TreeItem_LdapServer4", "", "")
            FunctionStringArray(TreeItem_LdapServer5) = CResource.GetResource("TreeItem_LdapServer5", "", "")
            FunctionStringArray(TreeItem_EMailSmtp) = CResource.GetResource("TreeItem_EMailSmtp", "", "")
            FunctionStringArray(TreeItem_EMailPop) = CResource.GetResource("TreeItem_EMailPop", "", "")
            FunctionStringArray(TreeItem_TcpSocket) = CResource.GetResource("TreeItem_TcpSocket", "", "")
            FunctionStringArray(TreeItem_TimeCompensation) = CResource.GetResource("TreeItem_TimeCompensation", "", "")
            FunctionStringArray(TreeItem_AuthModeServer) = CResource.GetResource("TreeItem_AuthModeServer", "", "")
            FunctionStringArray(TreeItem_NetworkFaxSetting) = CResource.GetResource("TreeItem_NetworkFaxSetting", "", "")
            FunctionStringArray(TreeItem_SmimeSetting) = CResource.GetResource("TreeItem_SmimeSetting", "", "")
            FunctionStringArray(TreeItem_EmailSmtpSetting) = CResource.GetResource("TreeItem_EmailSmtpSetting", "", "")
            FunctionStringArray(TreeItem_ReferenceGroupSetting) = CResource.GetResource("TreeItem_ReferenceGroupSetting", "", "")
            FunctionStringArray(TreeItem_IpV6AddressSetting) = CResource.GetResource("TreeItem_IpV6AddressSetting", "", "")
            FunctionStringArray(TreeItem_IpSecSetting) = CResource.GetResource("TreeItem_IpSecSetting", "", "")
            FunctionStringArray(TreeItem_WebDavServerSetting) = CResource.GetResource("TreeItem_WebDavServerSetting", "", "")
            FunctionStringArray(TreeItem_WebDavSetting) = CResource.GetResource("TreeItem_WebDavSetting", "", "")
            FunctionStringArray(TreeItem_WebServiceSetting) = CResource.GetResource("TreeItem_WebServiceSetting", "", "")
            FunctionStringArray(TreeItem_PrintServiceSetting) = CResource.GetResource("TreeItem_PrintServiceSetting", "", "")
            FunctionStringArray(TreeItem_ScanServiceSetting) = CResource.GetResource("TreeItem_ScanServiceSetting", "", "")
            FunctionStringArray(TreeItem_DistributedScan) = CResource.GetResource("TreeItem_DistributedScan", "", "")
            ' These four keys carry the text "TreeItem_TreeItem_" at the start. The lookup uses
            ' exactly that string, so the resource entries must be named the same way for the
            ' labels to resolve.
            FunctionStringArray(TreeItem_DpwsExtension) = CResource.GetResource("TreeItem_TreeItem_DpwsExtension", "", "")
            FunctionStringArray(TreeItem_ProxySetting1) = CResource.GetResource("TreeItem_TreeItem_ProxySetting1", "", "")
            FunctionStringArray(TreeItem_ProxySetting2) = CResource.GetResource("TreeItem_TreeItem_ProxySetting2", "", "")
            FunctionStringArray(TreeItem_ProxySetting3) = CResource.GetResource("TreeItem_TreeItem_ProxySetting3", "", "")
            FunctionStringArray(TreeItem_SingleSignOnSetting) = CResource.GetResource("TreeItem_SingleSignOnSetting", "", "")
            ' Row 2 is filled here, out of numeric order. The order of these assignments has no
            ' effect because each writes its own slot.
            FunctionStringArray(2) = CResource.GetResource("TreeItem_InOutputDevice_Setting", "", "")
            FunctionStringArray(TreeItem_AuthDeviceInfo) = CResource.GetResource("TreeItem_AuthDeviceInfo", "", "")
            FunctionStringArray(TreeItem_BoxSetting) = CResource.GetResource("TreeItem_Box_Setting", "", "")
            FunctionStringArray(TreeItem_AuthModeServerSetting) = CResource.GetResource("TreeItem_AuthModeServerSetting", "", "")
            FunctionStringArray(TreeItem_PanelSetting) = CResource.GetResource("TreeItem_PanelSetting", "", "")
            FunctionStringArray(TreeItem_AppKeySetting) = CResource.GetResource("TreeItem_AppKeySetting", "", "")
            FunctionStringArray(TreeItem_SoftKeySetting) = CResource.GetResource("TreeItem_SoftKeySetting", "", "")
            FunctionStringArray(TreeItem_CommonPaperHandling) = CResource.GetResource("TreeItem_CommonPaperHandling", "", "")
            FunctionStringArray(TreeItem_BoxList) = CResource.GetResource("TreeItem_BoxList", "", "")
            FunctionStringArray(TreeItem_AndroidPanel) = CResource.GetResource("TreeItem_AndroidPanel", "", "")
            FunctionStringArray(TreeItem_FaxSendAuth) = CResource.GetResource("TreeItem_FaxSendAuth", "", "")
            ' The two RegApp rows read the keys "TreeItem_AppName" and "TreeItem_AppList", which
            ' do not follow their index names.
            FunctionStringArray(TreeItem_RegApp) = CResource.GetResource("TreeItem_AppName", "", "")
            FunctionStringArray(TreeItem_RegApp_List) = CResource.GetResource("TreeItem_AppList", "", "")
            ' The six group labels come from one key plus a number. The loop computes
            ' TreeItem_RegApp_Group1 + i instead of naming Group2 through Group6, so it lands on
            ' their rows only if those constants are exactly Group1+1 through Group1+5.
            For i As Integer = 0 To 5
                ' The number is appended with no separator. For example, i = 0 writes slot Group1
                ' with the label text followed by "1", and i = 5 writes slot Group1+5 with the
                ' label text followed by "6".
                FunctionStringArray((TreeItem_RegApp_Group1 + i)) = CResource.GetResource("TreeItem_Group", "", "") & (i + 1).ToString
            Next
            FunctionStringArray(TreeItem_FaxMultiLine3) = CResource.GetResource("TreeItem_FaxMultiLine3", "", "")
            FunctionStringArray(TreeItem_FaxMultiLine4) = CResource.GetResource("TreeItem_FaxMultiLine4", "", "")
            FunctionStringArray(TreeItem_ExtensionServer_Setting) = CResource.GetResource("TreeItem_ExtServerSetting", "", "")
            ' The key "TreeItem_AuthenticationCash" is read for this row; the row name and key are
            ' unrelated strings, so both must be kept as they are.
            FunctionStringArray(TreeItem_TempAttestation_Setting) = CResource.GetResource("TreeItem_AuthenticationCash", "", "")
            ' The key "TreeItem_ServerDownLimit" is read for the ExtensionServer_Down row.
            FunctionStringArray(TreeItem_ExtensionServer_Down) = CResource.GetResource("TreeItem_ServerDownLimit", "", "")

            ' The node table gets the same 103 slots, but this method creates no nodes, so every
            ' entry stays Nothing after the call.
            ReDim FunctionNodeArray(UBound(FunctionValueArray))

            'アイコンファイルOPEN(ファンクションツリーfrom物理ツリー)
            Dim iconFile As String = ""
            ' The PictureBox is used only as a file loader. Load reads each PNG into its Image
            ' property, and that image is then handed to the ImageList.
            Dim bmp As New PictureBox
            ' The ImageList is created only when none exists. A later call keeps the list and the
            ' images already in it.
            If (IconImageLst Is Nothing) Then
                ' A fresh list is created here only on the first call; later calls reach the
                ' loading loop with the existing list.
                IconImageLst = New ImageList
                ' Width and height both take the value of TreeItem_TimeCompensation, so the icons
                ' are square. An ImageList scales each added image to its ImageSize, and the size
                ' is set right after creation, before any image goes in.
                IconImageLst.ImageSize = New Size(TreeItem_TimeCompensation, TreeItem_TimeCompensation)
            End If

            ' One Try wraps the whole loop. An exception on any file, such as a file that is not a
            ' readable image, ends the loop at that file: icons already added stay in the list,
            ' and later numbers are not tried. The Catch is empty, so the caller never sees the
            ' failure.
            Try
                '例外対応：１つでもロードできれば、ロードされる
                For i As Integer = 1 To TreeItem_LearningTimer
                    ' Icon numbers run from 1 up to the value of TreeItem_LearningTimer, so no ID0
                    ' file is read. For example, i = 3 builds myDataFolderPath followed by
                    ' "Define\IcarusPh10Plugin\Icon\ID3.png". The folder path is joined by plain
                    ' concatenation, so it must already end with a separator.
                    iconFile = myDataFolderPath & "Define\IcarusPh10Plugin\Icon\ID" & i.ToString & ".png"
                    ' A missing number is skipped without error, so gaps in the icon files are
                    ' allowed.
                    If System.IO.File.Exists(iconFile) Then
                        ' Each Load replaces the image the PictureBox held from the previous file.
                        bmp.Load(iconFile)
                        ' The key is the icon number as text, such as "3", so icons are looked up
                        ' by that string rather than by list position. With gaps the two differ:
                        ' if ID2.png is missing, ID3.png takes position 1 but keeps the key "3".
                        IconImageLst.Images.Add(i.ToString, bmp.Image)
                    End If
                Next
            Catch ex As Exception

            Finally
                ' Finally runs whether or not loading failed, and it only clears the local
                ' reference. Images already added remain in IconImageLst.
                bmp = Nothing
            End Try
        End Sub
#End Region

    End Class
End Namespace
