' Builds the index tables that the function tree is made from, and loads the icon list for its
' nodes. CreateParameter first fixes the order of function kinds in FunctionValueArray. It then
' sizes FunctionStringArray and FunctionNodeArray to the same upper bound, so one index names the
' same function in all three arrays. Labels come from CResource by key and are placed either at
' literal positions or at TreeItem_ index constants, so those constants must match positions in
' the value array. Last, PNG icons under the data folder are added to the shared IconImageLst,
' each keyed by its file number as text.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Panel
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.CIT5Ph42PluginTypes

Namespace GUI

    Partial Public Class CParameterInfo

#Region " パラメータ情報 "

        ''' <summary>
        ''' tree展開
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub CreateParameter()

#Region " 機能の値列挙 "
            ' The order here is the index scheme for the whole class: position 0 is
            ' DeviceInfoRootType and the last, 116, is AuthDeviceInfoTypeVLAN, 117 entries in all.
            ' Labels and nodes are stored at the same positions. Inserting an entry anywhere but
            ' the end shifts every later index, and every literal or TreeItem_ constant pointing
            ' past it would have to move too. Appending at the end, as the VLAN entries were,
            ' leaves existing indices alone.
            FunctionValueArray = New FunctionTreeNodeType() { _
                                                FunctionTreeNodeType.DeviceInfoRootType, _
                                                FunctionTreeNodeType.DeviceSystemType, _
                                                FunctionTreeNodeType.DeviceInOutputType, _
                                                FunctionTreeNodeType.DeviceCounterType, _
                                                FunctionTreeNodeType.AuthRootType, _
                                                FunctionTreeNodeType.AuthAccountType, _
                                                FunctionTreeNodeType.AuthUserType, _
                                                FunctionTreeNodeType.AddressRootType, _
                                                FunctionTreeNodeType.AddressSpeedDialType, _
                                                FunctionTreeNodeType.AddressGroupType, _
                                                FunctionTreeNodeType.AddressProgramType, _
                                                FunctionTreeNodeType.AddressTitleType, _
                                                FunctionTreeNodeType.AddressTextType, _
                                                FunctionTreeNodeType.AddressPrefixSuffixType, _
                                                FunctionTreeNodeType.BoxInfo, _
                                                FunctionTreeNodeType.AdminRootType, _
                                                FunctionTreeNodeType.AdminOnLineSupportType, _
                                                FunctionTreeNodeType.AdminScanType, _
                                                FunctionTreeNodeType.AdminFaxRootType, _
                                                FunctionTreeNodeType.AdminFaxMultiLine2Type, _
                                                FunctionTreeNodeType.AdminSecurityRootType, _
                                                FunctionTreeNodeType.AdminPowerManageRootType, _
                                                FunctionTreeNodeType.AdminSleepSettingType, _
                                                FunctionTreeNodeType.AdminWeeklySettingType, _
                                                FunctionTreeNodeType.AdminLearningTimer, _
                                                FunctionTreeNodeType.AdminOperatingDaySettingType, _
                                                FunctionTreeNodeType.AdminNetworkRootType, _
                                                FunctionTreeNodeType.AdminDnsType, _
                                                FunctionTreeNodeType.AdminRawType, _
                                                FunctionTreeNodeType.AdminIpFilterRootType, _
                                                FunctionTreeNodeType.AdminIpFilterAdmissionType, _
                                                FunctionTreeNodeType.AdminIpFilterRejectionType, _
                                                FunctionTreeNodeType.AdminNetWareType, _
                                                FunctionTreeNodeType.AdminIppType, _
                                                FunctionTreeNodeType.AdminFtpType, _
                                                FunctionTreeNodeType.AdminSnmpType, _
                                                FunctionTreeNodeType.AdminSmbType, _
                                                FunctionTreeNodeType.AdminAppleTalkType, _
                                                FunctionTreeNodeType.AdminBonjourType, _
                                                FunctionTreeNodeType.AdminLdapType, _
                                                FunctionTreeNodeType.AdminLdapServer1Type, _
                                                FunctionTreeNodeType.AdminLdapServer2Type, _
                                                FunctionTreeNodeType.AdminLdapServer3Type, _
                                                FunctionTreeNodeType.AdminLdapServer4Type, _
                                                FunctionTreeNodeType.AdminLdapServer5Type, _
                                                FunctionTreeNodeType.AdminEMailSmtpType, _
                                                FunctionTreeNodeType.AdminEMailPopType, _
                                                FunctionTreeNodeType.AdminTcpSocketType, _
                                                FunctionTreeNodeType.AdminTimeCompensationType, _
                                                FunctionTreeNodeType.AuthModeServerType, _
                                                FunctionTreeNodeType.AdminNetworkFaxSettingType, _
                                                FunctionTreeNodeType.AdminSmimeSettingType, _
                                                FunctionTreeNodeType.AdminEmailSmtpSettingType, _
                                                FunctionTreeNodeType.AdminReferenceGroupSettingType, _
                                                FunctionTreeNodeType.AdminIpV6AddressSettingType, _
                                                FunctionTreeNodeType.AdminIpSecSettingType, _
                                                FunctionTreeNodeType.AdminWebDavServerSettingType, _
                                                FunctionTreeNodeType.AdminWebDavSettingType, _
                                                FunctionTreeNodeType.AdminWebServiceSettingType, _
                                                FunctionTreeNodeType.AdminPrintServiceSettingType, _
                                                FunctionTreeNodeType.AdminScanServiceSettingType, _
                                                FunctionTreeNodeType.AdminDistributedScanSettingType, _
                                                FunctionTreeNodeType.AdminDpwsExtensionType, _
                                                FunctionTreeNodeType.AdminProxySetting1, _
                                                FunctionTreeNodeType.AdminProxySetting2, _
                                                FunctionTreeNodeType.AdminProxySetting3, _
                                                FunctionTreeNodeType.AdminSingleSignOnType, _
                                                FunctionTreeNodeType.AuthDeviceInfoType, _
                                                FunctionTreeNodeType.AddressPageName, _
                                                FunctionTreeNodeType.AuthProhibitionSetting, _
                                                FunctionTreeNodeType.AuthLdapServerSetting, _
                                                FunctionTreeNodeType.PrintEasyAuthentication, _
                                                FunctionTreeNodeType.AuthModeServerDetailType, _
                                                FunctionTreeNodeType.AdminBoxSettingType, _
                                                FunctionTreeNodeType.AdminPanelSettingType, _
                                                FunctionTreeNodeType.AdminAppKeySettingType, _
                                                FunctionTreeNodeType.BoxList, _
                                                FunctionTreeNodeType.AndroidPanel, _
                                                FunctionTreeNodeType.AdminFaxSendAuthType, _
                                                FunctionTreeNodeType.RegApp, _
                                                FunctionTreeNodeType.RegApp_List, _
                                                FunctionTreeNodeType.Group1, _
                                                FunctionTreeNodeType.Group2, _
                                                FunctionTreeNodeType.Group3, _
                                                FunctionTreeNodeType.Group4, _
                                                FunctionTreeNodeType.Group5, _
                                                FunctionTreeNodeType.Group6, _
                                                FunctionTreeNodeType.AdminFaxMultiLine3Type, _
                                                FunctionTreeNodeType.AdminFaxMultiLine4Type, _
                                                FunctionTreeNodeType.ExtensionServerSetting, _
                                                FunctionTreeNodeType.TempAttestationSetting, _
                                                FunctionTreeNodeType.ExtensionServerDown, _
                                                FunctionTreeNodeType.AdminIpv6FilterRootType, _
                                                FunctionTreeNodeType.AdminIpv6FilterAdmissionType, _
                                                FunctionTreeNodeType.AdminIpv6FilterRejectionType, _
                                                FunctionTreeNodeType.AdminSoftKeySettingType, _
                                                FunctionTreeNodeType.AuthJobExecution, _
                                                FunctionTreeNodeType.AuthAlternateServerSetting, _
                                                FunctionTreeNodeType.AuthLdapIcAlternateExternalServer, _
                                                FunctionTreeNodeType.AuthPrintEasyAuthAkternateExternalServer, _
                                                FunctionTreeNodeType.AuthStrengthenAuthSetting, _
                                                FunctionTreeNodeType.AdminCommonPaperHandling, _
                                                FunctionTreeNodeType.AuthLdapCardInformationWriteSetting, _
                                                FunctionTreeNodeType.AdminIpFilterMainRootType, _
                                                FunctionTreeNodeType.AdminPacketFilteringSetting, _
                                                FunctionTreeNodeType.AuthServerGroupInfo, _
                                                FunctionTreeNodeType.AuthICCServerGroupInfoList, _
                                                FunctionTreeNodeType.AuthICCServerGroupServerInfoList, _
                                                FunctionTreeNodeType.AuthSimpleServerGroupInfoList, _
                                                FunctionTreeNodeType.AuthSimpleServerGroupServerInfoList, _
                                                FunctionTreeNodeType.AuthRootTypeVLAN, _
                                                FunctionTreeNodeType.AuthUserTypeVLAN, _
                                                FunctionTreeNodeType.AddressRootTypeVLAN, _
                                                FunctionTreeNodeType.AddressSpeedDialTypeVLAN, _
                                                FunctionTreeNodeType.AddressGroupTypeVLAN, _
                                                FunctionTreeNodeType.AddressProgramTypeVLAN, _
                                                FunctionTreeNodeType.AuthDeviceInfoTypeVLAN _
                                            }
#End Region

#Region " 機能のラベル名一覧 "
            ' ReDim without Preserve makes a fresh array of Nothing strings on each call, with the
            ' same upper bound as the value array, here 116. A slot that no assignment below
            ' reaches stays Nothing, and an index past 116 throws IndexOutOfRangeException.
            ReDim FunctionStringArray(UBound(FunctionValueArray))

            ' TreeItem_DeviceInfo
            FunctionStringArray(0) = CResource.GetResource("TreeItem_DeviceInfo", "", "")

            ' TreeItem_SystemInfo
            FunctionStringArray(1) = CResource.GetResource("TreeItem_SystemInfo", "", "")


            ' Slot 2 is skipped here and filled further down with the input/output device label.
            ' Each statement writes its own slot, so the order of these assignments does not
            ' matter unless two constants share a value, in which case the later write wins.
            ' Literal 3 pairs with DeviceCounterType at position 3 of the value array.
            FunctionStringArray(3) = CResource.GetResource("TreeItem_CounterInfo", "", "")
            ' Positions 4 to 6 hold AuthRootType, AuthAccountType and AuthUserType, so the auth
            ' root, tracking and user labels land on those three in that order.
            FunctionStringArray(4) = CResource.GetResource("TreeItem_AuthSetting", "", "")
            FunctionStringArray(5) = CResource.GetResource("TreeItem_TrackSetting", "", "")
            FunctionStringArray(6) = CResource.GetResource("TreeItem_UserSetting", "", "")

            ' Positions 7 to 9 hold AddressRootType, AddressSpeedDialType and AddressGroupType,
            ' matching these three literal indices.
            FunctionStringArray(7) = CResource.GetResource("TreeItem_AddressInfo", "", "")
            FunctionStringArray(8) = CResource.GetResource("TreeItem_AddressSetting", "", "")
            FunctionStringArray(9) = CResource.GetResource("TreeItem_GroupSetting", "", "")
            ' From here most slots are chosen by TreeItem_ constants instead of literals. A label
            ' reaches the right node only when its constant equals the position of its function in
            ' the value array; for example, AddressProgramType sits at position 10.
            FunctionStringArray(TreeItem_ProgramKeySetting) = CResource.GetResource("TreeItem_ProgramKeySetting", "", "")
            FunctionStringArray(TreeItem_PageNameSetting) = CResource.GetResource("TreeItem_PageNameSetting", "", "")
            FunctionStringArray(TreeItem_ProhibitionSetting) = CResource.GetResource("TreeItem_ProhibitionSetting", "", "")
            FunctionStringArray(TreeItem_TitleSetting) = CResource.GetResource("TreeItem_TitleSetting", "", "")
            FunctionStringArray(TreeItem_TextSetting) = CResource.GetResource("TreeItem_TextSetting", "", "")
            FunctionStringArray(TreeItem_PrefixSetting) = CResource.GetResource("TreeItem_PrefixSetting", "", "")
            FunctionStringArray(TreeItem_AuthLdapServerSetting) = CResource.GetResource("TreeItem_AuthLdapServerSetting", "", "")
            FunctionStringArray(TreeItem_PrintEasyAuthentication) = CResource.GetResource("TreeItem_PrintEasyAuthentication", "", "")
            ' The resource key here does not repeat the constant name; the label is looked up as
            ' TreeItem_CardInformationWriteSetting. When tracing a label, search by the key
            ' string, not by the constant.
            FunctionStringArray(TreeItem_AuthLdapCardInformationWriteSetting) = CResource.GetResource("TreeItem_CardInformationWriteSetting", "", "")
            FunctionStringArray(TreeItem_BoxInfo) = CResource.GetResource("TreeItem_BoxInfo", "", "")
            FunctionStringArray(TreeItem_AdminSetting) = CResource.GetResource("TreeItem_AdminSetting", "", "")
            FunctionStringArray(TreeItem_OnLineSupport) = CResource.GetResource("TreeItem_OnLineSupport", "", "")
            FunctionStringArray(TreeItem_Scan) = CResource.GetResource("TreeItem_Scan", "", "")
            FunctionStringArray(TreeItem_FaxRoot) = CResource.GetResource("TreeItem_FaxRoot", "", "")
            FunctionStringArray(TreeItem_FaxMultiLine2) = CResource.GetResource("TreeItem_FaxMultiLine2", "", "")
            FunctionStringArray(TreeItem_SecurityRoot) = CResource.GetResource("TreeItem_SecurityRoot", "", "")
            FunctionStringArray(TreeItem_PowerManageRoot) = CResource.GetResource("TreeItem_PowerManageRoot", "", "")
            FunctionStringArray(22) = CResource.GetResource("TreeItem_SleepSetting", "", "")
            FunctionStringArray(TreeItem_WeeklySetting) = CResource.GetResource("TreeItem_WeeklySetting", "", "")
            FunctionStringArray(TreeItem_LearningTimer) = CResource.GetResource("TreeItem_LearningTimer", "", "")
            FunctionStringArray(TreeItem_OperatingDaySetting) = CResource.GetResource("TreeItem_OperatingDaySetting", "", "")
            FunctionStringArray(TreeItem_NetworkRoot) = CResource.GetResource("TreeItem_NetworkRoot", "", "")
            FunctionStringArray(TreeItem_Dns) = CResource.GetResource("TreeItem_Dns", "", "")
            FunctionStringArray(TreeItem_Raw) = CResource.GetResource("TreeItem_Raw", "", "")
            ' The main filter root and packet filtering entries sit late in the value array at 103
            ' and 104, while the IPv4 filter root and its admission and rejection entries sit at
            ' 29 to 31. The statement order here does not follow the value array, which is
            ' harmless because each write targets its own slot.
            FunctionStringArray(TreeItem_IpFilteringMain) = CResource.GetResource("TreeItem_IpFilterRootMain", "", "")
            FunctionStringArray(TreeItem_PacketFilteringSetting) = CResource.GetResource("TreeItem_PacketFilteringSetting", "", "")
            FunctionStringArray(TreeItem_IpFilterRoot) = CResource.GetResource("TreeItem_IpFilterRoot", "", "")
            FunctionStringArray(TreeItem_IpFilterAdmission) = CResource.GetResource("TreeItem_IpFilterAdmission", "", "")
            FunctionStringArray(TreeItem_IpFilterRejection) = CResource.GetResource("TreeItem_IpFilterRejection", "", "")
            FunctionStringArray(TreeItem_Ipv6FilterRoot) = CResource.GetResource("TreeItem_Ipv6FilterRoot", "", "")
            ' The IPv6 admission and rejection slots reuse the IPv4 admission and rejection
            ' resource keys, so the two filter families get identical texts for these entries.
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
            ' These four keys carry the TreeItem_ prefix twice. GetResource receives them exactly
            ' as written, so the resource entries have to be spelled the same way.
            FunctionStringArray(TreeItem_DpwsExtension) = CResource.GetResource("TreeItem_TreeItem_DpwsExtension", "", "")
            FunctionStringArray(TreeItem_ProxySetting1) = CResource.GetResource("TreeItem_TreeItem_ProxySetting1", "", "")
            FunctionStringArray(TreeItem_ProxySetting2) = CResource.GetResource("TreeItem_TreeItem_ProxySetting2", "", "")
            FunctionStringArray(TreeItem_ProxySetting3) = CResource.GetResource("TreeItem_TreeItem_ProxySetting3", "", "")
            FunctionStringArray(TreeItem_SingleSignOnSetting) = CResource.GetResource("TreeItem_SingleSignOnSetting", "", "")
            ' 2012 -- sp -- add start
            FunctionStringArray(2) = CResource.GetResource("TreeItem_InOutputDevice_Setting", "", "")
            ' 2012 -- sp -- add end

            FunctionStringArray(TreeItem_AuthDeviceInfo) = CResource.GetResource("TreeItem_AuthDeviceInfo", "", "")
            ' The key has an underscore between Box and Setting, unlike the constant name.
            FunctionStringArray(TreeItem_BoxSetting) = CResource.GetResource("TreeItem_Box_Setting", "", "")
            ' Two separate auth mode server labels exist, this one and TreeItem_AuthModeServer
            ' above, just as the value array holds both AuthModeServerType at 49 and
            ' AuthModeServerDetailType at 72.
            FunctionStringArray(TreeItem_AuthModeServerSetting) = CResource.GetResource("TreeItem_AuthModeServerSetting", "", "")

            ' The panel, application key and soft key labels belong with AdminPanelSettingType at
            ' 74, AdminAppKeySettingType at 75 and AdminSoftKeySettingType at 95.
            FunctionStringArray(TreeItem_PanelSetting) = CResource.GetResource("TreeItem_PanelSetting", "", "")
            FunctionStringArray(TreeItem_AppKeySetting) = CResource.GetResource("TreeItem_AppKeySetting", "", "")
            FunctionStringArray(TreeItem_SoftKeySetting) = CResource.GetResource("TreeItem_SoftKeySetting", "", "")


            FunctionStringArray(TreeItem_CommonPaperHandling) = CResource.GetResource("TreeItem_CommonPaperHandling", "", "")
            'prepercject add start 1801
            FunctionStringArray(TreeItem_BoxList) = CResource.GetResource("TreeItem_BoxList", "", "")
            'prepercject add end 1801
            'prepercject add start
            FunctionStringArray(TreeItem_AndroidPanel) = CResource.GetResource("TreeItem_AndroidPanel", "", "")
            'prepercject add end

            FunctionStringArray(TreeItem_FaxSendAuth) = CResource.GetResource("TreeItem_FaxSendAuth", "", "")

            ' The registered application entries use the keys TreeItem_AppName and
            ' TreeItem_AppList rather than names built from their constants.
            FunctionStringArray(TreeItem_RegApp) = CResource.GetResource("TreeItem_AppName", "", "")
            FunctionStringArray(TreeItem_RegApp_List) = CResource.GetResource("TreeItem_AppList", "", "")
            ' The loop fills six consecutive slots starting at TreeItem_RegApp_Group1. This relies
            ' on Group1 to Group6 sitting side by side at positions 81 to 86 of the value array;
            ' separating them would mislabel the groups. Each label is the shared TreeItem_Group
            ' text with a number appended: tmpIndex 0 gives the text followed by 1, and tmpIndex 5
            ' gives the text followed by 6.
            For tmpIndex As Integer = 0 To 5
                FunctionStringArray(TreeItem_RegApp_Group1 + tmpIndex) = CResource.GetResource("TreeItem_Group", "", "") + (tmpIndex + 1).ToString
            Next

            FunctionStringArray(TreeItem_FaxMultiLine3) = CResource.GetResource("TreeItem_FaxMultiLine3", "", "")
            FunctionStringArray(TreeItem_FaxMultiLine4) = CResource.GetResource("TreeItem_FaxMultiLine4", "", "")
            FunctionStringArray(TreeItem_ExtensionServer_Setting) = CResource.GetResource("TreeItem_ExtServerSetting", "", "")
            ' These labels come from keys unrelated to their constant names:
            ' TreeItem_ExtServerSetting above, TreeItem_AuthenticationCash here, and
            ' TreeItem_ServerDownLimit two statements down.
            FunctionStringArray(TreeItem_TempAttestation_Setting) = CResource.GetResource("TreeItem_AuthenticationCash", "", "")

            FunctionStringArray(TreeItem_ExtensionServer_Down) = CResource.GetResource("TreeItem_ServerDownLimit", "", "")

            ' The five server group labels belong with AuthServerGroupInfo through
            ' AuthSimpleServerGroupServerInfoList at positions 105 to 109. Their keys use List
            ' where the constants use InfoList.
            FunctionStringArray(TreeItem_ServerGroupInfo) = CResource.GetResource("TreeItem_ServerGroupInfo", "", "")
            FunctionStringArray(TreeItem_ICCServerGroupInfoList) = CResource.GetResource("TreeItem_ICCServerGroupList", "", "")
            FunctionStringArray(TreeItem_ICCServerGroupServerInfoList) = CResource.GetResource("TreeItem_ICCServerGroupServerList", "", "")
            FunctionStringArray(TreeItem_SimpleServerGroupInfoList) = CResource.GetResource("TreeItem_SimpleServerGroupList", "", "")
            FunctionStringArray(TreeItem_SimpleServerGroupServerInfoList) = CResource.GetResource("TreeItem_SimpleServerGroupServerList", "", "")
            ' The seven VLAN labels cover the seven VLAN entries appended at positions 110 to 116;
            ' each key here matches its constant name.
            FunctionStringArray(TreeItem_AuthInformationVLAN) = CResource.GetResource("TreeItem_AuthInformationVLAN", "", "")

            FunctionStringArray(TreeItem_UserSettingVLAN) = CResource.GetResource("TreeItem_UserSettingVLAN", "", "")
            ' AuthDeviceInfoTypeVLAN at 116 is the last slot of both arrays. A function appended
            ' to the value array needs a label assignment of its own in this block, or its slot
            ' stays Nothing.
            FunctionStringArray(TreeItem_AuthDeviceInfoVLAN) = CResource.GetResource("TreeItem_AuthDeviceInfoVLAN", "", "")

            FunctionStringArray(TreeItem_AddressInfoVLAN) = CResource.GetResource("TreeItem_AddressInfoVLAN", "", "")
            FunctionStringArray(TreeItem_AddressSettingVLAN) = CResource.GetResource("TreeItem_AddressSettingVLAN", "", "")
            FunctionStringArray(TreeItem_GroupSettingVLAN) = CResource.GetResource("TreeItem_GroupSettingVLAN", "", "")
            FunctionStringArray(TreeItem_ProgramKeySettingVLAN) = CResource.GetResource("TreeItem_ProgramKeySettingVLAN", "", "")

#End Region

#Region " 各機能のTreeNode "
            ' The node array is only sized here, so all of its slots start as Nothing. It shares
            ' the value array's index, so a node stored for a function belongs at the same
            ' position as that function's label and kind.
            ReDim FunctionNodeArray(UBound(FunctionValueArray))
#End Region

#Region " ツリーのアイコン "

            Dim filePath As String = ""
            ' One PictureBox is reused as a loader for every icon file. Only its Image property is
            ' read, and the control is not added to any form here.
            Dim ph As New PictureBox

            ' The image list is created only on the first call. Later calls keep the existing list
            ' and its size, and the loop below appends to it again.
            If IconImageLst Is Nothing Then
                IconImageLst = New ImageList
                ' Width and height both take the value of TreeItem_TimeCompensation, so icons are
                ' square. The size is set before any image is added because ImageList scales each
                ' added image to ImageSize.
                IconImageLst.ImageSize = New Size(TreeItem_TimeCompensation, TreeItem_TimeCompensation)
            End If

            ' Any exception inside the loop is caught and ignored, so loading stops at the first
            ' failure. Icons added earlier stay in the list, and later numbers are not tried.
            Try
                ' File numbers run from 1 up to the value of TreeItem_LearningTimer.
                ' myDataFolderPath is joined without a separator, so it must end with a backslash:
                ' a folder ending in a backslash with tmpIndex 3 gives that folder plus
                ' Define\IT5Ph42Plugin\Icon\ID3.png.
                For tmpIndex As Integer = 1 To TreeItem_LearningTimer
                    'PlugInPath is 絶対パスではないため変更 Start
                    filePath = myDataFolderPath & "Define\IT5Ph42Plugin\Icon\ID" + tmpIndex.ToString + ".png"
                    'PlugInPath is 絶対パスではないため変更 End
                    If System.IO.File.Exists(filePath) Then
                        ' Missing files are skipped without a placeholder, so an icon is
                        ' identified by its key, not its position. On a first call with ID1.png
                        ' absent, the image keyed "2" ends up at position 0.
                        ph.Load(filePath)
                        IconImageLst.Images.Add(tmpIndex.ToString, ph.Image)
                    End If
                Next

            Catch ex As Exception
            Finally
                ' This runs whether or not loading failed, and only drops the local reference to
                ' the loader.
                ph = Nothing
            End Try
#End Region

        End Sub

#End Region

    End Class

End Namespace
