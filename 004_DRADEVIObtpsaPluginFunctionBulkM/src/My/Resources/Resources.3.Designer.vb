Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_SendMode_UniversalSend() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_SendM"& _ 
                        "ode_UniversalSend", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_SendMode_WebDav() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_SendM"& _ 
                        "ode_WebDav", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_SMIME_DELETE() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_SMIME"& _ 
                        "_DELETE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_SMIME_EXIST() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_SMIME"& _ 
                        "_EXIST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_SMIME_NOTEXIST() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_SMIME"& _ 
                        "_NOTEXIST", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_SMIME_UPDATE() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_SMIME"& _ 
                        "_UPDATE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Status_Abnormal_End() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Stat"& _ 
                        "us_Abnormal_End", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Status_Editing() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Stat"& _ 
                        "us_Editing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Status_Error_AuthType_NotDevice() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Stat"& _ 
                        "us_Error_AuthType_NotDevice", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Status_Error_AuthType_NotTarget() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Stat"& _ 
                        "us_Error_AuthType_NotTarget", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Status_Error_Connection() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Stat"& _ 
                        "us_Error_Connection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Status_Error_TrackMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Stat"& _ 
                        "us_Error_TrackMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Status_normal_End() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Stat"& _ 
                        "us_normal_End", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Status_NotSupport_Address() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Stat"& _ 
                        "us_NotSupport_Address", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Status_Progress_Percentage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Stat"& _ 
                        "us_Progress_Percentage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Status_Progress_Reading() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Stat"& _ 
                        "us_Progress_Reading", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Status_Select() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Stat"& _ 
                        "us_Select", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Status_UnSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Stat"& _ 
                        "us_UnSelect", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Status_Waiting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Stat"& _ 
                        "us_Waiting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Status_Warning() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Stat"& _ 
                        "us_Warning", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Status_Writing() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Stat"& _ 
                        "us_Writing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Title_Check() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Titl"& _ 
                        "e_Check", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Title_Error() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Titl"& _ 
                        "e_Error", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Title_IP_Color() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Titl"& _ 
                        "e_IP_Color", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Title_IP_Mono() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Titl"& _ 
                        "e_IP_Mono", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Title_SIP_Color() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Titl"& _ 
                        "e_SIP_Color", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Title_SIP_Mono() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Titl"& _ 
                        "e_SIP_Mono", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_TotalLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Tota"& _ 
                        "lLimit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Undefined() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Unde"& _ 
                        "fined", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_CardAuthSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_CardAuthSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_CardAuthSetting_Item_BlockNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_CardAuthSetting_Item_BlockNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_CardAuthSetting_Item_IdLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_CardAuthSetting_Item_IdLength", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_CardAuthSetting_Item_KeyNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_CardAuthSetting_Item_KeyNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_CardAuthSetting_Item_LoadableDriverData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_CardAuthSetting_Item_LoadableDriverData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_CardAuthSetting_Item_MifareKey1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_CardAuthSetting_Item_MifareKey1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_CardAuthSetting_Item_MifareKey2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_CardAuthSetting_Item_MifareKey2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_CardAuthSetting_Item_Pid() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_CardAuthSetting_Item_Pid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_CardAuthSetting_Item_Stamp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_CardAuthSetting_Item_Stamp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_DisableLatin() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_DisableLatin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_Duplicate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_Duplicate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_ErrorInput() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_ErrorInput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_Format() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_Format", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_HexFormat() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_HexFormat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_InputArea() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_InputArea", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_InputNumeric() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_InputNumeric", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_Neccesary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_Neccesary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_NotHex() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_NotHex", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_OutofEnum() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_OutofEnum", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_OverLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_OverLength", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_Password_Agreement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_Password_Agreement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_TrackNameWord() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_TrackNameWord", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_Unavailable_Used() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_Unavailable_Used", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ValidateError_UserNameWord() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Vali"& _ 
                        "dateError_UserNameWord", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Warning_LinkSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Warn"& _ 
                        "ing_LinkSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Warning_SearchFromBegin() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Warn"& _ 
                        "ing_SearchFromBegin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Warning_SelectItemDelete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Warn"& _ 
                        "ing_SelectItemDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Warning_TransferSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Warn"& _ 
                        "ing_TransferSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Warning_WizardAbort() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Warn"& _ 
                        "ing_WizardAbort", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_btnAppend_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_btnAppend_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_btnAppend_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_btnAppend_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_btnCopyAppend_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_btnCopyAppend_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_btnCopyAppend_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_btnCopyAppend_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_btnDelete_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_btnEdit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_btnEdit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_btnEdit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_btnEdit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_btnImportFromFile_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_btnImportFromFile_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_btnImportFromFile_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_btnImportFromFile_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_btnUndo_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_btnUndo_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_btnUndo_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_btnUndo_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_ctmAppend() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_ctmAppend", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_ctmAppendFromCopy() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_ctmAppendFromCopy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_ctmDelete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_ctmDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_ctmEdit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_ctmEdit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_ctmFileImport() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_ctmFileImport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_ctmUndo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_ctmUndo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_lblAbbrList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_lblAbbrList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenance_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_AbbrMaintenan"& _ 
                        "ce_lblListCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditBox() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrE"& _ 
                        "ditBox", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditBox_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrE"& _ 
                        "ditBox_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditBox_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrE"& _ 
                        "ditBox_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditBox_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrE"& _ 
                        "ditBox_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditBox_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrE"& _ 
                        "ditBox_btnOK_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
