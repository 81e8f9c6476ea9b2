Namespace My.Resources

    Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_grpFTP_chkFtpPASV_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_" &
                        "grpFTP_chkFtpPASV_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_grpFTP_chkFtpProxy_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_" &
                        "grpFTP_chkFtpProxy_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_grpFTP_chkFtpProxy_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_" &
                        "grpFTP_chkFtpProxy_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_grpWebDAV() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_" &
                        "grpWebDAV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_grpWebDAV_chkWebDAVProxy_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_" &
                        "grpWebDAV_chkWebDAVProxy_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_grpWebDAV_chkWebDAVProxy_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_" &
                        "grpWebDAV_chkWebDAVProxy_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_grpWebDAV_chkWebDAVSsl_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_" &
                        "grpWebDAV_chkWebDAVSsl_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_grpWebDAV_chkWebDAVSsl_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_" &
                        "grpWebDAV_chkWebDAVSsl_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_pnlButtons_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_" &
                        "pnlButtons_No_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_pnlButtons_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_" &
                        "pnlButtons_No_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_" &
                        "pnlButtons_No_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_pnlButtons_No_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_" &
                        "pnlButtons_No_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_" &
                        "pnlButtons_No_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_pnlButtons_No_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_Controls_FFileImportOptionSetting_" &
                        "pnlButtons_No_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_10() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_5_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_5_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_5_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_5_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_5_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_5_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_7() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_8() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_3_8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_4_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_4_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_4_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_4_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_4_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_4_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_4_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_4_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_4_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_4_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_7() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_8() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_9() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_0_9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_10() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_11() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_12() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_12_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_12_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_12_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_12_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_13() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_13_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_13_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_13_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_13_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_14() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_14_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_14_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_14_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_14_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_14_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_14_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_14_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_14_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_14_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_14_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_15() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_15_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_15_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_7() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_8() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_9() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_MenuItem_1_9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_pnlButton_btnCancel_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_pnlButton_btnCancel_AcsD" &
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_pnlButton_btnCancel_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_pnlButton_btnCancel_AcsD" &
                        "_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_pnlButton_btnLoad_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_pnlButton_btnLoad_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_pnlButton_btnLoad_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_pnlButton_btnLoad_AcsD_" &
                        "ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_pnlButton_btnWrite_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_pnlButton_btnWrite_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_pnlButton_btnWrite_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_pnlButton_btnWrite_AcsD_" &
                        "ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_pnlButton_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_FDeviceView_pnlButton_lnkHelp", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
