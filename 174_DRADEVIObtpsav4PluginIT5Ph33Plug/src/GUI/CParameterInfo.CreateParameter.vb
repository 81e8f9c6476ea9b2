' Builds the parallel tables that drive the function tree. FunctionValueArray lists the node types
' in a fixed order. FunctionStringArray and FunctionNodeArray are resized to the same bound, and
' label strings from resources are written into the first. Position i of FunctionStringArray is
' the label for the type at position i of FunctionValueArray, so every literal index and TreeItem_
' constant used below must equal that type's place in the list. After the tables are built, icons
' are loaded from numbered PNG files into IconImageLst, keyed by the number in each file name
' rather than by their place in the list.
Namespace GUI
Partial Public Class CParameterInfo

#Region "Create parameter"
    ''' <summary>
    ''' Create parameter
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateParameter()
        'initialize FunctionValueArray
        FunctionValueArray = New CIT5Ph33PluginTypes.FunctionTreeNodeType() { _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.DeviceInfoRootType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.DeviceSystemType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.DeviceInOutputType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.DeviceCounterType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthRootType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthAccountType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthUserType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressRootType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressGroupType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressProgramType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressTitleType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressTextType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.BoxInfo, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminRootType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminScanType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminFaxRootType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminFaxMultiLine2Type, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminSecurityRootType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminSleepSettingType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminLearningTimer,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminNetworkRootType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminDnsType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminRawType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminNetWareType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIppType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminFtpType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminSnmpType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminSmbType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminAppleTalkType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminBonjourType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminLdapType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminEMailPopType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminTcpSocketType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthModeServerType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminSmimeSettingType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType, _
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIpSecSettingType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminWebDavServerSettingType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminWebDavSettingType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminWebServiceSettingType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminPrintServiceSettingType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminScanServiceSettingType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminDistributedScanSettingType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminDpwsExtensionType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminProxySetting1,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminProxySetting2,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminProxySetting3,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminSingleSignOnType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthDeviceInfoType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressPageName,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthProhibitionSetting,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthLdapServerSetting,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.PrintEasyAuthentication,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthModeServerDetailType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminBoxSettingType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminPanelSettingType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminAppKeySettingType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.BoxList,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AndroidPanel,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminFaxSendAuthType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.RegApp,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.RegApp_List,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.Group1,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.Group2,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.Group3,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.Group4,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.Group5,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.Group6,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminFaxMultiLine3Type,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminFaxMultiLine4Type,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.ExtensionServerSetting,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.TempAttestationSetting,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.ExtensionServerDown,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIpv6FilterRootType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIpv6FilterAdmissionType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIpv6FilterRejectionType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminSoftKeySettingType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthJobExecution,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthAlternateServerSetting,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthLdapIcAlternateExternalServer,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthPrintEasyAuthAkternateExternalServer,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthStrengthenAuthSetting,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminCommonPaperHandling,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthLdapCardInformationWriteSetting,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminIpFilterMainRootType,
                        CIT5Ph33PluginTypes.FunctionTreeNodeType.AdminPacketFilteringSetting
                        }

        'initialize FunctionStringArray
        ReDim FunctionStringArray(UBound(FunctionValueArray))

        ' Labels are placed by index into the type list above. Position 0 is DeviceInfoRootType,
        ' so it gets the device information label. Positions 0, 1, 3 to 9 and 22 are written as
        ' bare numbers. Inserting or removing a type ahead of them in FunctionValueArray would
        ' attach these labels to the wrong nodes without any error. Any position that no line
        ' below assigns keeps Nothing, because the preceding ReDim has no Preserve.
        FunctionStringArray(0) = Library.CResource.GetResource("TreeItem_DeviceInfo", "", "")
        ' Position 1 is DeviceSystemType, the second entry of the type list, which takes the
        ' SystemInfo label.
        FunctionStringArray(1) = Library.CResource.GetResource("TreeItem_SystemInfo", "", "")
        ' Position 2 (DeviceInOutputType) is skipped here and filled near the end of the label
        ' block. Only the index each line writes matters, not the order in which the lines run.
        FunctionStringArray(3) = Library.CResource.GetResource("TreeItem_CounterInfo", "", "")
        ' Position 4 is AuthRootType, the first authentication entry. It follows DeviceCounterType
        ' at position 3.
        FunctionStringArray(4) = Library.CResource.GetResource("TreeItem_AuthSetting", "", "")
        ' Position 5 is AuthAccountType, yet it reads the TrackSetting resource key. The label key
        ' does not need to share the type's name, only its position.
        FunctionStringArray(5) = Library.CResource.GetResource("TreeItem_TrackSetting", "", "")
        ' Position 6 is AuthUserType, the last of the three authentication entries that start the
        ' second group of the type list.
        FunctionStringArray(6) = Library.CResource.GetResource("TreeItem_UserSetting", "", "")
        'Address Information
        FunctionStringArray(7) = Library.CResource.GetResource("TreeItem_AddressInfo", "", "")
        ' Counting the type list from 0, AddressRootType is 7, AddressSpeedDialType is 8 and
        ' AddressGroupType is 9. So the speed dial node shows the AddressSetting label and the
        ' group node shows GroupSetting.
        FunctionStringArray(8) = Library.CResource.GetResource("TreeItem_AddressSetting", "", "")
        FunctionStringArray(9) = Library.CResource.GetResource("TreeItem_GroupSetting", "", "")
        ' From here on, positions come from TreeItem_ constants. For example,
        ' TreeItem_ProgramKeySetting must equal the index of AddressProgramType, which counts to
        ' 10 in the list above, or this label lands on another node.
        FunctionStringArray(TreeItem_ProgramKeySetting) = Library.CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
        ' The page name, prohibition, LDAP server and PrintEasy entries sit far down the type
        ' list, after AuthDeviceInfoType. Their labels are filled here beside the address labels,
        ' and their positions rely only on the constants.
        FunctionStringArray(TreeItem_PageNameSetting) = Library.CResource.GetResource("TreeItem_PageNameSetting", "", "")
        FunctionStringArray(TreeItem_ProhibitionSetting) = Library.CResource.GetResource("TreeItem_ProhibitionSetting", "", "")
        FunctionStringArray(TreeItem_TitleSetting) = Library.CResource.GetResource("TreeItem_TitleSetting", "", "")
        FunctionStringArray(TreeItem_TextSetting) = Library.CResource.GetResource("TreeItem_TextSetting", "", "")
        FunctionStringArray(TreeItem_PrefixSetting) = Library.CResource.GetResource("TreeItem_PrefixSetting", "", "")
        FunctionStringArray(TreeItem_AuthLdapServerSetting) = Library.CResource.GetResource("TreeItem_AuthLdapServerSetting", "", "")
        FunctionStringArray(TreeItem_PrintEasyAuthentication) = Library.CResource.GetResource("TreeItem_PrintEasyAuthentication", "", "")
        ' Here the constant name and the resource key differ. The label is read from
        ' TreeItem_CardInformationWriteSetting, while the index comes from
        ' TreeItem_AuthLdapCardInformationWriteSetting.
        FunctionStringArray(TreeItem_AuthLdapCardInformationWriteSetting) = Library.CResource.GetResource("TreeItem_CardInformationWriteSetting", "", "")

        ' BoxInfo counts to position 14 in the type list, between AddressPrefixSuffixType at 13
        ' and AdminRootType at 15.
        FunctionStringArray(TreeItem_BoxInfo) = Library.CResource.GetResource("TreeItem_BoxInfo", "", "")

        'Administrator information
        FunctionStringArray(TreeItem_AdminSetting) = Library.CResource.GetResource("TreeItem_AdminSetting", "", "")
        ' The online support entry directly follows AdminRootType in the type list. It opens the
        ' run of administrator labels, which continues through the network protocols.
        FunctionStringArray(TreeItem_OnLineSupport) = Library.CResource.GetResource("TreeItem_OnLineSupport", "", "")
        'Administrator information(Scan
        FunctionStringArray(TreeItem_Scan) = Library.CResource.GetResource("TreeItem_Scan", "", "")
        'Administrator information(Fax
        FunctionStringArray(TreeItem_FaxRoot) = Library.CResource.GetResource("TreeItem_FaxRoot", "", "")
        FunctionStringArray(TreeItem_FaxMultiLine2) = Library.CResource.GetResource("TreeItem_FaxMultiLine2", "", "")
        'Administrator information(Sequrity
        FunctionStringArray(TreeItem_SecurityRoot) = Library.CResource.GetResource("TreeItem_SecurityRoot", "", "")
        'Administrator information(Power manage
        FunctionStringArray(TreeItem_PowerManageRoot) = Library.CResource.GetResource("TreeItem_PowerManageRoot", "", "")
        ' Literal 22 is AdminSleepSettingType. Counting from 0, BoxInfo is 14, AdminRootType 15,
        ' AdminFaxRootType 18, AdminSecurityRootType 20, AdminPowerManageRootType 21, and the
        ' sleep setting follows at 22.
        FunctionStringArray(22) = Library.CResource.GetResource("TreeItem_SleepSetting", "", "")
        FunctionStringArray(TreeItem_WeeklySetting) = Library.CResource.GetResource("TreeItem_WeeklySetting", "", "")
        ' TreeItem_LearningTimer is also the upper bound of the icon loop further down. Any change
        ' to its value changes how many icon files are looked for.
        FunctionStringArray(TreeItem_LearningTimer) = Library.CResource.GetResource("TreeItem_LearningTimer", "", "")
        FunctionStringArray(TreeItem_OperatingDaySetting) = Library.CResource.GetResource("TreeItem_OperatingDaySetting", "", "")
        'Administrator information(Network
        FunctionStringArray(TreeItem_NetworkRoot) = Library.CResource.GetResource("TreeItem_NetworkRoot", "", "")
        FunctionStringArray(TreeItem_Dns) = Library.CResource.GetResource("TreeItem_Dns", "", "")
        FunctionStringArray(TreeItem_Raw) = Library.CResource.GetResource("TreeItem_Raw", "", "")
        ' The main IP filter root and packet filtering types are the last two entries of the type
        ' list. Their labels are set here next to the other filter labels. The main root reads
        ' resource key TreeItem_IpFilterRootMain, not a key matching its constant.
        FunctionStringArray(TreeItem_IpFilteringMain) = Library.CResource.GetResource("TreeItem_IpFilterRootMain", "", "")
        FunctionStringArray(TreeItem_PacketFilteringSetting) = Library.CResource.GetResource("TreeItem_PacketFilteringSetting", "", "")
        FunctionStringArray(TreeItem_IpFilterRoot) = Library.CResource.GetResource("TreeItem_IpFilterRoot", "", "")
        ' Admission and rejection labels for IPv4 come from their own keys. The IPv6 lines just
        ' below reuse these same keys.
        FunctionStringArray(TreeItem_IpFilterAdmission) = Library.CResource.GetResource("TreeItem_IpFilterAdmission", "", "")
        FunctionStringArray(TreeItem_IpFilterRejection) = Library.CResource.GetResource("TreeItem_IpFilterRejection", "", "")
        'Administrator information(Network)IPv6
        FunctionStringArray(TreeItem_Ipv6FilterRoot) = Library.CResource.GetResource("TreeItem_Ipv6FilterRoot", "", "")
        ' The IPv6 admission and rejection nodes read the IPv4 resource keys, so both filter
        ' families show identical admission and rejection text. Only the IPv6 root has its own
        ' key.
        FunctionStringArray(TreeItem_Ipv6FilterAdmission) = Library.CResource.GetResource("TreeItem_IpFilterAdmission", "", "")
        FunctionStringArray(TreeItem_Ipv6FilterRejection) = Library.CResource.GetResource("TreeItem_IpFilterRejection", "", "")
        ' The job execution, strengthened authentication and alternate external server entries
        ' belong to the authentication types near the end of the type list. They are filled here
        ' among the network labels, with positions taken only from their constants.
        FunctionStringArray(TreeItem_JobExecution) = Library.CResource.GetResource("TreeItem_JobExecution", "", "")
        FunctionStringArray(TreeItem_StrengthenAuthSetting) = Library.CResource.GetResource("TreeItem_StrengthenAuthSetting", "", "")
        FunctionStringArray(TreeItem_AlternateExternalServer) = Library.CResource.GetResource("TreeItem_AlternateExternalServer", "", "")
        FunctionStringArray(TreeItem_LdapICAlternateExternalServer) = Library.CResource.GetResource("TreeItem_LdapICAlternateExternalServer", "", "")
        FunctionStringArray(TreeItem_PrintEasyAuthAlternateExternalServer) = Library.CResource.GetResource("TreeItem_PrintEasyAuthAlternateExternalServer", "", "")
        ' The protocol entries IPP through TCP socket follow the type list order for the network
        ' group. NetWare and AppleTalk sit in that run but get no label line in this method.
        FunctionStringArray(TreeItem_Ipp) = Library.CResource.GetResource("TreeItem_Ipp", "", "")
        FunctionStringArray(TreeItem_Ftp) = Library.CResource.GetResource("TreeItem_Ftp", "", "")
        FunctionStringArray(TreeItem_Snmp) = Library.CResource.GetResource("TreeItem_Snmp", "", "")
        FunctionStringArray(TreeItem_Smb) = Library.CResource.GetResource("TreeItem_Smb", "", "")
        FunctionStringArray(TreeItem_Bonjour) = Library.CResource.GetResource("TreeItem_Bonjour", "", "")
        FunctionStringArray(TreeItem_Ldap) = Library.CResource.GetResource("TreeItem_Ldap", "", "")
        ' The five LDAP server entries are consecutive in the type list, yet each is assigned by
        ' its own constant rather than by a loop. Each constant must therefore be correct on its
        ' own.
        FunctionStringArray(TreeItem_LdapServer1) = Library.CResource.GetResource("TreeItem_LdapServer1", "", "")
        FunctionStringArray(TreeItem_LdapServer2) = Library.CResource.GetResource("TreeItem_LdapServer2", "", "")
        FunctionStringArray(TreeItem_LdapServer3) = Library.CResource.GetResource("TreeItem_LdapServer3", "", "")
        FunctionStringArray(TreeItem_LdapServer4) = Library.CResource.GetResource("TreeItem_LdapServer4", "", "")
        FunctionStringArray(TreeItem_LdapServer5) = Library.CResource.GetResource("TreeItem_LdapServer5", "", "")
        FunctionStringArray(TreeItem_EMailSmtp) = Library.CResource.GetResource("TreeItem_EMailSmtp", "", "")
        FunctionStringArray(TreeItem_EMailPop) = Library.CResource.GetResource("TreeItem_EMailPop", "", "")
        FunctionStringArray(TreeItem_TcpSocket) = Library.CResource.GetResource("TreeItem_TcpSocket", "", "")
        FunctionStringArray(TreeItem_TimeCompensation) = Library.CResource.GetResource("TreeItem_TimeCompensation", "", "")
        ' AuthModeServerType appears after AdminTimeCompensationType in the type list, inside the
        ' administrator block, although its name starts with Auth.
        FunctionStringArray(TreeItem_AuthModeServer) = Library.CResource.GetResource("TreeItem_AuthModeServer", "", "")
        FunctionStringArray(TreeItem_NetworkFaxSetting) = Library.CResource.GetResource("TreeItem_NetworkFaxSetting", "", "")
        FunctionStringArray(TreeItem_SmimeSetting) = Library.CResource.GetResource("TreeItem_SmimeSetting", "", "")

        ' The SMTP setting label is separate from the EMailSmtp entry above, with its own type,
        ' constant and resource key.
        FunctionStringArray(TreeItem_EmailSmtpSetting) = Library.CResource.GetResource("TreeItem_EmailSmtpSetting", "", "")
        FunctionStringArray(TreeItem_ReferenceGroupSetting) = Library.CResource.GetResource("TreeItem_ReferenceGroupSetting", "", "")

        FunctionStringArray(TreeItem_IpV6AddressSetting) = Library.CResource.GetResource("TreeItem_IpV6AddressSetting", "", "")
        FunctionStringArray(TreeItem_IpSecSetting) = Library.CResource.GetResource("TreeItem_IpSecSetting", "", "")
        FunctionStringArray(TreeItem_WebDavServerSetting) = Library.CResource.GetResource("TreeItem_WebDavServerSetting", "", "")
        FunctionStringArray(TreeItem_WebDavSetting) = Library.CResource.GetResource("TreeItem_WebDavSetting", "", "")
        FunctionStringArray(TreeItem_WebServiceSetting) = Library.CResource.GetResource("TreeItem_WebServiceSetting", "", "")
        FunctionStringArray(TreeItem_PrintServiceSetting) = Library.CResource.GetResource("TreeItem_PrintServiceSetting", "", "")
        FunctionStringArray(TreeItem_ScanServiceSetting) = Library.CResource.GetResource("TreeItem_ScanServiceSetting", "", "")
        FunctionStringArray(TreeItem_DistributedScan) = Library.CResource.GetResource("TreeItem_DistributedScan", "", "")
        FunctionStringArray(TreeItem_DpwsExtension) = Library.CResource.GetResource("TreeItem_TreeItem_DpwsExtension", "", "")
        FunctionStringArray(TreeItem_ProxySetting1) = Library.CResource.GetResource("TreeItem_TreeItem_ProxySetting1", "", "")
        FunctionStringArray(TreeItem_ProxySetting2) = Library.CResource.GetResource("TreeItem_TreeItem_ProxySetting2", "", "")
        FunctionStringArray(TreeItem_ProxySetting3) = Library.CResource.GetResource("TreeItem_TreeItem_ProxySetting3", "", "")
        ' Single sign-on is the last administrator network entry before AuthDeviceInfoType in the
        ' type list.
        FunctionStringArray(TreeItem_SingleSignOnSetting) = Library.CResource.GetResource("TreeItem_SingleSignOnSetting", "", "")

        'InOutput_Setting
        FunctionStringArray(2) = Library.CResource.GetResource("TreeItem_InOutputDevice_Setting", "", "")

        'Auth_Setting
        FunctionStringArray(TreeItem_AuthDeviceInfo) = Library.CResource.GetResource("TreeItem_AuthDeviceInfo", "", "")
        ' Both the box setting label and the mode server detail label read keys that differ in
        ' spelling from their constants, TreeItem_Box_Setting and TreeItem_AuthModeServerSetting.
        FunctionStringArray(TreeItem_BoxSetting) = Library.CResource.GetResource("TreeItem_Box_Setting", "", "")
        FunctionStringArray(TreeItem_AuthModeServerSetting) = Library.CResource.GetResource("TreeItem_AuthModeServerSetting", "", "")
        FunctionStringArray(TreeItem_PanelSetting) = Library.CResource.GetResource("TreeItem_PanelSetting", "", "")
        FunctionStringArray(TreeItem_AppKeySetting) = Library.CResource.GetResource("TreeItem_AppKeySetting", "", "")
        ' The soft key, common paper handling, box list and Android panel entries are spread over
        ' the second half of the type list. They are grouped here only by the comment heading
        ' above them.
        FunctionStringArray(TreeItem_SoftKeySetting) = Library.CResource.GetResource("TreeItem_SoftKeySetting", "", "")
        FunctionStringArray(TreeItem_CommonPaperHandling) = Library.CResource.GetResource("TreeItem_CommonPaperHandling", "", "")
        FunctionStringArray(TreeItem_BoxList) = Library.CResource.GetResource("TreeItem_BoxList", "", "")
        FunctionStringArray(TreeItem_AndroidPanel) = Library.CResource.GetResource("TreeItem_AndroidPanel", "", "")

        'Fax Send Authentication
        FunctionStringArray(TreeItem_FaxSendAuth) = Library.CResource.GetResource("TreeItem_FaxSendAuth", "", "")
        'Application name used
        FunctionStringArray(TreeItem_RegApp) = Library.CResource.GetResource("TreeItem_AppName", "", "")

        ' RegApp and RegApp_List are adjacent types with distinct keys, TreeItem_AppName and
        ' TreeItem_AppList. The six group entries follow them directly.
        FunctionStringArray(TreeItem_RegApp_List) = Library.CResource.GetResource("TreeItem_AppList", "", "")

        ' The six Group types are consecutive in the type list, so one loop fills positions
        ' TreeItem_RegApp_Group1 through TreeItem_RegApp_Group1 + 5. If the groups were reordered
        ' or split apart, this offset arithmetic would write labels onto other nodes.
        For GroupCount As Integer = 0 To 5
            ' The label is the shared TreeItem_Group text with the 1-based number appended and no
            ' separator. For GroupCount = 2 it writes position TreeItem_RegApp_Group1 + 2 with
            ' that text followed by 3.
            FunctionStringArray(TreeItem_RegApp_Group1 + GroupCount) = Library.CResource.GetResource("TreeItem_Group", "", "") & CStr(GroupCount + 1)
        Next
        FunctionStringArray(TreeItem_FaxMultiLine3) = Library.CResource.GetResource("TreeItem_FaxMultiLine3", "", "")
        ' The extension server and temporary attestation labels that follow read keys
        ' TreeItem_ExtServerSetting, TreeItem_AuthenticationCash and TreeItem_ServerDownLimit, so
        ' a key search by constant name will not find them.
        FunctionStringArray(TreeItem_FaxMultiLine4) = Library.CResource.GetResource("TreeItem_FaxMultiLine4", "", "") 'NETWORKFAX-595
        'Extension Server Setting
        FunctionStringArray(TreeItem_ExtensionServer_Setting) = Library.CResource.GetResource("TreeItem_ExtServerSetting", "", "")
        'Tempuru Attestation Setting
        FunctionStringArray(TreeItem_TempAttestation_Setting) = Library.CResource.GetResource("TreeItem_AuthenticationCash", "", "")
        'Extension Server Down Limit
        FunctionStringArray(TreeItem_ExtensionServer_Down) = Library.CResource.GetResource("TreeItem_ServerDownLimit", "", "")


        'initialize FunctionNodeArray
        ReDim FunctionNodeArray(UBound(FunctionValueArray))

        ' FunctionNodeArray has just been resized to the type list's bound with every entry
        ' Nothing, and this method leaves it that way. The PictureBox is only a file loader, never
        ' shown, and is released in the Finally block.
        Dim pictImage As New PictureBox
        Dim strFileName As String = ""
        ' The list is created only when missing. On later calls the existing list keeps its size
        ' and contents, and the loop adds the icons to it again.
        If (IconImageLst Is Nothing) Then
            IconImageLst = New ImageList
            ' An ImageList stores every image at its ImageSize, so icon files of any pixel size
            ' end up as 48 by 48 images.
            IconImageLst.ImageSize = New Size(48, 48)
        End If
        ' With the handle created, Add copies each image into the list, so the loaded image can be
        ' released after it is added.
        Dim listHandle As IntPtr = IconImageLst.Handle
        ' The Catch is empty. A failure such as an unreadable or malformed PNG ends the loop at
        ' that file, keeps the icons already added, and lets the method return normally.
        Try
            ' Icons are looked for from ID1 up to the value of TreeItem_LearningTimer. Position 0
            ' has no icon, and positions beyond that value are never loaded here.
            For count As Integer = 1 To TreeItem_LearningTimer

                ' The folder path is joined without a separator, so myDataFolderPath must end with
                ' a backslash. For count 5 the file is ID5.png under Define\IT5Ph33Plugin\Icon in
                ' that folder.
                strFileName = (myDataFolderPath & "Define\IT5Ph33Plugin\Icon\ID" & count.ToString & ".png")

                ' A missing file is skipped without error. That number simply has no key in the
                ' list, and later icons still load.
                If IO.File.Exists(strFileName) Then
                    pictImage.Load(strFileName)
                    ' The key is the number text, so count 5 is stored as key 5. Lookups by key
                    ' stay right even when gaps from missing files shift the images' positions in
                    ' the list.
                    IconImageLst.Images.Add(count.ToString, pictImage.Image)
                    Dim loadedImage As Image = pictImage.Image
                    ' Detaching the image from the PictureBox first means the loader no longer
                    ' holds a reference to a disposed image when it is next loaded or disposed.
                    pictImage.Image = Nothing
                    loadedImage.Dispose()
                End If
            Next
        Catch ex As Exception
        Finally
            ' This runs on both success and failure, so the loader control is released even when
            ' the Catch has ended the loop early.
            pictImage.Dispose()
            pictImage = Nothing
        End Try

    End Sub


#End Region


End Class
End Namespace
