Namespace My.Resources

    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_lblOnTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_lblOnTim" & _
                        "e_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_lblOnTime_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_lblOnTim" & _
                        "e_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_numOffTime_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_numOffTi" & _
                        "me_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_numOffTime_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_numOffTi" & _
                        "me_lblSep_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_numOnTime_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_numOnTim" & _
                        "e_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_numOnTime_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_ctlTimeRange_numOnTim" & _
                        "e_lblSep_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblOffTime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblOffTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblOffTime_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblOffTime_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblOnTime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblOnTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblOnTime_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblOnTime_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblWeekDay() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblWeekDay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblWeekDay_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSat_lblWeekDay_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_lblOffTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_lblOffTi" & _
                        "me_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_lblOffTime_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_lblOffTi" & _
                        "me_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_lblOnTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_lblOnTim" & _
                        "e_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_lblOnTime_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_lblOnTim" & _
                        "e_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_numOffTime_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_numOffTi" & _
                        "me_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_numOffTime_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_numOffTi" & _
                        "me_lblSep_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_numOnTime_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_numOnTim" & _
                        "e_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_numOnTime_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_numOnTim" & _
                        "e_lblSep_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOffTime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOffTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOffTime_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOffTime_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOnTime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOnTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOnTime_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOnTime_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblWeekDay() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblWeekDay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblWeekDay_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblWeekDay_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lblOffTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lblOffTi" & _
                        "me_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lblOffTime_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lblOffTi" & _
                        "me_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lblOnTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lblOnTim" & _
                        "e_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lblOnTime_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lblOnTim" & _
                        "e_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_numOffTime_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_numOffTi" & _
                        "me_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_numOffTime_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_numOffTi" & _
                        "me_lblSep_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_numOnTime_lblSep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_numOnTim" & _
                        "e_lblSep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_numOnTime_lblSep_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_numOnTim" & _
                        "e_lblSep_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblOffTime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblOffTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblOffTime_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblOffTime_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblOnTime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblOnTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblOnTime_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblOnTime_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblWeekDay() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblWeekDay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblWeekDay_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblWeekDay_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_PowerManage_Mfp" & _
                        "WeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_chkData_Acs", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
