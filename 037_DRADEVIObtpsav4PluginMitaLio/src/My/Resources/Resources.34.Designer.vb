Namespace My.Resources

    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ip"& _ 
                        "sec_FPfsSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ip"& _ 
                        "sec_FPfsSetting_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ip"& _ 
                        "sec_FPfsSetting_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ip"& _ 
                        "sec_FPfsSetting_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ip"& _ 
                        "sec_FPfsSetting_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_chkPerfectForwardSecrecy_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ip"& _ 
                        "sec_FPfsSetting_chkPerfectForwardSecrecy_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_chkPerfectForwardSecrecy_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ip"& _ 
                        "sec_FPfsSetting_chkPerfectForwardSecrecy_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_lblAddress_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ip"& _ 
                        "sec_FPfsSetting_lblAddress_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_lblCapsuleMode_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ip"& _ 
                        "sec_FPfsSetting_lblCapsuleMode_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ip"& _ 
                        "sec_FPfsSetting_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_lblPreSharedKey_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ip"& _ 
                        "sec_FPfsSetting_lblPreSharedKey_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ip"& _ 
                        "sec_FPfsSetting_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ip"& _ 
                        "sec_FPfsSetting_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_txtAddress_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ip"& _ 
                        "sec_FPfsSetting_txtAddress_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ipsec_FPfsSetting_txtPreSharedKey_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_Ip"& _ 
                        "sec_FPfsSetting_txtPreSharedKey_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_chkEnablePassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_chkEnablePassword_"& _ 
                        "Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_chkEnablePassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_chkEnablePassword_"& _ 
                        "Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_lblAuthType_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_lblAuthType_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_lblAuthType_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_lblAuthType_Acs_Too"& _ 
                        "lTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_lblDomainName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_lblDomainName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_lblDomainName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_lblDomainName_Acs_T"& _ 
                        "oolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_lblPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_lblPassword_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_lblPassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_lblPassword_Acs_Too"& _ 
                        "lTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_lblUserName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_lblUserName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_lblUserName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_lblUserName_Acs_Too"& _ 
                        "lTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_txtDomainName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_txtDomainName_lblSu"& _ 
                        "pplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_txtDomainName_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_txtDomainName_lblSu"& _ 
                        "pplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_txtPassword_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_txtPassword_lblSupp"& _ 
                        "lement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_txtPassword_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_txtPassword_lblSupp"& _ 
                        "lement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_txtUserName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_txtUserName_lblSupp"& _ 
                        "lement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_txtUserName_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapAuthSetting_txtUserName_lblSupp"& _ 
                        "lement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chkChain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chk"& _ 
                        "Chain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chkChain_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chk"& _ 
                        "Chain_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chkCN() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chk"& _ 
                        "CN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chkCN_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chk"& _ 
                        "CN_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chkExpirationDate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chk"& _ 
                        "ExpirationDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chkExpirationDate_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chk"& _ 
                        "ExpirationDate_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chkKeyDirections() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chk"& _ 
                        "KeyDirections", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chkKeyDirections_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chk"& _ 
                        "KeyDirections_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chkLapseConfirmation() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chk"& _ 
                        "LapseConfirmation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chkLapseConfirmation_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_grpSetting_chk"& _ 
                        "LapseConfirmation_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapCheckCertificate_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapConnectTest_btnConnect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapConnectTest_btnConnect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapConnectTest_btnConnect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapConnectTest_btnConnect_Acs_Tool"& _ 
                        "Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapConnectTest_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapConnectTest_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapConnectTest_lblDomainName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapConnectTest_lblDomainName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapConnectTest_lblLoginName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapConnectTest_lblLoginName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapConnectTest_txｔDomainName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapConnectTest_txｔDomainName_ToolT"& _ 
                        "ip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LDAP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapConnectTest_ｔｘｔLoginName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_Network_LD"& _ 
                        "AP_MfpServerSetting_pnlDetail_grpSetting_ctlLdapConnectTest_ｔｘｔLoginName_T"& _ 
                        "oolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
