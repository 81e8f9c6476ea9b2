Option Strict On
Option Explicit On

Namespace My.Resources

    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_chkForceUpdateSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_" & _
                        "FCounterLimit_chkForceUpdateSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitBw_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_" & _
                        "FCounterLimit_grpAddValue_chkLimitBw_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitBw_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_" & _
                        "FCounterLimit_grpAddValue_chkLimitBw_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitColor_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_" & _
                        "FCounterLimit_grpAddValue_chkLimitColor_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitColor_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_" & _
                        "FCounterLimit_grpAddValue_chkLimitColor_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitTotal_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_" & _
                        "FCounterLimit_grpAddValue_chkLimitTotal_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitTotal_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_" & _
                        "FCounterLimit_grpAddValue_chkLimitTotal_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitBwMaxLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_" & _
                        "FCounterLimit_grpAddValue_lblLimitBwMaxLength", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitBwMaxLength_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_" & _
                        "FCounterLimit_grpAddValue_lblLimitBwMaxLength_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitColorMaxLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_" & _
                        "FCounterLimit_grpAddValue_lblLimitColorMaxLength", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitColorMaxLength_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_" & _
                        "FCounterLimit_grpAddValue_lblLimitColorMaxLength_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitTotalMaxLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_" & _
                        "FCounterLimit_grpAddValue_lblLimitTotalMaxLength", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_lblLimitTotalMaxLength_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_" & _
                        "FCounterLimit_grpAddValue_lblLimitTotalMaxLength_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FC" & _
                        "ounterLimit_grpLmtTarget_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No_rdoAllLimit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_F" & _
                        "CounterLimit_grpLmtTarget_No_rdoAllLimit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No_rdoAllLimit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_F" & _
                        "CounterLimit_grpLmtTarget_No_rdoAllLimit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No_rdoSelectLimit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_F" & _
                        "CounterLimit_grpLmtTarget_No_rdoSelectLimit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpLmtTarget_No_rdoSelectLimit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_F" & _
                        "CounterLimit_grpLmtTarget_No_rdoSelectLimit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FC" & _
                        "ounterLimit_grpSetMethod", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToCounter_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FC" & _
                        "ounterLimit_grpSetMethod_rdoAddToCounter_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToCounter_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FC" & _
                        "ounterLimit_grpSetMethod_rdoAddToCounter_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToLimit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FC" & _
                        "ounterLimit_grpSetMethod_rdoAddToLimit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpSetMethod_rdoAddToLimit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FC" & _
                        "ounterLimit_grpSetMethod_rdoAddToLimit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_lblCntLmtSetting_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FC" & _
                        "ounterLimit_lblCntLmtSetting_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_lblCntLmtSetting_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FC" & _
                        "ounterLimit_lblCntLmtSetting_No_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FC" & _
                        "ounterLimit_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FC" & _
                        "ounterLimit_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FC" & _
                        "ounterLimit_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FC" & _
                        "ounterLimit_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FC" & _
                        "ounterLimit_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_pnlButtons_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FC" & _
                        "ounterLimit_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_cmbTrackName_chkEdit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_cmbTrackName_chkEdit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_cmbTrackName_chkEdit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_cmbTrackName_chkEdit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_cmbTrackName_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_cmbTrackName_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_cmbTrackName_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_cmbTrackName_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_lblServerName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_lblServerName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_lblUserName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_lblUserName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_lblUserName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_lblUserName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_pnlFooter_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_pnlFooter_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_pnlFooter_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_pnlFooter_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_pnlFooter_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_pnlFooter_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_pnlFooter_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_pnlFooter_lblNecessary_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_pnlFooter_lblNecessary_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_pnlFooter_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_pnlFooter_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_pnlFooter_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_pnlFooter_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_tbFuncLimit_tabAu101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101_btnDeleteAu101() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_tbFuncLimit_tabAu101_btnDeleteAu101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101_btnDeleteAu101_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_tbFuncLimit_tabAu101_btnDeleteAu101_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101_btnLoadAu101() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_tbFuncLimit_tabAu101_btnLoadAu101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101_btnLoadAu101_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_tbFuncLimit_tabAu101_btnLoadAu101_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101_lblLoadAu101() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_tbFuncLimit_tabAu101_lblLoadAu101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu101_lblLoadResultAu101() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_tbFuncLimit_tabAu101_lblLoadResultAu101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_tbFuncLimit_tabAu102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_btnDeleteAu102() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_tbFuncLimit_tabAu102_btnDeleteAu102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_btnDeleteAu102_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_tbFuncLimit_tabAu102_btnDeleteAu102_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_btnLoadAu102() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_tbFuncLimit_tabAu102_btnLoadAu102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_btnLoadAu102_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_tbFuncLimit_tabAu102_btnLoadAu102_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_lblLoadAu102() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_tbFuncLimit_tabAu102_lblLoadAu102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAu102_lblLoadResultAu102() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_tbFuncLimit_tabAu102_lblLoadResultAu102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_tbFuncLimit_tabAuthData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData_btnDelete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_tbFuncLimit_tabAuthData_btnDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData_btnDelete_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_tbFuncLimit_tabAuthData_btnDelete_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData_btnLoad() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_tbFuncLimit_tabAuthData_btnLoad", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData_btnLoad_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Authentication_User_FEd" & _
                        "it_tbFuncLimit_tabAuthData_btnLoad_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
