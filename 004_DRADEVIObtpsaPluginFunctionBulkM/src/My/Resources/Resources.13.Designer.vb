Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_Label11() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "Label11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_Label12() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "Label12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_Label2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "Label2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_Label3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "Label3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_Label4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "Label4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_Label5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "Label5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_Label9() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "Label9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblAddress", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblAddressManualInput() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblAddressManualInput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblBiometric101() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblBiometric101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblBiometric102() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblBiometric102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblBioStatus101() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblBioStatus101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblBioStatus102() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblBioStatus102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblBwLimitCurrent() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblBwLimitCurrent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblCardIdTitle_Fcf() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblCardIdTitle_Fcf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblCardIdTitle_FcfCam() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblCardIdTitle_FcfCam", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblCardIdTitle_FelicaPrivate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblCardIdTitle_FelicaPrivate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblCardIdTitle_Hid() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblCardIdTitle_Hid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblCardIdTitle_HidiClass() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblCardIdTitle_HidiClass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblCardIdTitle_LegicPid() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblCardIdTitle_LegicPid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblCardIdTitle_MifarePid() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblCardIdTitle_MifarePid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblCardIdTitle_Ssfc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblCardIdTitle_Ssfc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblColorLimitCurrent() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblColorLimitCurrent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblCopyCustomPattern() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblCopyCustomPattern", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblFeliCaCardID_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblFeliCaCardID_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblFelicaCardIdHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblFelicaCardIdHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblFeliCaStatus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblFeliCaStatus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblFeliCaStatusLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblFeliCaStatusLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblFunctionLimist_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblFunctionLimist_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblFunctionLimist3Way_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblFunctionLimist3Way_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblICCardList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblICCardList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblMIFARECardID() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblMIFARECardID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblMIFARECardIdHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblMIFARECardIdHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblMIFAREStatus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblMIFAREStatus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblMIFAREStatusLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblMIFAREStatusLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblPassword", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblRegstStatus_Fcf() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblRegstStatus_Fcf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblRegstStatus_FcfCam() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblRegstStatus_FcfCam", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblRegstStatus_Hid() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblRegstStatus_Hid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblRegstStatus_OtherIc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblRegstStatus_OtherIc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblRegstStatus_Ssfc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblRegstStatus_Ssfc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblRegstTitle_Fcf() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblRegstTitle_Fcf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblRegstTitle_FcfCam() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblRegstTitle_FcfCam", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblRegstTitle_FelicaPrivate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblRegstTitle_FelicaPrivate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblRegstTitle_Hid() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblRegstTitle_Hid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblRegstTitle_HidiClass() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblRegstTitle_HidiClass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblRegstTitle_LegicPid() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblRegstTitle_LegicPid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblRegstTitle_MifarePid() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblRegstTitle_MifarePid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblRegstTitle_OtherIc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblRegstTitle_OtherIc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblRegstTitle_Ssfc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblRegstTitle_Ssfc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblScanCustomPattern() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblScanCustomPattern", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblTotalLimitCurrent() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblTotalLimitCurrent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblTrack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblTrack", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lblUserName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lblUserName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoFelicaInput() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoFelicaInput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoFelicaInput_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoFelicaInput_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoFelicaUseReader() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoFelicaUseReader", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoFelicaUseReader_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoFelicaUseReader_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoMifareInput() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoMifareInput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoMifareInput_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoMifareInput_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoMifareUseReader() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoMifareUseReader", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoMifareUseReader_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoMifareUseReader_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoUseReader_Fcf() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoUseReader_Fcf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoUseReader_Fcf_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoUseReader_Fcf_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoUseReader_FcfCam() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoUseReader_FcfCam", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoUseReader_FcfCam_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoUseReader_FcfCam_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoUseReader_FelicaPrivate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoUseReader_FelicaPrivate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoUseReader_FelicaPrivate_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoUseReader_FelicaPrivate_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoUseReader_Hid() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoUseReader_Hid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoUseReader_Hid_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoUseReader_Hid_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoUseReader_HidiClass() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoUseReader_HidiClass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoUseReader_HidiClass_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoUseReader_HidiClass_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoUseReader_LegicPid() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoUseReader_LegicPid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoUseReader_LegicPid_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoUseReader_LegicPid_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoUseReader_MifarePid() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoUseReader_MifarePid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoUseReader_MifarePid_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoUseReader_MifarePid_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_rdoUseReader_Ssfc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_" & _
                        "rdoUseReader_Ssfc", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
