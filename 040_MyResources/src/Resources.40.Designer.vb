Option Strict On
Option Explicit On


Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_pnlButtons_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_pnlButtons_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_pnlButtons_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_pnlButtons_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_rdoAggressiveMode_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_rdoAggressiveMode_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_rdoAggressiveMode_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_rdoAggressiveMode_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_rdoMainMode_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_rdoMainMode_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_rdoMainMode_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_rdoMainMode_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_tabIkeSetting_pnlDiffieHellmanGroupIke1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_tabIkeSetting_pnlDiffieHellmanGroupIke1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_tabIkeSetting_pnlDiffieHellmanGroupIke1_lblDiffieHellmanGroup_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_tabIkeSetting_pnlDiffieHellmanGroupIke1_lblDiffieHellmanGroup_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_tabIkeSetting_pnlDiffieHellmanGroupIke2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_tabIkeSetting_pnlDiffieHellmanGroupIke2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_tabIkeSetting_pnlDiffieHellmanGroupIke2_lblPriority1_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_tabIkeSetting_pnlDiffieHellmanGroupIke2_lblPriority1_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_tabIkeSetting_pnlDiffieHellmanGroupIke2_lblPriority2_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_tabIkeSetting_pnlDiffieHellmanGroupIke2_lblPriority2_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_tabIkeSetting_pnlDiffieHellmanGroupIke2_lblPriority3_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_tabIkeSetting_pnlDiffieHellmanGroupIke2_lblPriority3_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_tabIkeSetting_pnlDiffieHellmanGroupIke2_lblPriority4_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_tabIkeSetting_pnlDiffieHellmanGroupIke2_lblPriority4_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_tabIkeSetting_pnlEncryptionAlgorithmInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_tabIkeSetting_pnlEncryptionAlgorithmInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_tabIkeSetting_pnlEncryptionAlgorithmInfo_lblAesCbc_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_tabIkeSetting_pnlEncryptionAlgorithmInfo_lblAesCbc_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_tabIkeSetting_pnlEncryptionAlgorithmInfo_lblDes3Cbc_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_tabIkeSetting_pnlEncryptionAlgorithmInfo_lblDes3Cbc_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_tabIkeSetting_pnlEncryptionAlgorithmInfo_lblDesCbc_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_tabIkeSetting_pnlEncryptionAlgorithmInfo_lblDesCbc_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_tabIkeSetting_pnlEspAuthAlgorithmInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_tabIkeSetting_pnlEspAuthAlgorithmInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_tabIkeSetting_pnlEspAuthAlgorithmInfo_lblAesXcbc_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_tabIkeSetting_pnlEspAuthAlgorithmInfo_lblAesXcbc_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_tabIkeSetting_pnlEspAuthAlgorithmInfo_lblMd5_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_tabIkeSetting_pnlEspAuthAlgorithmInfo_lblMd5_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_tabIkeSetting_pnlEspAuthAlgorithmInfo_lblSha1_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_tabIkeSetting_pnlEspAuthAlgorithmInfo_lblSha1_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_tabIkeSetting_pnlEspAuthAlgorithmInfo_lblSha2_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_tabIkeSetting_pnlEspAuthAlgorithmInfo_lblSha2_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_txtEffectiveTime_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSetting_txtEffectiveTime_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpAuthAlgorithm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_grpAuthAlgorithm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmMd5_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmMd5_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmMd5_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmMd5_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmOff_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmOff_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmOff_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmOff_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmSha1_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmSha1_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmSha1_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmSha1_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpEncryptionAlgorithm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_grpEncryptionAlgorithm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithm3DesCbc_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithm3DesCbc_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithm3DesCbc_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithm3DesCbc_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithmDesCbc_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithmDesCbc_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithmDesCbc_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithmDesCbc_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithmOff_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithmOff_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithmOff_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithmOff_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IkeSettingRdo_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecPolicy() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IpsecPolicy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecPolicy_btnPfs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IpsecPolicy_btnPfs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecPolicy_btnPfs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IpsecPolicy_btnPfs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecPolicy_btnProtocol() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IpsecPolicy_btnProtocol", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecPolicy_btnProtocol_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IpsecPolicy_btnProtocol_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecPolicy_btnSa() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IpsecPolicy_btnSa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecPolicy_btnSa_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IpsecPolicy_btnSa_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecPolicy_lblAction_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IpsecPolicy_lblAction_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecPolicy_lblDetection_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_F" &
                        "IpsecPolicy_lblDetection_Acs", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
