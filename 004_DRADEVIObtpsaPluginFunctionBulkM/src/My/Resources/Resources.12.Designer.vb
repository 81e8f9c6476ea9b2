Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_FelicaPrivate_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnD"& _ 
                        "elete_FelicaPrivate_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_FelicaPrivate_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnD"& _ 
                        "elete_FelicaPrivate_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_Hid_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnD"& _ 
                        "elete_Hid_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_Hid_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnD"& _ 
                        "elete_Hid_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_HidiClass_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnD"& _ 
                        "elete_HidiClass_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_HidiClass_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnD"& _ 
                        "elete_HidiClass_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_ICCard_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnD"& _ 
                        "elete_ICCard_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_LegicPid_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnD"& _ 
                        "elete_LegicPid_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_LegicPid_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnD"& _ 
                        "elete_LegicPid_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_MifarePid_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnD"& _ 
                        "elete_MifarePid_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_MifarePid_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnD"& _ 
                        "elete_MifarePid_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_OtherIc_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnD"& _ 
                        "elete_OtherIc_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_OtherIc_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnD"& _ 
                        "elete_OtherIc_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_Ssfc_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnD"& _ 
                        "elete_Ssfc_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_Ssfc_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnD"& _ 
                        "elete_Ssfc_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDeleteBio101() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnD"& _ 
                        "eleteBio101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDeleteBio101_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnD"& _ 
                        "eleteBio101_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDeleteBio102() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnD"& _ 
                        "eleteBio102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDeleteBio102_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnD"& _ 
                        "eleteBio102_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnFelicaDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnF"& _ 
                        "elicaDelete_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnFelicaDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnF"& _ 
                        "elicaDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnFelicaRead_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnF"& _ 
                        "elicaRead_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnFelicaRead_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnF"& _ 
                        "elicaRead_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnInput_ICCard_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnI"& _ 
                        "nput_ICCard_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnMIFAREDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnM"& _ 
                        "IFAREDelete_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnMIFAREDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnM"& _ 
                        "IFAREDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnMIFARERead_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnM"& _ 
                        "IFARERead_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnMIFARERead_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnM"& _ 
                        "IFARERead_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnOK"& _ 
                        "_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnRead_Fcf_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnR"& _ 
                        "ead_Fcf_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnRead_Fcf_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnR"& _ 
                        "ead_Fcf_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnRead_FcfCam_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnR"& _ 
                        "ead_FcfCam_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnRead_FcfCam_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnR"& _ 
                        "ead_FcfCam_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnRead_FelicaPrivate_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnR"& _ 
                        "ead_FelicaPrivate_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnRead_FelicaPrivate_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnR"& _ 
                        "ead_FelicaPrivate_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnRead_Hid_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnR"& _ 
                        "ead_Hid_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnRead_Hid_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnR"& _ 
                        "ead_Hid_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnRead_HidiClass_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnR"& _ 
                        "ead_HidiClass_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnRead_HidiClass_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnR"& _ 
                        "ead_HidiClass_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnRead_ICCard_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnR"& _ 
                        "ead_ICCard_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnRead_LegicPid_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnR"& _ 
                        "ead_LegicPid_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnRead_LegicPid_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnR"& _ 
                        "ead_LegicPid_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnRead_MifarePid_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnR"& _ 
                        "ead_MifarePid_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnRead_MifarePid_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnR"& _ 
                        "ead_MifarePid_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnRead_Ssfc_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnR"& _ 
                        "ead_Ssfc_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnRead_Ssfc_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnR"& _ 
                        "ead_Ssfc_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkAccountStop_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkAcc"& _ 
                        "ountStop_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkAccountStop_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkAcc"& _ 
                        "ountStop_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkCopyCustomPatternEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkCop"& _ 
                        "yCustomPatternEnable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkCopyCustomPatternEnable_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkCop"& _ 
                        "yCustomPatternEnable_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkEditAddress_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkEdi"& _ 
                        "tAddress_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkEditAddress_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkEdi"& _ 
                        "tAddress_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkEditPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkEdi"& _ 
                        "tPassword_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkEditPassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkEdi"& _ 
                        "tPassword_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkEdittAccountStop_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkEdi"& _ 
                        "ttAccountStop_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkEdittAccountStop_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkEdi"& _ 
                        "ttAccountStop_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkEditTrack_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkEdi"& _ 
                        "tTrack_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkEditTrack_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkEdi"& _ 
                        "tTrack_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkLimitBw_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkLim"& _ 
                        "itBw_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkLimitBw_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkLim"& _ 
                        "itBw_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkLimitColor_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkLim"& _ 
                        "itColor_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkLimitColor_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkLim"& _ 
                        "itColor_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkLimitTotal_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkLim"& _ 
                        "itTotal_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkLimitTotal_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkLim"& _ 
                        "itTotal_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkScanCustomPatternEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkSca"& _ 
                        "nCustomPatternEnable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkScanCustomPatternEnable_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkSca"& _ 
                        "nCustomPatternEnable_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkSync() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkSyn"& _ 
                        "c", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkSync_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkSyn"& _ 
                        "c_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkSynchronizedTrack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_chkSyn"& _ 
                        "chronizedTrack", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_cmbAddressManualInput_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_cmbAdd"& _ 
                        "ressManualInput_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_cmbCopyCustomPattern_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_cmbCop"& _ 
                        "yCustomPattern_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_cmbScanCustomPattern_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_cmbSca"& _ 
                        "nCustomPattern_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_cmbTracks_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_cmbTra"& _ 
                        "cks_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_grpCustomPattern() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_grpCus"& _ 
                        "tomPattern", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_grpScanCustomPattern() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_grpSca"& _ 
                        "nCustomPattern", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_Label10() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_Label1"& _ 
                        "0", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
