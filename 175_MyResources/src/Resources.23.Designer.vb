Option Strict On
Option Explicit On


Namespace My.Resources
    
    Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlHeader_No_lblProcess_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlHeader_No_lblProcess_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlHeader_No_lblProcess_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlHeader_No_lblProcess_No_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlHeader_No_lblTitle_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlHeader_No_lblTitle_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlHeader_No_lblTitle_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlHeader_No_lblTitle_No_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_btnLog_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_btnLog_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_btnLog_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_btnLog_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblBackupDate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblBackupDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblBackupDate_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblBackupDate_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblBackupDateLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblBackupDateLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblBackupDateLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblBackupDateLabel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblFailsMessage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblFailsMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblFailsMessage_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblFailsMessage_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblFunctionName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblFunctionName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblFunctionName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblFunctionName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblFunctionNameLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblFunctionNameLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblFunctionNameLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblFunctionNameLabel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblGroupLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblGroupLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblGroupLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblGroupLabel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblMfpAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblMfpAddress", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblMfpAddress_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblMfpAddress_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblMfpAddressLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblMfpAddressLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblMfpAddressLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblMfpAddressLabel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblOperatorName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblOperatorName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblOperatorName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblOperatorName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblOperatorNameLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblOperatorNameLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblOperatorNameLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblOperatorNameLabel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblRegistname() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblRegistname", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblRegistname_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblRegistname_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblRegistnameLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblRegistnameLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblRegistnameLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblRegistnameLabel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblSuccessMessage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblSuccessMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblSuccessMessage_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreCompletePanel_lblSuccessMessage_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_grpSelectProcess() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_grpSelectProcess", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_grpSelectProcess_rdoDoSuperRestore_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_grpSelectProcess_rdoDoSuperRestore_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_grpSelectProcess_rdoDoSuperRestore_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_grpSelectProcess_rdoDoSuperRestore_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_grpSelectProcess_rdoWontSuperRestore_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_grpSelectProcess_rdoWontSuperRestore_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_grpSelectProcess_rdoWontSuperRestore_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_grpSelectProcess_rdoWontSuperRestore_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblBackupDate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblBackupDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblBackupDate_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblBackupDate_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblBackupDateLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblBackupDateLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblBackupDateLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblBackupDateLabel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblFunctionName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblFunctionName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblFunctionName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblFunctionName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblFunctionNameLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblFunctionNameLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblFunctionNameLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblFunctionNameLabel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblGroupLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblGroupLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblGroupLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblGroupLabel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblMfpAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblMfpAddress", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblMfpAddress_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblMfpAddress_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblMfpAddressLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblMfpAddressLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblMfpAddressLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblMfpAddressLabel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblOperatorName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblOperatorName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblOperatorName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblOperatorName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblOperatorNameLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblOperatorNameLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblOperatorNameLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblOperatorNameLabel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblRegistname() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblRegistname", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblRegistname_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblRegistname_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblRegistnameLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblRegistnameLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblRegistnameLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreConfirmPanel_lblRegistnameLabel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblBackupDate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblBackupDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblBackupDate_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblBackupDate_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblBackupDateLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblBackupDateLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblBackupDateLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Main_SuperRestore_SuperRestoreStartPanel_lblBackupDateLabel_ToolTip", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
