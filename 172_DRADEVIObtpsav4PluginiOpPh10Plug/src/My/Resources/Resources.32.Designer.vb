Namespace My.Resources

    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblAhAuthAlgorithm_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblAhAuthAlgorithm_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblEspAuthAlgorithm_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblEspAuthAlgorithm_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblEspEncryptionAlgorithm_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblEspEncryptionAlgorithm_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblSecurityProtocol_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblSecurityProtocol_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpAhAuthAlgorithm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpAhAuthAlgorithm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpAhAuthAlgorithm_rdoAhAuthAlgorithmMd5_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpAhAuthAlgorithm_rdoAhAuthAlgorithmMd5_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpAhAuthAlgorithm_rdoAhAuthAlgorithmMd5_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpAhAuthAlgorithm_rdoAhAuthAlgorithmMd5_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpAhAuthAlgorithm_rdoAhAuthAlgorithmOff_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpAhAuthAlgorithm_rdoAhAuthAlgorithmOff_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpAhAuthAlgorithm_rdoAhAuthAlgorithmOff_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpAhAuthAlgorithm_rdoAhAuthAlgorithmOff_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpAhAuthAlgorithm_rdoAhAuthAlgorithmSha1_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpAhAuthAlgorithm_rdoAhAuthAlgorithmSha1_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpAhAuthAlgorithm_rdoAhAuthAlgorithmSha1_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpAhAuthAlgorithm_rdoAhAuthAlgorithmSha1_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspAuthAlgorithm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspAuthAlgorithm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspAuthAlgorithm_rdoEspAuthAlgorithmMd5_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspAuthAlgorithm_rdoEspAuthAlgorithmMd5_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspAuthAlgorithm_rdoEspAuthAlgorithmMd5_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspAuthAlgorithm_rdoEspAuthAlgorithmMd5_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspAuthAlgorithm_rdoEspAuthAlgorithmOff_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspAuthAlgorithm_rdoEspAuthAlgorithmOff_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspAuthAlgorithm_rdoEspAuthAlgorithmOff_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspAuthAlgorithm_rdoEspAuthAlgorithmOff_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspAuthAlgorithm_rdoEspAuthAlgorithmSha1_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspAuthAlgorithm_rdoEspAuthAlgorithmSha1_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspAuthAlgorithm_rdoEspAuthAlgorithmSha1_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspAuthAlgorithm_rdoEspAuthAlgorithmSha1_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithm3DesCbc_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithm3DesCbc_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithm3DesCbc_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithm3DesCbc_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmAesCbc_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmAesCbc_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmAesCbc_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmAesCbc_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmAesCtr_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmAesCtr_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmAesCtr_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmAesCtr_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmDesCbc_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmDesCbc_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmDesCbc_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmDesCbc_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmNull_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmNull_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmNull_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmNull_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmOff_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmOff_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmOff_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpEspEncryptionAlgorithm_rdoEspEncryptionAlgorithmOff_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolAh_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolAh_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolAh_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolAh_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolEsp_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolEsp_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolEsp_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolEsp_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolEspAh_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolEspAh_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolEspAh_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolEspAh_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolOff_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolOff_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolOff_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_grpSecurityProtocol_rdoSecurityProtocolOff_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_pnlButtons_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSettingRdo_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsec" &
                        "SaSettingRdo_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
