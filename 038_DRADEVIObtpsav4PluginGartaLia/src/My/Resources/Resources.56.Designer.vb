Option Strict On
Option Explicit On

Namespace My.Resources
    
    Partial Friend Module Resources
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpV1V2_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpV1V2_chkData_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpV1V2_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpV1V2_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpV1V2_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpV1V2_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpV3_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpV3_chkData_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpV3_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpV3_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpV3_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpV3_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteCommunityName_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteCommunityName_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteCommunityName_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteCommunityName_lblTitle_A" & _
                        "cs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteCommunityName_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteCommunityName_lblTitle_A" & _
                        "cs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteCommunityName_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteCommunityName_txtData_lb" & _
                        "lSupplement", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteCommunityName_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteCommunityName_txtData_lb" & _
                        "lSupplement_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteCommunityPermission_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteCommunityPermission_chkD" & _
                        "ata_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteCommunityPermission_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteCommunityPermission_chkD" & _
                        "ata_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteCommunityPermission_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteCommunityPermission_lblDe" & _
                        "tail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_chkEnable_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_chkEnable_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_chkEnable_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_chkEnable_Acs_T" & _
                        "oolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_chkEnableAuthPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_chkEnableAuthPa" & _
                        "ssword_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_chkEnableAuthPassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_chkEnableAuthPa" & _
                        "ssword_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_chkEnablePrivatePassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_chkEnablePriva" & _
                        "tePassword_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_chkEnablePrivatePassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_chkEnablePriva" & _
                        "tePassword_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblAuthPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblAuthPassword" & _
                        "_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblAuthPassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblAuthPassword" & _
                        "_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblAuthPasswordOld_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblAuthPassword" & _
                        "Old_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblAuthPasswordRe_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblAuthPassword" & _
                        "Re_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblPrivPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblPrivPassword" & _
                        "_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblPrivPassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblPrivPassword" & _
                        "_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblPrivPasswordOld_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblPrivPassword" & _
                        "Old_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblPrivPasswordRe_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblPrivPassword" & _
                        "Re_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblSecurityLevel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblSecurityLeve" & _
                        "l_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblSecurityLevel_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblSecurityLeve" & _
                        "l_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblUserName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblUserName_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblUserName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_lblUserName_Acs" & _
                        "_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_txtAuthPassword_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_txtAuthPassword_" & _
                        "lblSupplement", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_txtAuthPassword_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_txtAuthPassword_" & _
                        "lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_txtPrivPassword_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_txtPrivPassword" & _
                        "_lblSupplement", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_txtPrivPassword_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_txtPrivPassword" & _
                        "_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_txtUserName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_txtUserName_lbl" & _
                        "Supplement", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_txtUserName_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpWriteUserName_txtUserName_lbl" & _
                        "Supplement_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlV3AuthType_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlV3AuthType_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlV3AuthType_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlV3AuthType_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlV3Encryption_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlV3Encryption_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlV3Encryption_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_grpSetting_ctlV3Encryption_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlMode_lblName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpSnmpSetting_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTcpSocketSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpTcpSocketSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTcpSocketSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpTcpSocketSetting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTcpSocketSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpTcpSocketSetting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTcpSocketSetting_pnlDetail_grpSetting_ctlTcpSocketAsciiMode_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpTcpSocketSetting_pnlDetail_grpSetting_ctlTcpSocketAsciiMode_chkData_A" & _
                        "cs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTcpSocketSetting_pnlDetail_grpSetting_ctlTcpSocketAsciiMode_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpTcpSocketSetting_pnlDetail_grpSetting_ctlTcpSocketAsciiMode_chkData_A" & _
                        "cs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTcpSocketSetting_pnlDetail_grpSetting_ctlTcpSocketAsciiMode_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_N" & _
                        "etwork_MfpTcpSocketSetting_pnlDetail_grpSetting_ctlTcpSocketAsciiMode_lblDetail" & _
                        "", resourceCulture)
            End Get
        End Property
        
    End Module
End Namespace
