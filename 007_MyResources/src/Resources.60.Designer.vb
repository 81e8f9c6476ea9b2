Namespace My.Resources

    Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpDomainFilterSetting_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Sm" & _
                        "tpSetting_FSmtpDomainFilterSetting_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpDomainFilterSetting_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Sm" & _
                        "tpSetting_FSmtpDomainFilterSetting_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpDomainFilterSetting_chkEnableDomainFilter_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Sm" & _
                        "tpSetting_FSmtpDomainFilterSetting_chkEnableDomainFilter_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpDomainFilterSetting_chkEnableDomainFilter_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Sm" & _
                        "tpSetting_FSmtpDomainFilterSetting_chkEnableDomainFilter_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpDomainFilterSetting_lblDomain_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Sm" & _
                        "tpSetting_FSmtpDomainFilterSetting_lblDomain_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpDomainFilterSetting_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Sm" & _
                        "tpSetting_FSmtpDomainFilterSetting_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpDomainFilterSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Sm" & _
                        "tpSetting_FSmtpDomainFilterSetting_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpDomainFilterSetting_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Sm" & _
                        "tpSetting_FSmtpDomainFilterSetting_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpDomainFilterSetting_Rejection() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Sm" & _
                        "tpSetting_FSmtpDomainFilterSetting_Rejection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpDomainFilterSetting_txtDomain_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Sm" & _
                        "tpSetting_FSmtpDomainFilterSetting_txtDomain_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Template_FList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Te" & _
                        "mplate_FList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Template_FList_lblExplain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Te" & _
                        "mplate_FList_lblExplain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Template_FList_lblExplain_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Te" & _
                        "mplate_FList_lblExplain_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Template_FList_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Te" & _
                        "mplate_FList_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Template_FList_pnlButtons_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Te" & _
                        "mplate_FList_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Template_FList_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Te" & _
                        "mplate_FList_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Template_FList_pnlButtons_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Te" & _
                        "mplate_FList_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Template_FList_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Te" & _
                        "mplate_FList_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Template_FList_pnlButtons_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Te" & _
                        "mplate_FList_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Template_FNameSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Te" & _
                        "mplate_FNameSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Template_FNameSetting_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Te" & _
                        "mplate_FNameSetting_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Template_FNameSetting_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Te" & _
                        "mplate_FNameSetting_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Template_FNameSetting_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Te" & _
                        "mplate_FNameSetting_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Template_FNameSetting_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Te" & _
                        "mplate_FNameSetting_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Template_FNameSetting_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Te" & _
                        "mplate_FNameSetting_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Template_FNameSetting_lblQueryString_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Te" & _
                        "mplate_FNameSetting_lblQueryString_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Template_FNameSetting_lblQueryString_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Te" & _
                        "mplate_FNameSetting_lblQueryString_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Template_FNameSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Te" & _
                        "mplate_FNameSetting_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Template_FNameSetting_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Te" & _
                        "mplate_FNameSetting_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_MenuItem_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_MenuItem_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlButton_btnOff_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_pnlButton_btnOff_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlButton_btnOff_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_pnlButton_btnOff_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlButton_btnOn_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_pnlButton_btnOn_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlButton_btnOn_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_pnlButton_btnOn_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlButton_lblFilter_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_pnlButton_lblFilter_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlButton_lblFilter_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_pnlButton_lblFilter_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlMonthSetting_lblMonthTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_pnlMonthSetting_lblMonthTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlMonthSetting_lblMonthTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_pnlMonthSetting_lblMonthTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlMonthSetting_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_pnlMonthSetting_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlMonthSetting_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_pnlMonthSetting_lblSep_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlTitle_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_pnlTitle_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlTitle_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpRunSetting_pnlTitle_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpSleepSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpSleepSetting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpSleepSetting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_txtData_lblSupplement_To" & _
                        "olTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSavePowerKey_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpSleepSetting_pnlDetail_grpSetting_ctlSavePowerKey_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSavePowerKey_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpSleepSetting_pnlDetail_grpSetting_ctlSavePowerKey_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSavePowerKey_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage" & _
                        "_MfpSleepSetting_pnlDetail_grpSetting_ctlSavePowerKey_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
