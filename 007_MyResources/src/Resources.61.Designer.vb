Namespace My.Resources

    Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSet" & _
                        "ting_pnlDetail_grpSetting_ctlSleepMode_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSet" & _
                        "ting_pnlDetail_grpSetting_ctlSleepMode_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSet" & _
                        "ting_pnlDetail_grpSetting_ctlSleepMode_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSet" & _
                        "ting_pnlDetail_grpSetting_ctlSleepMode_lblTitleName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_lblTitleName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSet" & _
                        "ting_pnlDetail_grpSetting_ctlSleepMode_lblTitleName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_txtItem_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSet" & _
                        "ting_pnlDetail_grpSetting_ctlSleepMode_txtItem_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_grpSetting_ctlSleepMode_txtItem_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSet" & _
                        "ting_pnlDetail_grpSetting_ctlSleepMode_txtItem_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetti" & _
                        "ng_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetti" & _
                        "ng_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetti" & _
                        "ng_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetting_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpSleepSetti" & _
                        "ng_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerEnable_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_lblOffTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_lblOffTime_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_lblOffTime_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_lblOffTime_Acs_To" & _
                        "olTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_lblOnTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_lblOnTime_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_lblOnTime_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_lblOnTime_Acs_ToolT" & _
                        "ip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_numOffTime_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_numOffTime_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_numOffTime_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_numOffTime_lblSep_" & _
                        "ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_numOnTime_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_numOnTime_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_numOnTime_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_ctlTimeRange_numOnTime_lblSep_T" & _
                        "oolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblOffTime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblOffTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblOffTime_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblOffTime_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblOnTime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblOnTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblOnTime_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblOnTime_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblWeekDay() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblWeekDay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblWeekDay_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerFri_lblWeekDay_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange_lblOffTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange_lblOffTim" & _
                        "e_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange_lblOffTime_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange_lblOffTim" & _
                        "e_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange_lblOnTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange_lblOnTime" & _
                        "_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange_lblOnTime_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange_lblOnTime" & _
                        "_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange_numOffTime_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange_numOffTim" & _
                        "e_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange_numOffTime_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange_numOffTim" & _
                        "e_lblSep_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange_numOnTime_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange_numOnTime" & _
                        "_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange_numOnTime_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_ctlTimeRange_numOnTime" & _
                        "_lblSep_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_lblOffTime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_lblOffTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_lblOffTime_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_lblOffTime_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_lblOnTime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_lblOnTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_lblOnTime_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerLunchTimeOff_lblOnTime_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerMon_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTime" & _
                        "rSetting_pnlDetail_grpSetting_ctlWeeklyTimerMon_chkData_Acs", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
