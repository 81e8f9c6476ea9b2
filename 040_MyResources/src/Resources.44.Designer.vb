Namespace My.Resources
Partial Friend Module Resources
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmAesCtr_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec" & _
                    "_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmAesCtr_A" & _
                    "cs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmAesCtr_Acs_ToolTip() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec" & _
                    "_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmAesCtr_A" & _
                    "cs_ToolTip", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmDesCbc_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec" & _
                    "_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmDesCbc_A" & _
                    "cs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmDesCbc_Acs_ToolTip() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec" & _
                    "_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmDesCbc_A" & _
                    "cs_ToolTip", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmNull_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec" & _
                    "_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmNull_Acs" & _
                    "", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmNull_Acs_ToolTip() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec" & _
                    "_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmNull_Acs" & _
                    "_ToolTip", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmOff_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec" & _
                    "_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmOff_Acs", _
                    resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmOff_Acs_ToolTip() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec" & _
                    "_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmOff_Acs_T" & _
                    "oolTip", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "IpsecSaSettingRdo_grpSecurityProtocol", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolAh_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "IpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolAh_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolAh_Acs_ToolTip() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "IpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolAh_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolEsp_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "IpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolEsp_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolEsp_Acs_ToolTip() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "IpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolEsp_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolEspAh_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "IpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolEspAh_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolEspAh_Acs_ToolTip() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "IpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolEspAh_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolOff_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "IpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolOff_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolOff_Acs_ToolTip() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "IpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolOff_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_pnlButtons_btnCancel() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "IpsecSaSettingRdo_pnlButtons_btnCancel", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_pnlButtons_btnCancel_ToolTip() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "IpsecSaSettingRdo_pnlButtons_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_pnlButtons_btnOK() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "IpsecSaSettingRdo_pnlButtons_btnOK", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_pnlButtons_btnOK_ToolTip() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "IpsecSaSettingRdo_pnlButtons_btnOK_ToolTip", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_pnlButtons_lblNecessary() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "IpsecSaSettingRdo_pnlButtons_lblNecessary", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_pnlButtons_lnkHelp() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "IpsecSaSettingRdo_pnlButtons_lnkHelp", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_pnlButtons_lnkHelp_ToolTip() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "IpsecSaSettingRdo_pnlButtons_lnkHelp_ToolTip", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_btnCancel() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_btnCancel", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_btnCancel_ToolTip() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_btnOK() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_btnOK", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_btnOK_ToolTip() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_btnOK_ToolTip", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_chkPerfectForwardSecrecy_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_chkPerfectForwardSecrecy_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_chkPerfectForwardSecrecy_Acs_ToolTip() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_chkPerfectForwardSecrecy_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_grpPreSharedKey_lblPreSharedKey_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_grpPreSharedKey_lblPreSharedKey_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_grpPreSharedKey_lblPreSharedKeyString() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_grpPreSharedKey_lblPreSharedKeyString", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_grpPreSharedKey_rdoAscii_Ace() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_grpPreSharedKey_rdoAscii_Ace", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_grpPreSharedKey_rdoHex_Ace() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_grpPreSharedKey_rdoHex_Ace", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_lblAddress_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FP" & _
                    "fsSetting_lblAddress_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_lblCapsuleMode_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_lblCapsuleMode_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_lblFromAddress_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_lblFromAddress_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_lblIpAddress_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_lblIpAddress_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_lblIpsecAddrType_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_lblIpsecAddrType_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_lblKeyId_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_lblKeyId_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_lblName_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_lblName_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_lblNecessary() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_lblNecessary", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_lblPreSharedKey_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_lblPreSharedKey_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_lblSubnet_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_lblSubnet_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_lblToAddress_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_lblToAddress_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_lnkHelp() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_lnkHelp", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_lnkHelp_ToolTip() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_lnkHelp_ToolTip", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_pnlButtons_btnCancel() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_pnlButtons_btnCancel", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_pnlButtons_btnOK() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_pnlButtons_btnOK", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_pnlButtons_lblNecessary() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_pnlButtons_lblNecessary", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_pnlButtons_lnkHelp() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_pnlButtons_lnkHelp", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_rdoRange_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_rdoRange_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_rdoRange_Acs_ToolTip() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_rdoRange_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_rdoSubnet_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_rdoSubnet_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_rdoSubnet_Acs_ToolTip() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_rdoSubnet_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_rdoUnicast_Acs() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_rdoUnicast_Acs", resourceCulture)
        End Get
    End Property
    
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_rdoUnicast_Acs_ToolTip() As String
        Get
            Return Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" & _
                    "PfsSetting_rdoUnicast_Acs_ToolTip", resourceCulture)
        End Get
    End Property
End Module
End Namespace
