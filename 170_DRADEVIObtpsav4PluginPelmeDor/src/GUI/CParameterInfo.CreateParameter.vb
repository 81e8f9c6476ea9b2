' Builds the lookup tables behind the device settings tree, indexed by slot numbers from 0 to 100.
' A local array is filled with one FunctionTreeNodeType per slot and becomes FunctionValueArray.
' FunctionStringArray then gets a display label for each slot from the resource library, and
' FunctionNodeArray plus the error and edited flag arrays are created with the same bounds.
' Because all of them share one index, a single slot number picks out a node's type, label,
' TreeNode and state together. Last, numbered PNG icons from the data folder are added to
' IconImageLst under their slot number as the key.
Option Explicit On 

Imports DataObject

Namespace GUI
	Partial Public Class CParameterInfo

#Region "ExecFunctionをInvoke起動できるように関数を分けます"

#Region " デバイスパラメータのキャッシュ作成 "

		''' <summary>
		''' デバイスパラメータのキャッシュ作成
		''' </summary>
		''' <remarks></remarks>
		Private Sub CreateParameter()

#Region " ツリーデータ作成用定義 "

			'ツリーアイテム数指定
			Dim nodeTypes(100) As CPelmeDorTypes.FunctionTreeNodeType
			' Slots 0 to 9 are set with literal numbers and the rest with TreeItem_ constants, so
			' the constants must not reuse 0 to 9. Every index must lie within 0 to 100, or the
			' assignment throws IndexOutOfRangeException and the tree tables are left half built.
			nodeTypes(0) = CPelmeDorTypes.FunctionTreeNodeType.DeviceInfoRootType
			nodeTypes(1) = CPelmeDorTypes.FunctionTreeNodeType.DeviceSystemType
			nodeTypes(2) = CPelmeDorTypes.FunctionTreeNodeType.DeviceInOutputType
			nodeTypes(3) = CPelmeDorTypes.FunctionTreeNodeType.DeviceCounterType
			nodeTypes(4) = CPelmeDorTypes.FunctionTreeNodeType.AuthRootType
			nodeTypes(5) = CPelmeDorTypes.FunctionTreeNodeType.AuthAccountType
			nodeTypes(6) = CPelmeDorTypes.FunctionTreeNodeType.AuthUserType
			nodeTypes(7) = CPelmeDorTypes.FunctionTreeNodeType.AddressRootType
			nodeTypes(8) = CPelmeDorTypes.FunctionTreeNodeType.AddressSpeedDialType
			nodeTypes(9) = CPelmeDorTypes.FunctionTreeNodeType.AddressGroupType
			' Each TreeItem_ constant is used as a raw array index here and again as the label
			' index below. If two constants shared a value, the later assignment would silently
			' overwrite the earlier node type in that slot.
			nodeTypes(TreeItem_ProgramKeySetting) = CPelmeDorTypes.FunctionTreeNodeType.AddressProgramType
			nodeTypes(TreeItem_TitleSetting) = CPelmeDorTypes.FunctionTreeNodeType.AddressTitleType
			nodeTypes(TreeItem_TextSetting) = CPelmeDorTypes.FunctionTreeNodeType.AddressTextType
			nodeTypes(TreeItem_PrefixSetting) = CPelmeDorTypes.FunctionTreeNodeType.AddressPrefixSuffixType
			nodeTypes(TreeItem_BoxInfo) = CPelmeDorTypes.FunctionTreeNodeType.BoxInfo
			nodeTypes(TreeItem_AdminSetting) = CPelmeDorTypes.FunctionTreeNodeType.AdminRootType
			nodeTypes(TreeItem_OnLineSupport) = CPelmeDorTypes.FunctionTreeNodeType.AdminOnLineSupportType
			nodeTypes(TreeItem_Scan) = CPelmeDorTypes.FunctionTreeNodeType.AdminScanType
			nodeTypes(TreeItem_FaxRoot) = CPelmeDorTypes.FunctionTreeNodeType.AdminFaxRootType
			nodeTypes(TreeItem_FaxMultiLine2) = CPelmeDorTypes.FunctionTreeNodeType.AdminFaxMultiLine2Type
			nodeTypes(TreeItem_SecurityRoot) = CPelmeDorTypes.FunctionTreeNodeType.AdminSecurityRootType
			nodeTypes(TreeItem_PowerManageRoot) = CPelmeDorTypes.FunctionTreeNodeType.AdminPowerManageRootType
			' Slot 22 is written as a bare literal here and again for its label. A new constant
			' placed at 22, or a move of this entry, has to change both places together, or the
			' type and the label will end up in different slots.
			nodeTypes(22) = CPelmeDorTypes.FunctionTreeNodeType.AdminSleepSettingType
			nodeTypes(TreeItem_WeeklySetting) = CPelmeDorTypes.FunctionTreeNodeType.AdminWeeklySettingType
			nodeTypes(TreeItem_LearningTimer) = CPelmeDorTypes.FunctionTreeNodeType.AdminLearningTimer
			nodeTypes(TreeItem_OperatingDaySetting) = CPelmeDorTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
			nodeTypes(TreeItem_NetworkRoot) = CPelmeDorTypes.FunctionTreeNodeType.AdminNetworkRootType
			nodeTypes(TreeItem_Dns) = CPelmeDorTypes.FunctionTreeNodeType.AdminDnsType
			nodeTypes(TreeItem_Raw) = CPelmeDorTypes.FunctionTreeNodeType.AdminRawType
			nodeTypes(TreeItem_IpFilterRoot) = CPelmeDorTypes.FunctionTreeNodeType.AdminIpFilterRootType
			nodeTypes(TreeItem_IpFilterAdmission) = CPelmeDorTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType
			nodeTypes(TreeItem_IpFilterRejection) = CPelmeDorTypes.FunctionTreeNodeType.AdminIpFilterRejectionType
			nodeTypes(TreeItem_NetWare) = CPelmeDorTypes.FunctionTreeNodeType.AdminNetWareType
			nodeTypes(TreeItem_Ipp) = CPelmeDorTypes.FunctionTreeNodeType.AdminIppType
			nodeTypes(TreeItem_Ftp) = CPelmeDorTypes.FunctionTreeNodeType.AdminFtpType
			nodeTypes(TreeItem_Snmp) = CPelmeDorTypes.FunctionTreeNodeType.AdminSnmpType
			nodeTypes(TreeItem_Smb) = CPelmeDorTypes.FunctionTreeNodeType.AdminSmbType
			nodeTypes(TreeItem_AppleTalk) = CPelmeDorTypes.FunctionTreeNodeType.AdminAppleTalkType
			nodeTypes(TreeItem_Bonjour) = CPelmeDorTypes.FunctionTreeNodeType.AdminBonjourType
			nodeTypes(TreeItem_Ldap) = CPelmeDorTypes.FunctionTreeNodeType.AdminLdapType
			nodeTypes(TreeItem_LdapServer1) = CPelmeDorTypes.FunctionTreeNodeType.AdminLdapServer1Type
			nodeTypes(TreeItem_LdapServer2) = CPelmeDorTypes.FunctionTreeNodeType.AdminLdapServer2Type
			nodeTypes(TreeItem_LdapServer3) = CPelmeDorTypes.FunctionTreeNodeType.AdminLdapServer3Type
			nodeTypes(TreeItem_LdapServer4) = CPelmeDorTypes.FunctionTreeNodeType.AdminLdapServer4Type
			nodeTypes(TreeItem_LdapServer5) = CPelmeDorTypes.FunctionTreeNodeType.AdminLdapServer5Type
			nodeTypes(TreeItem_EMailSmtp) = CPelmeDorTypes.FunctionTreeNodeType.AdminEMailSmtpType
			nodeTypes(TreeItem_EMailPop) = CPelmeDorTypes.FunctionTreeNodeType.AdminEMailPopType
			nodeTypes(TreeItem_TcpSocket) = CPelmeDorTypes.FunctionTreeNodeType.AdminTcpSocketType
			nodeTypes(TreeItem_TimeCompensation) = CPelmeDorTypes.FunctionTreeNodeType.AdminTimeCompensationType
			nodeTypes(TreeItem_AuthModeServer) = CPelmeDorTypes.FunctionTreeNodeType.AuthModeServerType
			nodeTypes(TreeItem_NetworkFaxSetting) = CPelmeDorTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType
			nodeTypes(TreeItem_SmimeSetting) = CPelmeDorTypes.FunctionTreeNodeType.AdminSmimeSettingType
			nodeTypes(TreeItem_EmailSmtpSetting) = CPelmeDorTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
			nodeTypes(TreeItem_ReferenceGroupSetting) = CPelmeDorTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType
			nodeTypes(TreeItem_IpV6AddressSetting) = CPelmeDorTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
			nodeTypes(TreeItem_IpSecSetting) = CPelmeDorTypes.FunctionTreeNodeType.AdminIpSecSettingType
			nodeTypes(TreeItem_WebDavServerSetting) = CPelmeDorTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
			nodeTypes(TreeItem_WebDavSetting) = CPelmeDorTypes.FunctionTreeNodeType.AdminWebDavSettingType
			nodeTypes(TreeItem_WebServiceSetting) = CPelmeDorTypes.FunctionTreeNodeType.AdminWebServiceSettingType
			nodeTypes(TreeItem_PrintServiceSetting) = CPelmeDorTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
			nodeTypes(TreeItem_ScanServiceSetting) = CPelmeDorTypes.FunctionTreeNodeType.AdminScanServiceSettingType
			nodeTypes(TreeItem_DistributedScan) = CPelmeDorTypes.FunctionTreeNodeType.AdminDistributedScanSettingType
			nodeTypes(TreeItem_DpwsExtension) = CPelmeDorTypes.FunctionTreeNodeType.AdminDpwsExtensionType
			' The three proxy entries take separate slots and separate node types. Their labels
			' come from distinct resource keys further down, so each one can be told apart in the
			' tree.
			nodeTypes(TreeItem_ProxySetting1) = CPelmeDorTypes.FunctionTreeNodeType.AdminProxySetting1
			nodeTypes(TreeItem_ProxySetting2) = CPelmeDorTypes.FunctionTreeNodeType.AdminProxySetting2
			nodeTypes(TreeItem_ProxySetting3) = CPelmeDorTypes.FunctionTreeNodeType.AdminProxySetting3
			nodeTypes(TreeItem_SingleSignOnSetting) = CPelmeDorTypes.FunctionTreeNodeType.AdminSingleSignOnType
			nodeTypes(TreeItem_AuthDeviceInfo) = CPelmeDorTypes.FunctionTreeNodeType.AuthDeviceInfoType
			nodeTypes(TreeItem_PageNameSetting) = CPelmeDorTypes.FunctionTreeNodeType.AddressPageName
			nodeTypes(TreeItem_ProhibitionSetting) = CPelmeDorTypes.FunctionTreeNodeType.AuthProhibitionSetting
			nodeTypes(TreeItem_AuthLdapServerSetting) = CPelmeDorTypes.FunctionTreeNodeType.AuthLdapServerSetting
			nodeTypes(TreeItem_PrintEasyAuthentication) = CPelmeDorTypes.FunctionTreeNodeType.PrintEasyAuthentication
			nodeTypes(TreeItem_AuthModeServerSetting) = CPelmeDorTypes.FunctionTreeNodeType.AuthModeServerDetailType
			nodeTypes(TreeItem_BoxSetting) = CPelmeDorTypes.FunctionTreeNodeType.AdminBoxSettingType
			nodeTypes(TreeItem_PanelSetting) = CPelmeDorTypes.FunctionTreeNodeType.AdminPanelSettingType
			nodeTypes(TreeItem_AppKeySetting) = CPelmeDorTypes.FunctionTreeNodeType.AdminAppKeySettingType
			nodeTypes(TreeItem_BoxList) = CPelmeDorTypes.FunctionTreeNodeType.BoxList
			nodeTypes(TreeItem_AndroidPanel) = CPelmeDorTypes.FunctionTreeNodeType.AndroidPanel
			nodeTypes(TreeItem_FaxSendAuth) = CPelmeDorTypes.FunctionTreeNodeType.AdminFaxSendAuthType
			nodeTypes(TreeItem_RegApp) = CPelmeDorTypes.FunctionTreeNodeType.RegApp
			nodeTypes(TreeItem_RegApp_List) = CPelmeDorTypes.FunctionTreeNodeType.RegApp_List
			' The six group node types are assigned one constant at a time here. Their labels,
			' however, are filled by a loop that adds 0 to 5 to TreeItem_RegApp_Group1, so the
			' loop reaches these same six slots only while the group constants are consecutive.
			nodeTypes(TreeItem_RegApp_Group1) = CPelmeDorTypes.FunctionTreeNodeType.Group1
			nodeTypes(TreeItem_RegApp_Group2) = CPelmeDorTypes.FunctionTreeNodeType.Group2
			nodeTypes(TreeItem_RegApp_Group3) = CPelmeDorTypes.FunctionTreeNodeType.Group3
			nodeTypes(TreeItem_RegApp_Group4) = CPelmeDorTypes.FunctionTreeNodeType.Group4
			nodeTypes(TreeItem_RegApp_Group5) = CPelmeDorTypes.FunctionTreeNodeType.Group5
			nodeTypes(TreeItem_RegApp_Group6) = CPelmeDorTypes.FunctionTreeNodeType.Group6
			' Assignment order has no effect, because each line writes its own slot. FaxMultiLine3
			' and FaxMultiLine4 can sit here, away from FaxMultiLine2, and still keep whatever
			' position their constants give them.
			nodeTypes(TreeItem_FaxMultiLine3) = CPelmeDorTypes.FunctionTreeNodeType.AdminFaxMultiLine3Type
			nodeTypes(TreeItem_FaxMultiLine4) = CPelmeDorTypes.FunctionTreeNodeType.AdminFaxMultiLine4Type
			nodeTypes(TreeItem_ExtensionServer_Setting) = CPelmeDorTypes.FunctionTreeNodeType.ExtensionServerSetting
			nodeTypes(TreeItem_TempAttestation_Setting) = CPelmeDorTypes.FunctionTreeNodeType.TempAttestationSetting
			nodeTypes(TreeItem_ExtensionServer_Down) = CPelmeDorTypes.FunctionTreeNodeType.ExtensionServerDown
			' The IPv6 filter root, admission and rejection entries get their own node types.
			' Further down they reuse the IPv4 label keys for admission and rejection, so only the
			' node type distinguishes them from their IPv4 counterparts.
			nodeTypes(TreeItem_Ipv6FilterRoot) = CPelmeDorTypes.FunctionTreeNodeType.AdminIpv6FilterRootType
			nodeTypes(TreeItem_Ipv6FilterAdmission) = CPelmeDorTypes.FunctionTreeNodeType.AdminIpv6FilterAdmissionType
			nodeTypes(TreeItem_Ipv6FilterRejection) = CPelmeDorTypes.FunctionTreeNodeType.AdminIpv6FilterRejectionType
			nodeTypes(TreeItem_SoftKeySetting) = CPelmeDorTypes.FunctionTreeNodeType.AdminSoftKeySettingType
			nodeTypes(TreeItem_JobExecution) = CPelmeDorTypes.FunctionTreeNodeType.AuthJobExecution
			nodeTypes(TreeItem_AlternateExternalServer) = CPelmeDorTypes.FunctionTreeNodeType.AuthAlternateServerSetting
			nodeTypes(TreeItem_LdapICAlternateExternalServer) = CPelmeDorTypes.FunctionTreeNodeType.AuthLdapIcAlternateExternalServer
			nodeTypes(TreeItem_PrintEasyAuthAlternateExternalServer) = CPelmeDorTypes.FunctionTreeNodeType.AuthPrintEasyAuthAkternateExternalServer
			nodeTypes(TreeItem_StrengthenAuthSetting) = CPelmeDorTypes.FunctionTreeNodeType.AuthStrengthenAuthSetting
			' FunctionValueArray now refers to this 101-element array, and its UBound of 100 sets
			' the size of every parallel array built below. Any slot not assigned above keeps the
			' enum's default zero value.
			FunctionValueArray = nodeTypes

			'番号とアイテム名称設定
			FunctionStringArray = New String(UBound(FunctionValueArray)) {}

			' New String(UBound(FunctionValueArray)) has upper bound 100 and therefore 101
			' elements, the same indexes as the node-type array. Each label is looked up by its
			' resource key with two empty extra arguments. A slot that never receives a label
			' stays Nothing.
			FunctionStringArray(0) = Library.CResource.GetResource("TreeItem_DeviceInfo", "", "")
			FunctionStringArray(1) = Library.CResource.GetResource("TreeItem_SystemInfo", "", "")
			' Slot 2 is skipped here and filled later with the in/out device label. Since each
			' line writes a fixed index, the order of these lines does not change the result.
			FunctionStringArray(3) = Library.CResource.GetResource("TreeItem_CounterInfo", "", "")
			FunctionStringArray(4) = Library.CResource.GetResource("TreeItem_AuthSetting", "", "")
			FunctionStringArray(5) = Library.CResource.GetResource("TreeItem_TrackSetting", "", "")
			FunctionStringArray(6) = Library.CResource.GetResource("TreeItem_UserSetting", "", "")
			FunctionStringArray(7) = Library.CResource.GetResource("TreeItem_AddressInfo", "", "")
			FunctionStringArray(8) = Library.CResource.GetResource("TreeItem_AddressSetting", "", "")
			FunctionStringArray(9) = Library.CResource.GetResource("TreeItem_GroupSetting", "", "")
			FunctionStringArray(TreeItem_ProgramKeySetting) = Library.CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
			' The page name and prohibition labels are placed here, out of the order used for the
			' node types. This is harmless because each label lands at its constant's index, not
			' at its position in this list.
			FunctionStringArray(TreeItem_PageNameSetting) = Library.CResource.GetResource("TreeItem_PageNameSetting", "", "")
			FunctionStringArray(TreeItem_ProhibitionSetting) = Library.CResource.GetResource("TreeItem_ProhibitionSetting", "", "")
			FunctionStringArray(TreeItem_TitleSetting) = Library.CResource.GetResource("TreeItem_TitleSetting", "", "")
			FunctionStringArray(TreeItem_TextSetting) = Library.CResource.GetResource("TreeItem_TextSetting", "", "")
			FunctionStringArray(TreeItem_PrefixSetting) = Library.CResource.GetResource("TreeItem_PrefixSetting", "", "")
			FunctionStringArray(TreeItem_AuthLdapServerSetting) = Library.CResource.GetResource("TreeItem_AuthLdapServerSetting", "", "")
			FunctionStringArray(TreeItem_PrintEasyAuthentication) = Library.CResource.GetResource("TreeItem_PrintEasyAuthentication", "", "")
			FunctionStringArray(TreeItem_BoxInfo) = Library.CResource.GetResource("TreeItem_BoxInfo", "", "")
			FunctionStringArray(TreeItem_AdminSetting) = Library.CResource.GetResource("TreeItem_AdminSetting", "", "")
			FunctionStringArray(TreeItem_OnLineSupport) = Library.CResource.GetResource("TreeItem_OnLineSupport", "", "")
			FunctionStringArray(TreeItem_Scan) = Library.CResource.GetResource("TreeItem_Scan", "", "")
			FunctionStringArray(TreeItem_FaxRoot) = Library.CResource.GetResource("TreeItem_FaxRoot", "", "")
			FunctionStringArray(TreeItem_FaxMultiLine2) = Library.CResource.GetResource("TreeItem_FaxMultiLine2", "", "")
			FunctionStringArray(TreeItem_SecurityRoot) = Library.CResource.GetResource("TreeItem_SecurityRoot", "", "")
			FunctionStringArray(TreeItem_PowerManageRoot) = Library.CResource.GetResource("TreeItem_PowerManageRoot", "", "")
			' This literal 22 has to match the literal used for the sleep-setting node type above.
			' Otherwise the label and the node type refer to different slots.
			FunctionStringArray(22) = Library.CResource.GetResource("TreeItem_SleepSetting", "", "")
			FunctionStringArray(TreeItem_WeeklySetting) = Library.CResource.GetResource("TreeItem_WeeklySetting", "", "")
			FunctionStringArray(TreeItem_LearningTimer) = Library.CResource.GetResource("TreeItem_LearningTimer", "", "")
			FunctionStringArray(TreeItem_OperatingDaySetting) = Library.CResource.GetResource("TreeItem_OperatingDaySetting", "", "")
			FunctionStringArray(TreeItem_NetworkRoot) = Library.CResource.GetResource("TreeItem_NetworkRoot", "", "")
			FunctionStringArray(TreeItem_Dns) = Library.CResource.GetResource("TreeItem_Dns", "", "")
			FunctionStringArray(TreeItem_Raw) = Library.CResource.GetResource("TreeItem_Raw", "", "")
            FunctionStringArray(TreeItem_IpFilterRoot) = Library.CResource.GetResource("TreeItem_IpFilterRoot", "", "")
            FunctionStringArray(TreeItem_IpFilterAdmission) = Library.CResource.GetResource("TreeItem_IpFilterAdmission", "", "")
            FunctionStringArray(TreeItem_IpFilterRejection) = Library.CResource.GetResource("TreeItem_IpFilterRejection", "", "")
            FunctionStringArray(TreeItem_Ipv6FilterRoot) = Library.CResource.GetResource("TreeItem_Ipv6FilterRoot", "", "")
            ' Both IPv6 filter sub-entries look up the IPv4 keys TreeItem_IpFilterAdmission and
            ' TreeItem_IpFilterRejection. As a result they show the same text as the IPv4
            ' admission and rejection entries.
            FunctionStringArray(TreeItem_Ipv6FilterAdmission) = Library.CResource.GetResource("TreeItem_IpFilterAdmission", "", "")
            FunctionStringArray(TreeItem_Ipv6FilterRejection) = Library.CResource.GetResource("TreeItem_IpFilterRejection", "", "")
            FunctionStringArray(TreeItem_JobExecution) = Library.CResource.GetResource("TreeItem_JobExecution", "", "")
            FunctionStringArray(TreeItem_StrengthenAuthSetting) = Library.CResource.GetResource("TreeItem_StrengthenAuthSetting", "", "")
            FunctionStringArray(TreeItem_AlternateExternalServer) = Library.CResource.GetResource("TreeItem_AlternateExternalServer", "", "")
            FunctionStringArray(TreeItem_LdapICAlternateExternalServer) = Library.CResource.GetResource("TreeItem_LdapICAlternateExternalServer", "", "")
            FunctionStringArray(TreeItem_PrintEasyAuthAlternateExternalServer) = Library.CResource.GetResource("TreeItem_PrintEasyAuthAlternateExternalServer", "", "")
            FunctionStringArray(TreeItem_NetWare) = Library.CResource.GetResource("TreeItem_NetWare", "", "")
            FunctionStringArray(TreeItem_Ipp) = Library.CResource.GetResource("TreeItem_Ipp", "", "")
            FunctionStringArray(TreeItem_Ftp) = Library.CResource.GetResource("TreeItem_Ftp", "", "")
            FunctionStringArray(TreeItem_Snmp) = Library.CResource.GetResource("TreeItem_Snmp", "", "")
			FunctionStringArray(TreeItem_Smb) = Library.CResource.GetResource("TreeItem_Smb", "", "")
			FunctionStringArray(TreeItem_AppleTalk) = Library.CResource.GetResource("TreeItem_AppleTalk", "", "")
            FunctionStringArray(TreeItem_Bonjour) = Library.CResource.GetResource("TreeItem_Bonjour", "", "")
			FunctionStringArray(TreeItem_Ldap) = Library.CResource.GetResource("TreeItem_Ldap", "", "")
			FunctionStringArray(TreeItem_LdapServer1) = Library.CResource.GetResource("TreeItem_LdapServer1", "", "")
			FunctionStringArray(TreeItem_LdapServer2) = Library.CResource.GetResource("TreeItem_LdapServer2", "", "")
			FunctionStringArray(TreeItem_LdapServer3) = Library.CResource.GetResource("TreeItem_LdapServer3", "", "")
			FunctionStringArray(TreeItem_LdapServer4) = Library.CResource.GetResource("TreeItem_LdapServer4", "", "")
			FunctionStringArray(TreeItem_LdapServer5) = Library.CResource.GetResource("TreeItem_LdapServer5", "", "")
			FunctionStringArray(TreeItem_EMailSmtp) = Library.CResource.GetResource("TreeItem_EMailSmtp", "", "")
			FunctionStringArray(TreeItem_EMailPop) = Library.CResource.GetResource("TreeItem_EMailPop", "", "")
			FunctionStringArray(TreeItem_TcpSocket) = Library.CResource.GetResource("TreeItem_TcpSocket", "", "")
			FunctionStringArray(TreeItem_TimeCompensation) = Library.CResource.GetResource("TreeItem_TimeCompensation", "", "")
			FunctionStringArray(TreeItem_AuthModeServer) = Library.CResource.GetResource("TreeItem_AuthModeServer", "", "")
            FunctionStringArray(TreeItem_NetworkFaxSetting) = Library.CResource.GetResource("TreeItem_NetworkFaxSetting", "", "")
            FunctionStringArray(TreeItem_SmimeSetting) = Library.CResource.GetResource("TreeItem_SmimeSetting", "", "")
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
            ' The keys on these four lines begin with TreeItem_TreeItem_. The lookup uses that
            ' exact text, so the matching resource entries must carry the same spelling.
            FunctionStringArray(TreeItem_DpwsExtension) = Library.CResource.GetResource("TreeItem_TreeItem_DpwsExtension", "", "")
            FunctionStringArray(TreeItem_ProxySetting1) = Library.CResource.GetResource("TreeItem_TreeItem_ProxySetting1", "", "")
            FunctionStringArray(TreeItem_ProxySetting2) = Library.CResource.GetResource("TreeItem_TreeItem_ProxySetting2", "", "")
            FunctionStringArray(TreeItem_ProxySetting3) = Library.CResource.GetResource("TreeItem_TreeItem_ProxySetting3", "", "")
            FunctionStringArray(TreeItem_SingleSignOnSetting) = Library.CResource.GetResource("TreeItem_SingleSignOnSetting", "", "")
            ' This sets the label for slot 2, the in/out device entry left out of the literal run
            ' near the top.
            FunctionStringArray(2) = Library.CResource.GetResource("TreeItem_InOutputDevice_Setting", "", "")
			FunctionStringArray(TreeItem_AuthDeviceInfo) = Library.CResource.GetResource("TreeItem_AuthDeviceInfo", "", "")
            ' Several keys here do not follow the constant's name: TreeItem_Box_Setting for the
            ' box-setting slot, TreeItem_AppName for RegApp and TreeItem_AppList for the list.
            ' When adding resources, go by these exact keys, not by the constant names.
            FunctionStringArray(TreeItem_BoxSetting) = Library.CResource.GetResource("TreeItem_Box_Setting", "", "")
			FunctionStringArray(TreeItem_AuthModeServerSetting) = Library.CResource.GetResource("TreeItem_AuthModeServerSetting", "", "")
            FunctionStringArray(TreeItem_PanelSetting) = Library.CResource.GetResource("TreeItem_PanelSetting", "", "")
            FunctionStringArray(TreeItem_AppKeySetting) = Library.CResource.GetResource("TreeItem_AppKeySetting", "", "")
            FunctionStringArray(TreeItem_SoftKeySetting) = Library.CResource.GetResource("TreeItem_SoftKeySetting", "", "")
            FunctionStringArray(TreeItem_BoxList) = Library.CResource.GetResource("TreeItem_BoxList", "", "")
            FunctionStringArray(TreeItem_AndroidPanel) = Library.CResource.GetResource("TreeItem_AndroidPanel", "", "")
            FunctionStringArray(TreeItem_FaxSendAuth) = Library.CResource.GetResource("TreeItem_FaxSendAuth", "", "")
            FunctionStringArray(TreeItem_RegApp) = Library.CResource.GetResource("TreeItem_AppName", "", "")
            FunctionStringArray(TreeItem_RegApp_List) = Library.CResource.GetResource("TreeItem_AppList", "", "")
            ' The loop gives all six groups the single TreeItem_Group label with a number
            ' appended. For example, iGroupCount 0 writes slot TreeItem_RegApp_Group1 with the
            ' label followed by "1", and iGroupCount 5 writes TreeItem_RegApp_Group1 + 5 with "6".
            ' Because the loop adds an offset, the group constants must be consecutive.
            For iGroupCount As Integer = 0 To 5
                FunctionStringArray(TreeItem_RegApp_Group1 + iGroupCount) = Library.CResource.GetResource("TreeItem_Group", "", "") & (iGroupCount + 1).ToString()
            Next

            ' These lines cover the later additions. The extension server slots read the keys
            ' TreeItem_ExtServerSetting, TreeItem_AuthenticationCash and TreeItem_ServerDownLimit,
            ' which do not match their constant names.
            FunctionStringArray(TreeItem_FaxMultiLine3) = Library.CResource.GetResource("TreeItem_FaxMultiLine3", "", "")
            FunctionStringArray(TreeItem_FaxMultiLine4) = Library.CResource.GetResource("TreeItem_FaxMultiLine4", "", "")
            FunctionStringArray(TreeItem_ExtensionServer_Setting) = Library.CResource.GetResource("TreeItem_ExtServerSetting", "", "")
            FunctionStringArray(TreeItem_TempAttestation_Setting) = Library.CResource.GetResource("TreeItem_AuthenticationCash", "", "")
            FunctionStringArray(TreeItem_ExtensionServer_Down) = Library.CResource.GetResource("TreeItem_ServerDownLimit", "", "")

            '番号とツリーノード設定
            FunctionNodeArray = New System.Windows.Forms.TreeNode(UBound(FunctionValueArray)) {}
            ' FunctionNodeArray, myIsErrorNode and myIsEditedNode share the bounds of
            ' FunctionValueArray, so any valid slot number works in all of them. Every call
            ' creates new arrays, which drops earlier TreeNodes and resets every error and edited
            ' flag to False.
            myIsErrorNode = New Boolean(UBound(FunctionValueArray)) {}
            myIsEditedNode = New Boolean(UBound(FunctionValueArray)) {}

			'TreeView用アイコン設定
			Dim iconName As String = ""
			' The PictureBox only loads image files: pic.Load reads a file into pic.Image, which
			' is then handed to the image list.
			Dim pic As New PictureBox()
			' IconImageLst is created, and given its 20 by 20 size, only when it is missing. Later
			' calls reuse the same list, and ImageList scales added images to that size.
			If IconImageLst Is Nothing Then
				IconImageLst = New ImageList()
				IconImageLst.ImageSize = New Size(20, 20)
			End If

			' Any exception while loading icons is caught and ignored. Icons added before the
			' failure stay in the list, but the remaining slot numbers get no icon.
			Try

				' Slot 0 gets no icon, and neither does any slot numbered above
				' TreeItem_LearningTimer, because the loop covers only 1 to TreeItem_LearningTimer
				' inclusive.
				For index As Integer = 1 To TreeItem_LearningTimer
					' myDataFolderPath is joined by plain string concatenation, so it must end
					' with a path separator. For example, index 3 becomes the data folder followed
					' by Define\PelmeDor\Icon\ID3.png.
					iconName = myDataFolderPath & "Define\PelmeDor\Icon\ID" & index.ToString & ".png"
					' A missing file is skipped without error, so that slot has no image key. Code
					' that looks up icons by slot number has to cope with an absent key.
					If System.IO.File.Exists(iconName) Then
						pic.Load(iconName)
                        ' The key is the slot number as plain text with no padding, for example
                        ' "3" for ID3.png. A TreeNode can therefore select its icon by its own
                        ' slot number.
                        IconImageLst.Images.Add(index.ToString, pic.Image)
                    End If
                Next

            Catch ex As Exception

            Finally
                ' Setting pic to Nothing drops the reference to the loader in both the success and
                ' the failure case.
                pic = Nothing
            End Try

#End Region

        End Sub

#End Region

#End Region

    End Class

End Namespace
