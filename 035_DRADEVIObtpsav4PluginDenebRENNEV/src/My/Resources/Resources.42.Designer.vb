Option Strict On
Option Explicit On

Namespace My.Resources

    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaOptionSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaOptionSetting_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaOptionSetting_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaOptionSetting_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblAhAuthAlgorithm_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_lblAhAuthAlgorithm_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblEspAuthAlgorithm_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_lblEspAuthAlgorithm_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblEspEncryptionAlgorithm_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_lblEspEncryptionAlgorithm_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblKeyExchange_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_lblKeyExchange_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_lblName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblSecurityProtocol_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_lblSecurityProtocol_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_pnlButtons_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_pnlButtons_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_pnlButtons_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_pnlButtons_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_pnlButtons_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pmlAhAuthAlgorithmInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pmlAhAuthAlgorithmInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pmlAhAuthAlgorithmInfo_lblAesGmac_Ah_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pmlAhAuthAlgorithmInfo_lblAesGmac_Ah_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pmlAhAuthAlgorithmInfo_lblAesXcbc_Ah_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pmlAhAuthAlgorithmInfo_lblAesXcbc_Ah_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pmlAhAuthAlgorithmInfo_lblMd5_Ah_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pmlAhAuthAlgorithmInfo_lblMd5_Ah_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pmlAhAuthAlgorithmInfo_lblSha1_Ah_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pmlAhAuthAlgorithmInfo_lblSha1_Ah_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pmlAhAuthAlgorithmInfo_lblSha2_Ah_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pmlAhAuthAlgorithmInfo_lblSha2_Ah_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlCommon() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlCommon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlCommon_lblCapsuleMode_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlCommon_lblCapsuleMode_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlCommon_lblScrapTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlCommon_lblScrapTime_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlCommon_lblTunnelEndPoint_Ace() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlCommon_lblTunnelEndPoint_Ace", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlCommon_rdoTransPort_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlCommon_rdoTransPort_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlCommon_rdoTransPort_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlCommon_rdoTransPort_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlCommon_rdoTunnel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlCommon_rdoTunnel_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlCommon_rdoTunnel_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlCommon_rdoTunnel_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlCommon_txtScrapTime_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlCommon_txtScrapTime_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup1_chkPerfectForwardSecrecy1_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup1_chkPerfectForward" &
                        "Secrecy1_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup1_chkPerfectForwardSecrecy1_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup1_chkPerfectForward" &
                        "Secrecy1_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup1_lblDiffieHellmanGroup_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup1_lblDiffieHellmanG" &
                        "roup_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup1_lblpnlDiffieHellmanGroup_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup1_lblpnlDiffieHellm" &
                        "anGroup_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup2_chkPerfectForwardSecrecy2_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup2_chkPerfectForward" &
                        "Secrecy2_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup2_chkPerfectForwardSecrecy2_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup2_chkPerfectForward" &
                        "Secrecy2_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup2_grpDiffieHellmanGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup2_grpDiffieHellmanG" &
                        "roup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup2_grpDiffieHellmanGroup_lblPriority1_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup2_grpDiffieHellmanG" &
                        "roup_lblPriority1_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup2_grpDiffieHellmanGroup_lblPriority2_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup2_grpDiffieHellmanG" &
                        "roup_lblPriority2_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup2_grpDiffieHellmanGroup_lblPriority3_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup2_grpDiffieHellmanG" &
                        "roup_lblPriority3_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup2_grpDiffieHellmanGroup_lblPriority4_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlDiffieHellmanGroup2_grpDiffieHellmanG" &
                        "roup_lblPriority4_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlEspAuthAlgorithmInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlEspAuthAlgorithmInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_tabIpsecSaSetting_pnlEspAuthAlgorithmInfo_lblAesXcbc_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_I" &
                        "psec_FIpsecSaSetting_tabIpsecSaSetting_pnlEspAuthAlgorithmInfo_lblAesXcbc_Acs", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
