Namespace My.Resources

    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerOverTimePassword_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerOverTimePassword_lbl"& _ 
                        "Title_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerOverTimePassword_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerOverTimePassword_txt"& _ 
                        "Data_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerOverTimePassword_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerOverTimePassword_txt"& _ 
                        "Data_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_chkData_Acs_ToolT"& _ 
                        "ip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_lblOffTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_lbl"& _ 
                        "OffTime_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_lblOffTime_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_lbl"& _ 
                        "OffTime_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_lblOnTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_lbl"& _ 
                        "OnTime_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_lblOnTime_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_lbl"& _ 
                        "OnTime_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_numOffTime_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_num"& _ 
                        "OffTime_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_numOffTime_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_num"& _ 
                        "OffTime_lblSep_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_numOnTime_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_num"& _ 
                        "OnTime_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_numOnTime_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_num"& _ 
                        "OnTime_lblSep_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblOffTime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblOffTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblOffTime_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblOffTime_ToolT"& _ 
                        "ip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblOnTime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblOnTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblOnTime_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblOnTime_ToolTi"& _ 
                        "p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblWeekDay() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblWeekDay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblWeekDay_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblWeekDay_ToolT"& _ 
                        "ip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_chkData_Acs_ToolT"& _ 
                        "ip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_lblOffTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_lbl"& _ 
                        "OffTime_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_lblOffTime_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_lbl"& _ 
                        "OffTime_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_lblOnTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_lbl"& _ 
                        "OnTime_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_lblOnTime_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_lbl"& _ 
                        "OnTime_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_numOffTime_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_num"& _ 
                        "OffTime_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_numOffTime_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_num"& _ 
                        "OffTime_lblSep_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_numOnTime_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_num"& _ 
                        "OnTime_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_numOnTime_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_num"& _ 
                        "OnTime_lblSep_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOffTime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOffTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOffTime_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOffTime_ToolT"& _ 
                        "ip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOnTime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOnTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOnTime_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOnTime_ToolTi"& _ 
                        "p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblWeekDay() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblWeekDay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblWeekDay_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblWeekDay_ToolT"& _ 
                        "ip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_chkData_Acs_Tool"& _ 
                        "Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lblOffTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lbl"& _ 
                        "OffTime_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lblOffTime_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lbl"& _ 
                        "OffTime_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lblOnTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lbl"& _ 
                        "OnTime_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lblOnTime_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lbl"& _ 
                        "OnTime_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_numOffTime_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_num"& _ 
                        "OffTime_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_numOffTime_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_num"& _ 
                        "OffTime_lblSep_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_numOnTime_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_num"& _ 
                        "OnTime_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_numOnTime_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_PowerMana"& _ 
                        "ge_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_num"& _ 
                        "OnTime_lblSep_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
