Namespace My.Resources
    
    Partial Friend Module Resources
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoUseReader_Ssfc_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_r"& _ 
                        "doUseReader_Ssfc_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbAccountStop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bAccountStop", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpAu101() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpAu101", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpAu102() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpAu102", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpCardTypeA() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpCardTypeA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpCardTypeA1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpCardTypeA1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpCardTypeC() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpCardTypeC", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpCardTypeC1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpCardTypeC1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpCardTypeFCFCamps() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpCardTypeFCFCamps", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpCardTypeFCFGen() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpCardTypeFCFGen", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpCardTypeFelicaPrivate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpCardTypeFelicaPrivate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpCardTypeHid() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpCardTypeHid", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpCardTypeHidiClass() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpCardTypeHidiClass", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpCardTypeLegicPid() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpCardTypeLegicPid", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpCardTypeMifarePid() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpCardTypeMifarePid", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpCardTypeOther() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpCardTypeOther", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpCardTypeSsfc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpCardTypeSsfc", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpCounterLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpCounterLimit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpCustomPattern() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpCustomPattern", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpFunctionLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpFunctionLimit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpFunctionLimit3Way() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpFunctionLimit3Way", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpICCardAuth() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpICCardAuth", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_tbpTrack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "bpTrack", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_txtAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "xtAddress", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_txtAddress_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "xtAddress_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_txtFelicaCardID() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "xtFelicaCardID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_txtFelicaCardID_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "xtFelicaCardID_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_txtLimitBw() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "xtLimitBw", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_txtLimitBw_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "xtLimitBw_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_txtLimitColor() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "xtLimitColor", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_txtLimitColor_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "xtLimitColor_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_txtLimitTotal() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "xtLimitTotal", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_txtLimitTotal_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "xtLimitTotal_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_txtMIFARECardID() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "xtMIFARECardID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_txtMIFARECardID_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "xtMIFARECardID_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_txtPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "xtPassword", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_txtPassword_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "xtPassword_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_txtUserName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "xtUserName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_txtUserName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_t"& _ 
                        "xtUserName_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType",  _ 
                        resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_b"& _ 
                        "tnCancel", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_b"& _ 
                        "tnCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_b"& _ 
                        "tnOK", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_b"& _ 
                        "tnOK_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_grpICCardType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_g"& _ 
                        "rpICCardType", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_lblDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_l"& _ 
                        "blDescription", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_rdoFelica() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_r"& _ 
                        "doFelica", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_rdoFelica_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_r"& _ 
                        "doFelica_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_rdoTypeA() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_r"& _ 
                        "doTypeA", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_rdoTypeA_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FSelectICCardType_r"& _ 
                        "doTypeA_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain",  _ 
                        resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_btnBack_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_btnBack_A"& _ 
                        "cs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_btnBack_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_btnBack_A"& _ 
                        "cs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_btnCancel",  _ 
                        resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_btnCancel"& _ 
                        "_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_btnNext_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_btnNext_A"& _ 
                        "cs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_btnNext_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_btnNext_A"& _ 
                        "cs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_lblProcess_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_lblProce"& _ 
                        "ss_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_lblTitle_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_lblTitle_"& _ 
                        "No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_lnkHelp",  _ 
                        resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_FWizardMain_lnkHelp_"& _ 
                        "ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_LoadUserDataResult() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_LoadUserDataResult",  _ 
                        resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_LoadUserDataResult_lblDeviceList_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_LoadUserDataResult_l"& _ 
                        "blDeviceList_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_LoadUserDataResult_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_LoadUserDataResult_l"& _ 
                        "blListCount", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice",  _ 
                        resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_btnChangePassword_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_btnChang"& _ 
                        "ePassword_AcsD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_btnChangePassword_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_btnChang"& _ 
                        "ePassword_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_btnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_btnSele"& _ 
                        "ct_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_btnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_btnSele"& _ 
                        "ct_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_btnUnselect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_btnUnsel"& _ 
                        "ect_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_btnUnselect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_btnUnsel"& _ 
                        "ect_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_ctmChangePassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_ctmChang"& _ 
                        "ePassword", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_ctmSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_ctmSelec"& _ 
                        "t", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_ctmUnselect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_ctmUnsel"& _ 
                        "ect", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_lblDeviceList_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_lblDevic"& _ 
                        "eList_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectDevice_lblListC"& _ 
                        "ount", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectTargetUser() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectTargetUser",  _ 
                        resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectTargetUser_btnConfirmDevice_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectTargetUser_btnC"& _ 
                        "onfirmDevice_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectTargetUser_btnConfirmDevice_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectTargetUser_btnC"& _ 
                        "onfirmDevice_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectTargetUser_btnSearch_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectTargetUser_btnS"& _ 
                        "earch_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectTargetUser_btnSearch_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectTargetUser_btnS"& _ 
                        "earch_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectTargetUser_btnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectTargetUser_btnS"& _ 
                        "elect_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectTargetUser_btnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_SelectTargetUser_btnS"& _ 
                        "elect_Acs_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
