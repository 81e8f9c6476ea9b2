Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblGroupLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreC"& _ 
                        "onfirmPanel_lblGroupLabel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblMfpAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreC"& _ 
                        "onfirmPanel_lblMfpAddress", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblMfpAddress_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreC"& _ 
                        "onfirmPanel_lblMfpAddress_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblMfpAddressLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreC"& _ 
                        "onfirmPanel_lblMfpAddressLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblMfpAddressLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreC"& _ 
                        "onfirmPanel_lblMfpAddressLabel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblOperatorName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreC"& _ 
                        "onfirmPanel_lblOperatorName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblOperatorName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreC"& _ 
                        "onfirmPanel_lblOperatorName_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblOperatorNameLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreC"& _ 
                        "onfirmPanel_lblOperatorNameLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblOperatorNameLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreC"& _ 
                        "onfirmPanel_lblOperatorNameLabel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblRegistname() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreC"& _ 
                        "onfirmPanel_lblRegistname", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblRegistname_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreC"& _ 
                        "onfirmPanel_lblRegistname_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblRegistnameLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreC"& _ 
                        "onfirmPanel_lblRegistnameLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblRegistnameLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreC"& _ 
                        "onfirmPanel_lblRegistnameLabel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblBackupDate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblBackupDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblBackupDate_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblBackupDate_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblBackupDateLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblBackupDateLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblBackupDateLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblBackupDateLabel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblFunctionName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblFunctionName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblFunctionName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblFunctionName_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblFunctionNameLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblFunctionNameLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblFunctionNameLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblFunctionNameLabel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblGroupLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblGroupLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblGroupLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblGroupLabel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblMfpAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblMfpAddress", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblMfpAddress_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblMfpAddress_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblMfpAddressLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblMfpAddressLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblMfpAddressLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblMfpAddressLabel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblOperatorName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblOperatorName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblOperatorName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblOperatorName_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblOperatorNameLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblOperatorNameLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblOperatorNameLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblOperatorNameLabel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblRegistname() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblRegistname", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblRegistname_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblRegistname_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblRegistnameLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblRegistnameLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblRegistnameLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_SuperRestoreS"& _ 
                        "tartPanel_lblRegistnameLabel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_Title_AuthRestoreWizard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_Title_AuthRest"& _ 
                        "oreWizard", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_Title_ChangeCounterAreaWizard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_Title_ChangeCou"& _ 
                        "nterAreaWizard", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_Title_ChangeModeWizard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_Title_ChangeMod"& _ 
                        "eWizard", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_Title_ErrorPosition() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_Title_ErrorPos"& _ 
                        "ition", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_Title_Restore() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_Title_Restore", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_Title_Restoring() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_Title_Restoring", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_Title_WizardComplete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_Main_SuperRestore_Title_WizardCo"& _ 
                        "mplete", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_MenuItem_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_MenuItem_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_MenuItem_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_MenuItem_3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_MenuItem_4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_MenuItem_5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_MenuItem_6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnChangeNo_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_pnlButton_btnChangeNo_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnChangeNo_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_pnlButton_btnChangeNo_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnCopy_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_pnlButton_btnCopy_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnCopy_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_pnlButton_btnCopy_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_pnlButton_btnDelete_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_pnlButton_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_pnlButton_btnEdit_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_pnlButton_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnFind_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_pnlButton_btnFind_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnFind_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_pnlButton_btnFind_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnPaste_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_pnlButton_btnPaste_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnPaste_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_pnlButton_btnPaste_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_lblFilter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_pnlButton_lblFilter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_lblFilter_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_pnlButton_lblFilter_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlTitle_lblDialItemCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_pnlTitle_lblDialItemCount", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Search located resource
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlTitle_lblDialItemCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSe"& _ 
                        "tting_pnlTitle_lblDialItemCount_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
