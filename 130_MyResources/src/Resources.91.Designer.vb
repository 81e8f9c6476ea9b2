Namespace My.Resources

    Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlButtons_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEd"& _ 
                        "itNTLMv2_pnlButtons_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEd"& _ 
                        "itNTLMv2_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlButtons_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEd"& _ 
                        "itNTLMv2_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlMain_grpInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEd"& _ 
                        "itNTLMv2_pnlMain_grpInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlMain_grpInfo_lblDomain_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEd"& _ 
                        "itNTLMv2_pnlMain_grpInfo_lblDomain_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlMain_grpInfo_txtDomain_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEd"& _ 
                        "itNTLMv2_pnlMain_grpInfo_txtDomain_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlMain_lblMailNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEd"& _ 
                        "itNTLMv2_pnlMain_lblMailNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlMain_lblNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEd"& _ 
                        "itNTLMv2_pnlMain_lblNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlMain_lblServerName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEd"& _ 
                        "itNTLMv2_pnlMain_lblServerName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlMain_txtServerName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FEd"& _ 
                        "itNTLMv2_pnlMain_txtServerName_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSelectMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSel"& _ 
                        "ectMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSelectMode_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSel"& _ 
                        "ectMode_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSelectMode_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSel"& _ 
                        "ectMode_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSelectMode_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSel"& _ 
                        "ectMode_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSelectMode_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSel"& _ 
                        "ectMode_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSelectMode_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSel"& _ 
                        "ectMode_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSelectMode_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSel"& _ 
                        "ectMode_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoAD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSel"& _ 
                        "ectMode_rdoAD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoAD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSel"& _ 
                        "ectMode_rdoAD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoLdap() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSel"& _ 
                        "ectMode_rdoLdap", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoLdap_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSel"& _ 
                        "ectMode_rdoLdap_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoNds() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSel"& _ 
                        "ectMode_rdoNds", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoNds_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSel"& _ 
                        "ectMode_rdoNds_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoNdsTcpip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSel"& _ 
                        "ectMode_rdoNdsTcpip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoSmb() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSel"& _ 
                        "ectMode_rdoSmb", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoSmb_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSel"& _ 
                        "ectMode_rdoSmb_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoSmb2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSel"& _ 
                        "ectMode_rdoSmb2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSelectMode_rdoSmb2_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_AuthServer_FSel"& _ 
                        "ectMode_rdoSmb2_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterClear() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterCl"& _ 
                        "ear", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterClear_grpClearTarget() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterCl"& _ 
                        "ear_grpClearTarget", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterClear_grpClearTarget_rdoAllClear_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterCl"& _ 
                        "ear_grpClearTarget_rdoAllClear_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterClear_grpClearTarget_rdoAllClear_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterCl"& _ 
                        "ear_grpClearTarget_rdoAllClear_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterClear_grpClearTarget_rdoSelectClear_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterCl"& _ 
                        "ear_grpClearTarget_rdoSelectClear_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterClear_grpClearTarget_rdoSelectClear_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterCl"& _ 
                        "ear_grpClearTarget_rdoSelectClear_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterClear_lblCounterClear() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterCl"& _ 
                        "ear_lblCounterClear", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterClear_lblCounterClear_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterCl"& _ 
                        "ear_lblCounterClear_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterClear_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterCl"& _ 
                        "ear_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterClear_pnlButtons_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterCl"& _ 
                        "ear_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterClear_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterCl"& _ 
                        "ear_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterClear_pnlButtons_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterCl"& _ 
                        "ear_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterClear_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterCl"& _ 
                        "ear_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterClear_pnlButtons_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterCl"& _ 
                        "ear_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_chkForceUpdateSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_chkForceUpdateSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_chkForceUpdateSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_chkForceUpdateSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpAddValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_chkLimitBw_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpAddValue_chkLimitBw_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_chkLimitBw_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpAddValue_chkLimitBw_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_chkLimitColor_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpAddValue_chkLimitColor_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_chkLimitColor_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpAddValue_chkLimitColor_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_chkLimitTotal_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpAddValue_chkLimitTotal_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_chkLimitTotal_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpAddValue_chkLimitTotal_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_lblLimitBwMaxLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpAddValue_lblLimitBwMaxLength", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_lblLimitBwMaxLength_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpAddValue_lblLimitBwMaxLength_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_lblLimitColorMaxLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpAddValue_lblLimitColorMaxLength", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_lblLimitColorMaxLength_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpAddValue_lblLimitColorMaxLength_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_lblLimitTotalMaxLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpAddValue_lblLimitTotalMaxLength", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpAddValue_lblLimitTotalMaxLength_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpAddValue_lblLimitTotalMaxLength_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpLmtTarget_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpLmtTarget_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpLmtTarget_No_rdoAllLimit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpLmtTarget_No_rdoAllLimit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpLmtTarget_No_rdoAllLimit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpLmtTarget_No_rdoAllLimit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpLmtTarget_No_rdoSelectLimit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpLmtTarget_No_rdoSelectLimit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpLmtTarget_No_rdoSelectLimit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpLmtTarget_No_rdoSelectLimit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpSetMethod() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpSetMethod", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpSetMethod_rdoAddToCounter_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpSetMethod_rdoAddToCounter_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpSetMethod_rdoAddToCounter_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpSetMethod_rdoAddToCounter_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLimit_grpSetMethod_rdoAddToLimit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_Setting_Authentication_Track_FCounterLi"& _ 
                        "mit_grpSetMethod_rdoAddToLimit_Acs", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
