Namespace My.Resources

    Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlTitle_lblTitleUser_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpUserSettin" & _
                        "g_pnlTitle_lblTitleUser_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlTitle_lblUserItemCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpUserSettin" & _
                        "g_pnlTitle_lblUserItemCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlTitle_lblUserItemCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpUserSettin" & _
                        "g_pnlTitle_lblUserItemCount_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_btnDefaultSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_btnDefaultSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_btnDefaultSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_btnDefaultSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_btnDelete_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblDomainName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_lblDomainName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblDomainName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_lblDomainName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblList_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_lblList_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblList_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_lblList_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_lblNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblNo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_lblNo_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_lblNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblNumber_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_lblNumber_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblTextDefault() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_lblTextDefault", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblTextDefault_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_lblTextDefault_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_pnlButtons_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_pnlButtons_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_pnlButtons_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FA" & _
                        "DDomain_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIp" & _
                        "FilteringEdit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_lblEndIPComment() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIp" & _
                        "FilteringEdit_lblEndIPComment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_lblFromIPv4_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIp" & _
                        "FilteringEdit_lblFromIPv4_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_lblStartIPComment() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIp" & _
                        "FilteringEdit_lblStartIPComment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_lblToIPv4_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIp" & _
                        "FilteringEdit_lblToIPv4_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_pnlButtons_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIp" & _
                        "FilteringEdit_pnlButtons_No_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_pnlButtons_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIp" & _
                        "FilteringEdit_pnlButtons_No_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIp" & _
                        "FilteringEdit_pnlButtons_No_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_pnlButtons_No_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIp" & _
                        "FilteringEdit_pnlButtons_No_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FIp" & _
                        "FilteringEdit_pnlButtons_No_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FSelectAuthServer_btnSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FSe" & _
                        "lectAuthServer_btnSelect", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FSelectAuthServer_pnlButtons_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FSe" & _
                        "lectAuthServer_pnlButtons_No_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FSelectAuthServer_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FSe" & _
                        "lectAuthServer_pnlButtons_No_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FSelectAuthServer_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_UserControl_FSe" & _
                        "lectAuthServer_pnlButtons_No_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_BoxInfo_MfpBoxInfo_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_BoxInfo_MfpBoxInfo_lblTitl" & _
                        "e_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlMode_" & _
                        "lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlTitle_lblBoxItemCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlTitle" & _
                        "_lblBoxItemCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlTitle_lblBoxItemCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlTitle" & _
                        "_lblBoxItemCount_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlTitle_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlTitle" & _
                        "_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlTitle_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlTitle" & _
                        "_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_BoxInfo_MfpBoxList_pnlTitle_lblBoxItemCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_BoxInfo_MfpBoxList_pnlTitle" & _
                        "_lblBoxItemCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_BoxInfo_MfpBoxList_pnlTitle_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_BoxInfo_MfpBoxList_pnlTitle" & _
                        "_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpCounterInfo_grpCounterInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpCounterInfo_g" & _
                        "rpCounterInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpCounterInfo_lblCounterInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpCounterInfo_l" & _
                        "blCounterInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpCounterInfo_lblCounterInfo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpCounterInfo_l" & _
                        "blCounterInfo_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_grpDeviceStatus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_gr" & _
                        "pDeviceStatus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_pnlTop_grpDeviceManagementInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_pn" & _
                        "lTop_grpDeviceManagementInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_pnlTop_grpLastAccessDate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_pn" & _
                        "lTop_grpLastAccessDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_pnlTop_lblDeviceInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_pn" & _
                        "lTop_lblDeviceInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_pnlTop_lblDeviceInfo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_pn" & _
                        "lTop_lblDeviceInfo_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpSystemInfo_grpFirmwareVersion() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpSystemInfo_gr" & _
                        "pFirmwareVersion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpSystemInfo_pnlTop_grpDeviceOption() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpSystemInfo_pn" & _
                        "lTop_grpDeviceOption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpSystemInfo_pnlTop_lblSystemInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpSystemInfo_pn" & _
                        "lTop_lblSystemInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpSystemInfo_pnlTop_lblSystemInfo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpSystemInfo_pn" & _
                        "lTop_lblSystemInfo_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpSystemInOutDevInfo_grpOutputFunction() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpSystemInOutDe" & _
                        "vInfo_grpOutputFunction", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpSystemInOutDevInfo_pnlTop_grpTrayUnit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpSystemInOutDe" & _
                        "vInfo_pnlTop_grpTrayUnit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpSystemInOutDevInfo_pnlTop_lblSystemInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_DeviceInfo_MfpSystemInOutDe" & _
                        "vInfo_pnlTop_lblSystemInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Setting_Address_Group_FDispCombiError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Setting_Address_Group_FDispCombiErro" & _
                        "r", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Setting_Address_Group_FDispCombiError_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Setting_Address_Group_FDispCombiErro" & _
                        "r_pnlButtons_No_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Setting_Address_Group_FDispCombiError_pnlMain_pnlSpread_lblColumnBox() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Setting_Address_Group_FDispCombiErro" & _
                        "r_pnlMain_pnlSpread_lblColumnBox", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Setting_Address_Group_FDispCombiError_pnlMain_pnlSpread_lblColumnEmail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Setting_Address_Group_FDispCombiErro" & _
                        "r_pnlMain_pnlSpread_lblColumnEmail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Setting_Address_Group_FDispCombiError_pnlMain_pnlSpread_lblColumnFax() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Setting_Address_Group_FDispCombiErro" & _
                        "r_pnlMain_pnlSpread_lblColumnFax", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
