Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_Network_Template_FNameSetting_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_Network_Template_F" & _
                        "NameSetting_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_Network_Template_FNameSetting_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_Network_Template_F" & _
                        "NameSetting_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_Network_Template_FNameSetting_lblQueryString_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_Network_Template_F" & _
                        "NameSetting_lblQueryString_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_Network_Template_FNameSetting_lblQueryString_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_Network_Template_F" & _
                        "NameSetting_lblQueryString_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_Network_Template_FNameSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_Network_Template_F" & _
                        "NameSetting_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_Network_Template_FNameSetting_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_Network_Template_F" & _
                        "NameSetting_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_MenuItem_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_MenuItem_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlButton_btnOff_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_pnlButton_btnOff_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlButton_btnOff_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_pnlButton_btnOff_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlButton_btnOn_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_pnlButton_btnOn_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlButton_btnOn_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_pnlButton_btnOn_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlButton_lblFilter_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_pnlButton_lblFilter_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlButton_lblFilter_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_pnlButton_lblFilter_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlMonthSetting_lblMonthTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_pnlMonthSetting_lblMonthTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlMonthSetting_lblMonthTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_pnlMonthSetting_lblMonthTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlMonthSetting_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_pnlMonthSetting_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlMonthSetting_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_pnlMonthSetting_lblSep_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlTitle_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_pnlTitle_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSetting_pnlTitle_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpRunSe" & _
                        "tting_pnlTitle_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_grpSetting_ctlLowPowerValue_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_grpSetting_ctlLowPowerValue_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_grpSetting_ctlLowPowerValue_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_grpSetting_ctlLowPowerValue_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_grpSetting_ctlLowPowerValue_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_grpSetting_ctlLowPowerValue_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlLowPowerValue_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_grpSetting_ctlLowPowerValue_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSavePowerKey_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_grpSetting_ctlSavePowerKey_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSavePowerKey_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_grpSetting_ctlSavePowerKey_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSavePowerKey_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_grpSetting_ctlSavePowerKey_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_grpSetting_ctlSleepMode_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_grpSetting_ctlSleepMode_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_grpSetting_ctlSleepMode_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_grpSetting_ctlSleepMode_lblTitleName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_lblTitleName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_grpSetting_ctlSleepMode_lblTitleName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_txtItem_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_grpSetting_ctlSleepMode_txtItem_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_txtItem_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_grpSetting_ctlSleepMode_txtItem_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleep" & _
                        "Setting_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeekl" & _
                        "yTimerSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeekl" & _
                        "yTimerSetting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeekl" & _
                        "yTimerSetting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeekl" & _
                        "yTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeekl" & _
                        "yTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeekl" & _
                        "yTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeekl" & _
                        "yTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_chkData_Acs", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
