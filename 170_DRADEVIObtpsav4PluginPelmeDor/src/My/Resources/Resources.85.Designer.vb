Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlTitle_lblTitleUser_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlTitle_lblTitleUser_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlTitle_lblUserItemCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlTitle_lblUserItemCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlTitle_lblUserItemCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlTitle_lblUserItemCount_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_btnDefaultSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_btnDefaultSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_btnDefaultSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_btnDefaultSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_btnDelete_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblDomainName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblDomainName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblDomainName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblDomainName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblList_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblList_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblList_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblList_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblNo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblNo_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblNumber_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblNumber_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblTextDefault() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblTextDefault", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblTextDefault_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblTextDefault_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_pnlButtons_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_pnlButtons_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_pnlButtons_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FADDomain_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_lblEndIPComment() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_lblEndIPComment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_lblFromIPv4_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_lblFromIPv4_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_lblStartIPComment() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_lblStartIPComment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_lblToIPv4_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_lblToIPv4_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_pnlButtons_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_pnlButtons_No_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_pnlButtons_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_pnlButtons_No_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_pnlButtons_No_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_pnlButtons_No_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_pnlButtons_No_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FIpFilteringEdit_pnlButtons_No_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FSelectAuthServer_btnSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FSelectAuthServer_btnSelect", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FSelectAuthServer_pnlButtons_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FSelectAuthServer_pnlButtons_No_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FSelectAuthServer_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FSelectAuthServer_pnlButtons_No_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FSelectAuthServer_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_AuthSetting_UserControl_FSelectAuthServer_pnlButtons_No_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_BoxInfo_MfpBoxInfo_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_BoxInfo_MfpBoxInfo_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlTitle_lblBoxItemCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlTitle_lblBoxItemCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlTitle_lblBoxItemCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlTitle_lblBoxItemCount_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlTitle_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlTitle_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlTitle_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_BoxInfo_MfpBoxInfo_pnlTitle_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_BoxInfo_MfpBoxList_pnlTitle_lblBoxItemCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_BoxInfo_MfpBoxList_pnlTitle_lblBoxItemCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_BoxInfo_MfpBoxList_pnlTitle_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_BoxInfo_MfpBoxList_pnlTitle_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpCounterInfo_grpCounterInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpCounterInfo_grpCounterInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpCounterInfo_lblCounterInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpCounterInfo_lblCounterInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpCounterInfo_lblCounterInfo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpCounterInfo_lblCounterInfo_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_grpDeviceStatus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_grpDeviceStatus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_pnlTop_grpDeviceManagementInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_pnlTop_grpDeviceManagementInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_pnlTop_grpLastAccessDate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_pnlTop_grpLastAccessDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_pnlTop_lblDeviceInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_pnlTop_lblDeviceInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_pnlTop_lblDeviceInfo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpDeviceInfo_pnlTop_lblDeviceInfo_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpSystemInfo_grpFirmwareVersion() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpSystemInfo_grpFirmwareVersion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpSystemInfo_pnlTop_grpDeviceOption() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpSystemInfo_pnlTop_grpDeviceOption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpSystemInfo_pnlTop_lblSystemInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpSystemInfo_pnlTop_lblSystemInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpSystemInfo_pnlTop_lblSystemInfo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpSystemInfo_pnlTop_lblSystemInfo_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpSystemInOutDevInfo_grpOutputFunction() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpSystemInOutDevInfo_grpOutputFunction", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpSystemInOutDevInfo_pnlTop_grpTrayUnit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpSystemInOutDevInfo_pnlTop_grpTrayUnit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpSystemInOutDevInfo_pnlTop_lblSystemInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_MdiChild_DeviceInfo_MfpSystemInOutDevInfo_pnlTop_lblSystemInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Group_FDispCombiError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Group_FDispCombiError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Group_FDispCombiError_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Group_FDispCombiError_pnlButtons_No_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Group_FDispCombiError_pnlMain_pnlSpread_lblColumnBox() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Group_FDispCombiError_pnlMain_pnlSpread_lblColumnBox", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Group_FDispCombiError_pnlMain_pnlSpread_lblColumnEmail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Group_FDispCombiError_pnlMain_pnlSpread_lblColumnEmail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Group_FDispCombiError_pnlMain_pnlSpread_lblColumnFax() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Group_FDispCombiError_pnlMain_pnlSpread_lblColumnFax", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
