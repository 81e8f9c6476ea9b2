' Builds the lookup tables and icon list that this partial class uses for its function tree.
' CreateParameter fixes the order of node types in FunctionValueArray. It then sizes
' FunctionStringArray and FunctionNodeArray to the same bounds, so one index gives a node type,
' its display label and its node slot. Each label comes from CResource by key and is stored at its
' node type's position, either by a literal number or by a TreeItem_ constant. Last, it makes sure
' IconImageLst exists and adds each numbered PNG icon found under myDataFolderPath, keyed by its
' number; that path must be set before the call.
Imports System.IO
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Namespace GUI
    Partial Public Class CParameterInfo

#Region "動作処理"

        ''' <summary>
        ''' クラス内の各設定の初期化を行います。
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub CreateParameter()

            ' The order of this list sets every index used below: a node type's position here is
            ' the index of its label in FunctionStringArray and of its slot in FunctionNodeArray.
            ' The list has 117 entries, from DeviceInfoRootType at 0 to AuthDeviceInfoTypeVLAN at
            ' 116. Inserting, removing or moving an entry shifts every later position, so the
            ' literal indexes and TreeItem_ constants used for the labels would have to shift with
            ' it.
            FunctionValueArray = New CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType() _
            {
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.DeviceInfoRootType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.DeviceSystemType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.DeviceInOutputType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.DeviceCounterType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthRootType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthAccountType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthUserType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressRootType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressGroupType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressProgramType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressTitleType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressTextType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.BoxInfo, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminRootType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminScanType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminFaxRootType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminFaxMultiLine2Type, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminSecurityRootType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminSleepSettingType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminLearningTimer, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminNetworkRootType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminDnsType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminRawType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminNetWareType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIppType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminFtpType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminSnmpType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminSmbType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminAppleTalkType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminBonjourType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminLdapType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminEMailPopType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminTcpSocketType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthModeServerType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminSmimeSettingType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIpSecSettingType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminWebDavServerSettingType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminWebDavSettingType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminWebServiceSettingType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminPrintServiceSettingType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminScanServiceSettingType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminDistributedScanSettingType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminDpwsExtensionType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminProxySetting1, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminProxySetting2, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminProxySetting3, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminSingleSignOnType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthDeviceInfoType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressPageName, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthProhibitionSetting, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthLdapServerSetting, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.PrintEasyAuthentication, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthModeServerDetailType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminBoxSettingType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminPanelSettingType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminAppKeySettingType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.BoxList, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AndroidPanel, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminFaxSendAuthType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.RegApp, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.RegApp_List, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.Group1, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.Group2, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.Group3, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.Group4, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.Group5, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.Group6, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminFaxMultiLine3Type, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminFaxMultiLine4Type, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.ExtensionServerSetting, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.TempAttestationSetting, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.ExtensionServerDown, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIpv6FilterRootType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIpv6FilterAdmissionType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIpv6FilterRejectionType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminSoftKeySettingType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthJobExecution, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthAlternateServerSetting, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthLdapIcAlternateExternalServer, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthPrintEasyAuthAkternateExternalServer, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthStrengthenAuthSetting, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminCommonPaperHandling, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthLdapCardInformationWriteSetting, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterMainRootType, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AdminPacketFilteringSetting, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthServerGroupInfo, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthICCServerGroupInfoList, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthICCServerGroupServerInfoList, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthSimpleServerGroupInfoList, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthSimpleServerGroupServerInfoList, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthRootTypeVLAN, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthUserTypeVLAN, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressRootTypeVLAN, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialTypeVLAN, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressGroupTypeVLAN, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AddressProgramTypeVLAN, _
                CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType.AuthDeviceInfoTypeVLAN _
            }
            ' ReDim without Preserve makes a new array with every element Nothing, sized from the
            ' value array so both share bounds: UBound 116 gives indexes 0 to 116. A slot that no
            ' assignment below fills stays Nothing.
            ReDim FunctionStringArray(UBound(FunctionValueArray))

            ' The first labels use literal positions that match the value list: 0 is
            ' DeviceInfoRootType and 1 is DeviceSystemType. Index 2 is left here and filled
            ' further down. Since every assignment writes its own index, the order of these
            ' statements does not change the result.
            FunctionStringArray(0) = CResource.GetResource("TreeItem_DeviceInfo", "", "")
            FunctionStringArray(1) = CResource.GetResource("TreeItem_SystemInfo", "", "")
            ' Positions 3 to 9 follow the value list in turn, from DeviceCounterType through
            ' AddressGroupType. The resource key does not always echo the enum name: position 5,
            ' AuthAccountType, takes the TrackSetting text.
            FunctionStringArray(3) = CResource.GetResource("TreeItem_CounterInfo", "", "")
            FunctionStringArray(4) = CResource.GetResource("TreeItem_AuthSetting", "", "")
            FunctionStringArray(5) = CResource.GetResource("TreeItem_TrackSetting", "", "")
            FunctionStringArray(6) = CResource.GetResource("TreeItem_UserSetting", "", "")
            FunctionStringArray(7) = CResource.GetResource("TreeItem_AddressInfo", "", "")
            FunctionStringArray(8) = CResource.GetResource("TreeItem_AddressSetting", "", "")
            FunctionStringArray(9) = CResource.GetResource("TreeItem_GroupSetting", "", "")
            ' From here on, most positions come from TreeItem_ constants, not literals. Each
            ' constant must equal the position of its node type in FunctionValueArray, or the
            ' label will sit beside the wrong node type.
            FunctionStringArray(TreeItem_ProgramKeySetting) = CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
            FunctionStringArray(TreeItem_PageNameSetting) = CResource.GetResource("TreeItem_PageNameSetting", "", "")
            FunctionStringArray(TreeItem_ProhibitionSetting) = CResource.GetResource("TreeItem_ProhibitionSetting", "", "")
            FunctionStringArray(TreeItem_TitleSetting) = CResource.GetResource("TreeItem_TitleSetting", "", "")
            FunctionStringArray(TreeItem_TextSetting) = CResource.GetResource("TreeItem_TextSetting", "", "")
            FunctionStringArray(TreeItem_PrefixSetting) = CResource.GetResource("TreeItem_PrefixSetting", "", "")
            FunctionStringArray(TreeItem_AuthLdapServerSetting) = CResource.GetResource("TreeItem_AuthLdapServerSetting", "", "")
            FunctionStringArray(TreeItem_PrintEasyAuthentication) = CResource.GetResource("TreeItem_PrintEasyAuthentication", "", "")
            ' The index constant and the resource key differ in name here: the slot is
            ' TreeItem_AuthLdapCardInformationWriteSetting, but the text comes from the
            ' TreeItem_CardInformationWriteSetting key.
            FunctionStringArray(TreeItem_AuthLdapCardInformationWriteSetting) = CResource.GetResource("TreeItem_CardInformationWriteSetting", "", "")
            FunctionStringArray(TreeItem_BoxInfo) = CResource.GetResource("TreeItem_BoxInfo", "", "")
            FunctionStringArray(TreeItem_AdminSetting) = CResource.GetResource("TreeItem_AdminSetting", "", "")
            FunctionStringArray(TreeItem_OnLineSupport) = CResource.GetResource("TreeItem_OnLineSupport", "", "")
            FunctionStringArray(TreeItem_Scan) = CResource.GetResource("TreeItem_Scan", "", "")
            FunctionStringArray(TreeItem_FaxRoot) = CResource.GetResource("TreeItem_FaxRoot", "", "")
            FunctionStringArray(TreeItem_FaxMultiLine2) = CResource.GetResource("TreeItem_FaxMultiLine2", "", "")
            FunctionStringArray(TreeItem_SecurityRoot) = CResource.GetResource("TreeItem_SecurityRoot", "", "")
            FunctionStringArray(TreeItem_PowerManageRoot) = CResource.GetResource("TreeItem_PowerManageRoot", "", "")
            ' A literal index sits among the constants: 22 is the 23rd entry of the value list,
            ' AdminSleepSettingType. Counting from 0, that is DeviceInfoRootType at 0 up through
            ' AdminPowerManageRootType at 21.
            FunctionStringArray(22) = CResource.GetResource("TreeItem_SleepSetting", "", "")
            FunctionStringArray(TreeItem_WeeklySetting) = CResource.GetResource("TreeItem_WeeklySetting", "", "")
            FunctionStringArray(TreeItem_LearningTimer) = CResource.GetResource("TreeItem_LearningTimer", "", "")
            FunctionStringArray(TreeItem_OperatingDaySetting) = CResource.GetResource("TreeItem_OperatingDaySetting", "", "")
            FunctionStringArray(TreeItem_NetworkRoot) = CResource.GetResource("TreeItem_NetworkRoot", "", "")
            FunctionStringArray(TreeItem_Dns) = CResource.GetResource("TreeItem_Dns", "", "")
            FunctionStringArray(TreeItem_Raw) = CResource.GetResource("TreeItem_Raw", "", "")
            ' The IPv4 filter group has its own main root and packet-filtering entry next to the
            ' filter root, admission and rejection entries. Each uses its own constant and key.
            FunctionStringArray(TreeItem_IpFilteringMain) = CResource.GetResource("TreeItem_IpFilterRootMain", "", "")
            FunctionStringArray(TreeItem_PacketFilteringSetting) = CResource.GetResource("TreeItem_PacketFilteringSetting", "", "")
            FunctionStringArray(TreeItem_IpFilterRoot) = CResource.GetResource("TreeItem_IpFilterRoot", "", "")
            FunctionStringArray(TreeItem_IpFilterAdmission) = CResource.GetResource("TreeItem_IpFilterAdmission", "", "")
            FunctionStringArray(TreeItem_IpFilterRejection) = CResource.GetResource("TreeItem_IpFilterRejection", "", "")
            ' The IPv6 filter root has its own key, but the next two lines reuse the IPv4
            ' admission and rejection keys. The IPv6 admission and rejection items therefore show
            ' the same text as their IPv4 counterparts.
            FunctionStringArray(TreeItem_Ipv6FilterRoot) = CResource.GetResource("TreeItem_Ipv6FilterRoot", "", "")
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
            ' The five LDAP server slots are set one by one, each with its own constant and its
            ' own numbered key. None of these labels is built from a counter.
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
            ' The four keys on these lines begin with the prefix twice. Whatever CResource returns
            ' for these exact key strings becomes the label.
            FunctionStringArray(TreeItem_DpwsExtension) = CResource.GetResource("TreeItem_TreeItem_DpwsExtension", "", "")
            FunctionStringArray(TreeItem_ProxySetting1) = CResource.GetResource("TreeItem_TreeItem_ProxySetting1", "", "")
            FunctionStringArray(TreeItem_ProxySetting2) = CResource.GetResource("TreeItem_TreeItem_ProxySetting2", "", "")
            FunctionStringArray(TreeItem_ProxySetting3) = CResource.GetResource("TreeItem_TreeItem_ProxySetting3", "", "")
            FunctionStringArray(TreeItem_SingleSignOnSetting) = CResource.GetResource("TreeItem_SingleSignOnSetting", "", "")
            ' Position 2, DeviceInOutputType, is filled here and not with the other literals
            ' above. Because indexes are distinct, its place among the statements does not affect
            ' the result.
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
            ' The registered-application items use keys whose names differ from their constants:
            ' TreeItem_RegApp takes the AppName text and TreeItem_RegApp_List takes the AppList
            ' text.
            FunctionStringArray(TreeItem_RegApp) = CResource.GetResource("TreeItem_AppName", "", "")
            FunctionStringArray(TreeItem_RegApp_List) = CResource.GetResource("TreeItem_AppList", "", "")
            ' The six group labels come from one resource text with the group number appended.
            ' They are written to six consecutive slots starting at TreeItem_RegApp_Group1,
            ' matching Group1 through Group6, which sit next to each other in the value list.
            For i As Integer = 0 To 5
                ' Worked case: with i = 2, the slot is TreeItem_RegApp_Group1 + 2, the Group3
                ' position. Its text is the TreeItem_Group resource followed by "3", since i + 1
                ' is used so that numbering starts at 1 and not 0.
                FunctionStringArray(TreeItem_RegApp_Group1 + i) = CResource.GetResource("TreeItem_Group", "", "") & (i + 1).ToString()
            Next
            FunctionStringArray(TreeItem_FaxMultiLine3) = CResource.GetResource("TreeItem_FaxMultiLine3", "", "")
            FunctionStringArray(TreeItem_FaxMultiLine4) = CResource.GetResource("TreeItem_FaxMultiLine4", "", "")
            ' These three slots take keys unrelated to their constant names: ExtServerSetting,
            ' AuthenticationCash and ServerDownLimit. Renaming either side alone would break the
            ' pairing.
            FunctionStringArray(TreeItem_ExtensionServer_Setting) = CResource.GetResource("TreeItem_ExtServerSetting", "", "")
            FunctionStringArray(TreeItem_TempAttestation_Setting) = CResource.GetResource("TreeItem_AuthenticationCash", "", "")
            FunctionStringArray(TreeItem_ExtensionServer_Down) = CResource.GetResource("TreeItem_ServerDownLimit", "", "")
            ' The server-group labels follow the same pattern of slot constant and resource key,
            ' with InfoList in the constant shortened to List in the key.
            FunctionStringArray(TreeItem_ServerGroupInfo) = CResource.GetResource("TreeItem_ServerGroupInfo", "", "")
            FunctionStringArray(TreeItem_ICCServerGroupInfoList) = CResource.GetResource("TreeItem_ICCServerGroupList", "", "")
            FunctionStringArray(TreeItem_ICCServerGroupServerInfoList) = CResource.GetResource("TreeItem_ICCServerGroupServerList", "", "")
            FunctionStringArray(TreeItem_SimpleServerGroupInfoList) = CResource.GetResource("TreeItem_SimpleServerGroupList", "", "")
            FunctionStringArray(TreeItem_SimpleServerGroupServerInfoList) = CResource.GetResource("TreeItem_SimpleServerGroupServerList", "", "")

            '項目「ユーザー認証設定(VLAN)」の表示文言の設定
            FunctionStringArray(TreeItem_AuthInformationVLAN) = CResource.GetResource("TreeItem_AuthInformationVLAN", "", "")
            '項目「ユーザー設定(VLAN)」の表示文言の設定
            FunctionStringArray(TreeItem_UserSettingVLAN) = CResource.GetResource("TreeItem_UserSettingVLAN", "", "")
            '項目「デバイス情報(VLAN)」の表示文言の設定
            FunctionStringArray(TreeItem_AuthDeviceInfoVLAN) = CResource.GetResource("TreeItem_AuthDeviceInfoVLAN", "", "")
            '項目「宛先ユーザー設定(VLAN)」の表示文言の設定
            FunctionStringArray(TreeItem_AddressInfoVLAN) = CResource.GetResource("TreeItem_AddressInfoVLAN", "", "")
            '項目「宛先詳細設定(VLAN)」の表示文言の設定
            FunctionStringArray(TreeItem_AddressSettingVLAN) = CResource.GetResource("TreeItem_AddressSettingVLAN", "", "")
            '項目「グループ宛先設定(VLAN)」の表示文言の設定
            FunctionStringArray(TreeItem_GroupSettingVLAN) = CResource.GetResource("TreeItem_GroupSettingVLAN", "", "")
            '項目「プログラム宛先設定(VLAN)」の表示文言の設定
            FunctionStringArray(TreeItem_ProgramKeySettingVLAN) = CResource.GetResource("TreeItem_ProgramKeySettingVLAN", "", "")

            ' The node array is recreated at the same bounds as the other two, so every slot
            ' starts as Nothing. No tree nodes are built in this method; only the indexing they
            ' will share is set.
            ReDim FunctionNodeArray(UBound(FunctionValueArray))

            ' The path variable and the PictureBox serve only as a loader for the icon files
            ' below; the PictureBox is never shown and is disposed in the Finally block.
            Dim m_strImagePath As String = ""
            Dim picImage As New PictureBox

            '通常のアイコン設定
            If (IconImageLst Is Nothing = True) Then
                ' The list is created only when it is Nothing. On a repeat call the existing list
                ' keeps its size and its images, and the loop below adds images to it again.
                IconImageLst = New ImageList
                ' Width and height both take the value of TreeItem_TimeCompensation, giving square
                ' icons, so changing that constant changes the icon size as well.
                IconImageLst.ImageSize = New Size(TreeItem_TimeCompensation, TreeItem_TimeCompensation)
            End If
            ' With the handle created, Add copies each image into the list, so the loaded image can
            ' be released after it is added.
            Dim listHandle As IntPtr = IconImageLst.Handle

            ' Any exception while loading ends the whole loop in the empty Catch. Icons added
            ' before the failure stay in the list, later numbers are never tried, and the method
            ' returns normally with no error reported.
            Try
                ' Icon files are looked up by number from 1 up to the value of
                ' TreeItem_LearningTimer. No file is read for 0, and a gap in the numbering simply
                ' leaves that key absent.
                For i As Integer = 1 To TreeItem_LearningTimer

                    ' myDataFolderPath is joined with no separator added, so it has to end with a
                    ' path separator. With number 3 the path ends in
                    ' Define\DenebRENNEVOPh10Plugin\Icon\ID3.png under the data folder.
                    m_strImagePath = myDataFolderPath + "Define\DenebRENNEVOPh10Plugin\Icon\ID" + i.ToString() + ".png"

                    ' File.Exists returns False for a missing file and also for one it cannot
                    ' check. Such a number is skipped silently, and no lookup key is created for
                    ' it.
                    If (File.Exists(m_strImagePath) = True) Then
                        ' Load reads the file at once and places the result in picImage.Image,
                        ' replacing the image from the previous pass.
                        picImage.Load(m_strImagePath)
                        ' The key is the bare number, so ID3.png is stored under "3". Code that
                        ' looks icons up by key must use that number string, not the file name.
                        IconImageLst.Images.Add(i.ToString, picImage.Image)
                        Dim loadedImage As Image = picImage.Image
                        ' The PictureBox is detached from the image before the image is disposed.
                        ' This way the loader never holds a disposed image between passes or when
                        ' it is itself disposed in Finally.
                        picImage.Image = Nothing
                        loadedImage.Dispose()
                    End If
                Next
            Catch ex As Exception
            Finally
                ' Runs on both the normal and the failing path, so the hidden PictureBox is always
                ' released. Clearing the local afterwards keeps any later use in this method from
                ' reaching the disposed control.
                picImage.Dispose()
                picImage = Nothing
            End Try

        End Sub

#End Region

    End Class
End Namespace
