Namespace My.Resources
Partial Friend Module Resources

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCustomPattern_grpScanCustomPattern() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_tbFuncLimit_tabCustomPattern_grpScanCustomPattern", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCustomPattern_grpScanCustomPattern_chkScanCustomPatternEnable() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_tbFuncLimit_tabCustomPattern_grpScanCustomPattern_chkScanCust" & _
                    "omPatternEnable", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCustomPattern_grpScanCustomPattern_chkScanCustomPatternEnable_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_tbFuncLimit_tabCustomPattern_grpScanCustomPattern_chkScanCust" & _
                    "omPatternEnable_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCustomPattern_grpScanCustomPattern_cmbScanCustomPattern_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_tbFuncLimit_tabCustomPattern_grpScanCustomPattern_cmbScanCusto" & _
                    "mPattern_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCustomPattern_grpScanCustomPattern_lblScanCustomPattern() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_tbFuncLimit_tabCustomPattern_grpScanCustomPattern_lblScanCusto" & _
                    "mPattern", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_tbFuncLimit_tabCustomPattern_grpScanCustomPattern_lblScanCustomPattern_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_tbFuncLimit_tabCustomPattern_grpScanCustomPattern_lblScanCusto" & _
                    "mPattern_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_chkEdit_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_txtPassword_chkEdit_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_chkEdit_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_txtPassword_chkEdit_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_lblTitle_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_txtPassword_lblTitle_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_lblTitle_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_txtPassword_lblTitle_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_txtData_lblSupplement() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_txtPassword_txtData_lblSupplement", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtPassword_txtData_lblSupplement_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_txtPassword_txtData_lblSupplement_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_chkEdit_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_txtTrackInfo_chkEdit_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_chkEdit_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_txtTrackInfo_chkEdit_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_lblTitle_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_txtTrackInfo_lblTitle_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_lblTitle_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_txtTrackInfo_lblTitle_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_txtData_lblSupplement() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_txtTrackInfo_txtData_lblSupplement", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackInfo_txtData_lblSupplement_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_txtTrackInfo_txtData_lblSupplement_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackName_lblSupplement() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_txtTrackName_lblSupplement", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_FEdit_txtTrackName_lblSupplement_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_FEdit_txtTrackName_lblSupplement_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_Template_FList() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_Template_FList", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_lblExplain() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_Template_FList_lblExplain", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_lblExplain_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_Template_FList_lblExplain_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_Template_FList_Panel1_btnCancel", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_Template_FList_Panel1_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnOK() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_Template_FList_Panel1_btnOK", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_btnOK_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_Template_FList_Panel1_btnOK_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_lnkHelp() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_Template_FList_Panel1_lnkHelp", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_Panel1_lnkHelp_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_Template_FList_Panel1_lnkHelp_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseDefault() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_Template_FList_rdoUseDefault", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseDefault_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_Template_FList_rdoUseDefault_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseTemplate() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_Template_FList_rdoUseTemplate", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_Track_Template_FList_rdoUseTemplate_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_Track_Template_FList_rdoUseTemplate_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCardIdInput() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCardIdInput", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCardIdInput_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCardIdInput_btnCancel", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCardIdInput_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCardIdInput_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCardIdInput_btnOK() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCardIdInput_btnOK", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCardIdInput_btnOK_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCardIdInput_btnOK_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCardIdInput_lblCardId() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCardIdInput_lblCardId", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCardIdInput_lblCardType() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCardIdInput_lblCardType", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCardIdInput_rdoFelica() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCardIdInput_rdoFelica", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCardIdInput_rdoFelica_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCardIdInput_rdoFelica_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCardIdInput_rdoTypeA() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCardIdInput_rdoTypeA", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCardIdInput_rdoTypeA_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCardIdInput_rdoTypeA_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCardIdInput_txtCardId_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCardIdInput_txtCardId_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterClear() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterClear", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterClear_grpClearTarget", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoAllClear_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterClear_grpClearTarget_rdoAllClear_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoAllClear_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterClear_grpClearTarget_rdoAllClear_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoSelectClear_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterClear_grpClearTarget_rdoSelectClear_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_grpClearTarget_rdoSelectClear_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterClear_grpClearTarget_rdoSelectClear_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_lblCounterClear() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterClear_lblCounterClear", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_lblCounterClear_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterClear_lblCounterClear_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterClear_pnlButtons_btnCancel", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterClear_pnlButtons_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_btnOK() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterClear_pnlButtons_btnOK", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_btnOK_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterClear_pnlButtons_btnOK_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_lnkHelp() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterClear_pnlButtons_lnkHelp", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterClear_pnlButtons_lnkHelp_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterClear_pnlButtons_lnkHelp_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterLimit", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_chkForceUpdateSetting_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterLimit_chkForceUpdateSetting_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_chkForceUpdateSetting_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterLimit_chkForceUpdateSetting_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterLimit_grpAddValue", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitBw_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterLimit_grpAddValue_chkLimitBw_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitBw_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterLimit_grpAddValue_chkLimitBw_Acs_ToolTip", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitColor_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterLimit_grpAddValue_chkLimitColor_Acs", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FCounterLimit_grpAddValue_chkLimitColor_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentica" & _
                    "tion_User_FCounterLimit_grpAddValue_chkLimitColor_Acs_ToolTip", resourceCulture)
        End Get
    End Property

End Module
End Namespace
