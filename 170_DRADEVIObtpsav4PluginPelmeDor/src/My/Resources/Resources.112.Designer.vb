Namespace My.Resources
Partial Friend Module Resources

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlMain_grpInfo_txtDomain_lblSupplement() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FEditN" &
                                             "TLMv2_pnlMain_grpInfo_txtDomain_lblSupplement", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlMain_lblMailNo() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FEditN" &
                                             "TLMv2_pnlMain_lblMailNo", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlMain_lblNumber() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FEditN" &
                                             "TLMv2_pnlMain_lblNumber", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlMain_lblServerName_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FEditN" &
                                             "TLMv2_pnlMain_lblServerName_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlMain_txtServerName_lblSupplement() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FEditN" &
                                             "TLMv2_pnlMain_txtServerName_lblSupplement", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelectMode() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelect" &
                                             "Mode", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelectMode_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelect" &
                                             "Mode_btnCancel", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelectMode_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelect" &
                                             "Mode_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelectMode_btnOK() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelect" &
                                             "Mode_btnOK", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelectMode_btnOK_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelect" &
                                             "Mode_btnOK_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelectMode_lnkHelp() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelect" &
                                             "Mode_lnkHelp", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelectMode_lnkHelp_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelect" &
                                             "Mode_lnkHelp_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoAD() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelect" &
                                             "Mode_rdoAD", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoAD_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelect" &
                                             "Mode_rdoAD_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoLdap() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelect" &
                                             "Mode_rdoLdap", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoLdap_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelect" &
                                             "Mode_rdoLdap_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoNds() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelect" &
                                             "Mode_rdoNds", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoNds_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelect" &
                                             "Mode_rdoNds_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoNdsTcpip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelect" &
                                             "Mode_rdoNdsTcpip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoSmb() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelect" &
                                             "Mode_rdoSmb", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoSmb_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelect" &
                                             "Mode_rdoSmb_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoSmb2() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelect" &
                                             "Mode_rdoSmb2", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoSmb2_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_AuthServer_FSelect" &
                                             "Mode_rdoSmb2_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_grpClearTarget() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_" &
                                             "grpClearTarget", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_grpClearTarget_rdoAllClear_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_" &
                                             "grpClearTarget_rdoAllClear_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_grpClearTarget_rdoAllClear_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_" &
                                             "grpClearTarget_rdoAllClear_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_grpClearTarget_rdoSelectClear_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_" &
                                             "grpClearTarget_rdoSelectClear_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_grpClearTarget_rdoSelectClear_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_" &
                                             "grpClearTarget_rdoSelectClear_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_lblCounterClear() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_" &
                                             "lblCounterClear", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_lblCounterClear_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_" &
                                             "lblCounterClear_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_pnlButtons_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_" &
                                             "pnlButtons_btnCancel", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_pnlButtons_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_" &
                                             "pnlButtons_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_pnlButtons_btnOK() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_" &
                                             "pnlButtons_btnOK", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_pnlButtons_btnOK_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_" &
                                             "pnlButtons_btnOK_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_pnlButtons_lnkHelp() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_" &
                                             "pnlButtons_lnkHelp", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_pnlButtons_lnkHelp_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterClear_" &
                                             "pnlButtons_lnkHelp_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_chkForceUpdateSetting_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "chkForceUpdateSetting_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_chkForceUpdateSetting_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "chkForceUpdateSetting_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpAddValue", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_chkLimitBw_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpAddValue_chkLimitBw_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_chkLimitBw_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpAddValue_chkLimitBw_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_chkLimitColor_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpAddValue_chkLimitColor_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_chkLimitColor_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpAddValue_chkLimitColor_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_chkLimitTotal_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpAddValue_chkLimitTotal_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_chkLimitTotal_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpAddValue_chkLimitTotal_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_lblLimitBwMaxLength() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpAddValue_lblLimitBwMaxLength", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_lblLimitBwMaxLength_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpAddValue_lblLimitBwMaxLength_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_lblLimitColorMaxLength() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpAddValue_lblLimitColorMaxLength", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_lblLimitColorMaxLength_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpAddValue_lblLimitColorMaxLength_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_lblLimitTotalMaxLength() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpAddValue_lblLimitTotalMaxLength", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_lblLimitTotalMaxLength_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpAddValue_lblLimitTotalMaxLength_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpLmtTarget_No() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpLmtTarget_No", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpLmtTarget_No_rdoAllLimit_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpLmtTarget_No_rdoAllLimit_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpLmtTarget_No_rdoAllLimit_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpLmtTarget_No_rdoAllLimit_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpLmtTarget_No_rdoSelectLimit_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpLmtTarget_No_rdoSelectLimit_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpLmtTarget_No_rdoSelectLimit_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpLmtTarget_No_rdoSelectLimit_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpSetMethod() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpSetMethod", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpSetMethod_rdoAddToCounter_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpSetMethod_rdoAddToCounter_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpSetMethod_rdoAddToCounter_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpSetMethod_rdoAddToCounter_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpSetMethod_rdoAddToLimit_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpSetMethod_rdoAddToLimit_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_grpSetMethod_rdoAddToLimit_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "grpSetMethod_rdoAddToLimit_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_lblCntLmtSetting_No() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "lblCntLmtSetting_No", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_lblCntLmtSetting_No_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "lblCntLmtSetting_No_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_pnlButtons_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "pnlButtons_btnCancel", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_pnlButtons_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Authentication_Track_FCounterLimit_" &
                                             "pnlButtons_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property

End Module
End Namespace
