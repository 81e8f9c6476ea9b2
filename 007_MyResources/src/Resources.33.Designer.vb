Option Strict On
Option Explicit On

Namespace My.Resources

    Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpRejectionSetting_pnlDetail_grpSetting_ctlIPFilteringRejectionRange5_lblTitleTill_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri" & _
                        "ng_MfpRejectionSetting_pnlDetail_grpSetting_ctlIPFilteringRejectionRange5_lblT" & _
                        "itleTill_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpRejectionSetting_pnlDetail_grpSetting_ctlIPFilteringRejectionRange5_txtDataFrom_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri" & _
                        "ng_MfpRejectionSetting_pnlDetail_grpSetting_ctlIPFilteringRejectionRange5_txtD" & _
                        "ataFrom_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpRejectionSetting_pnlDetail_grpSetting_ctlIPFilteringRejectionRange5_txtDataFrom_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri" & _
                        "ng_MfpRejectionSetting_pnlDetail_grpSetting_ctlIPFilteringRejectionRange5_txtD" & _
                        "ataFrom_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpRejectionSetting_pnlDetail_grpSetting_ctlIPFilteringRejectionRange5_txtDataTill_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri" & _
                        "ng_MfpRejectionSetting_pnlDetail_grpSetting_ctlIPFilteringRejectionRange5_txtD" & _
                        "ataTill_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpRejectionSetting_pnlDetail_grpSetting_ctlIPFilteringRejectionRange5_txtDataTill_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri" & _
                        "ng_MfpRejectionSetting_pnlDetail_grpSetting_ctlIPFilteringRejectionRange5_txtD" & _
                        "ataTill_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpRejectionSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri" & _
                        "ng_MfpRejectionSetting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpRejectionSetting_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri" & _
                        "ng_MfpRejectionSetting_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpRejectionSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri" & _
                        "ng_MfpRejectionSetting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpRejectionSetting_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri" & _
                        "ng_MfpRejectionSetting_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpRejectionSetting_pnlTemplate_grpTemplate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri" & _
                        "ng_MfpRejectionSetting_pnlTemplate_grpTemplate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpRejectionSetting_pnlTemplate_grpTemplate_bntAddTemplate_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri" & _
                        "ng_MfpRejectionSetting_pnlTemplate_grpTemplate_bntAddTemplate_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpRejectionSetting_pnlTemplate_grpTemplate_bntAddTemplate_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri" & _
                        "ng_MfpRejectionSetting_pnlTemplate_grpTemplate_bntAddTemplate_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpRejectionSetting_pnlTemplate_grpTemplate_btnSelectTemplate_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri" & _
                        "ng_MfpRejectionSetting_pnlTemplate_grpTemplate_btnSelectTemplate_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpRejectionSetting_pnlTemplate_grpTemplate_btnSelectTemplate_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri" & _
                        "ng_MfpRejectionSetting_pnlTemplate_grpTemplate_btnSelectTemplate_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "Setting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "Setting_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "Setting_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "Setting_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "Setting_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_lblAuthenticationAlgorithm_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "Setting_lblAuthenticationAlgorithm_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_lblEncryptionAlgorithm_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "Setting_lblEncryptionAlgorithm_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "Setting_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "Setting_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSetting_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "Setting_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpAuthAlgorithm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_grpAuthAlgorithm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmMd5_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmMd5_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmMd5_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmMd5_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmOff_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmOff_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmOff_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmOff_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmSha1_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmSha1_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmSha1_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_grpAuthAlgorithm_rdoAuthAlgorithmSha1_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpEncryptionAlgorithm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_grpEncryptionAlgorithm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithm3DesCbc_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithm3DesCbc_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithm3DesCbc_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithm3DesCbc_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithmDesCbc_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithmDesCbc_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithmDesCbc_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithmDesCbc_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithmOff_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithmOff_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithmOff_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_grpEncryptionAlgorithm_rdoEncryptionAlgorithmOff_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIkeSettingRdo_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIke" & _
                        "SettingRdo_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIps" & _
                        "ecSaSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIps" & _
                        "ecSaSetting_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIps" & _
                        "ecSaSetting_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIps" & _
                        "ecSaSetting_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIps" & _
                        "ecSaSetting_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblAhAuthAlgorithm_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIps" & _
                        "ecSaSetting_lblAhAuthAlgorithm_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblEspAuthAlgorithm_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIps" & _
                        "ecSaSetting_lblEspAuthAlgorithm_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblEspEncryptionAlgorithm_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIps" & _
                        "ecSaSetting_lblEspEncryptionAlgorithm_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIps" & _
                        "ecSaSetting_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lblSecurityProtocol_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIps" & _
                        "ecSaSetting_lblSecurityProtocol_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIps" & _
                        "ecSaSetting_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIpsecSaSetting_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_Ipsec_FIps" & _
                        "ecSaSetting_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
