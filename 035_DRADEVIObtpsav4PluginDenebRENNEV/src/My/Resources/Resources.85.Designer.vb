Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlLdapUser_chkEnablePassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlLdapUser_chkEnablePassword_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlLdapUser_lblAuthType_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlLdapUser_lblAuthType_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlLdapUser_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlLdapUser_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlLdapUser_lblDomainName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlLdapUser_lblDomainName_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlLdapUser_lblPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlLdapUser_lblPassword_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlLdapUser_lblUserName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlLdapUser_lblUserName_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlLdapUser_txtDomainName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlLdapUser_txtDomainName_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlLdapUser_txtPassword_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlLdapUser_txtPassword_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlLdapUser_txtUserName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlLdapUser_txtUserName_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlPortNo_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlPortNo_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlPortNo_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlPortNo_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlPortNo_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlPortNo_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlReferral_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlReferral_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlReferral_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlReferral_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlReferral_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlReferral_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSearchAttribute_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSearchAttribute_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSearchAttribute_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSearchAttribute_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSearchAttribute_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSearchAttribute_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSearchBase_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSearchBase_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSearchBase_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSearchBase_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSearchBase_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSearchBase_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlServerAddress_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlServerAddress_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlServerAddress_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlServerAddress_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlServerAddress_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlServerAddress_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSslOn_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSslOn_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSslOn_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSslOn_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSslOn_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSslOn_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSslOn_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSslOn_lblTitleName_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSslOn_txtItem_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSslOn_txtItem_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSynchronizedServer_btnDelete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSynchronizedServer_btnDelete", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSynchronizedServer_btnDelete_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSynchronizedServer_btnDelete_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSynchronizedServer_btnEdit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSynchronizedServer_btnEdit", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSynchronizedServer_btnEdit_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSynchronizedServer_btnEdit_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSynchronizedServer_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSynchronizedServer_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSynchronizedServer_lblServerID() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSynchronizedServer_lblServerID", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSynchronizedServer_lblServerName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSynchronizedServer_lblServerName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSynchronizedServer_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSynchronizedServer_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSynchronizedServer_txtID() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSynchronizedServer_txtID", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSynchronizedServer_txtSeverName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlSynchronizedServer_txtSeverName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlTimeOut_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlTimeOut_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlTimeOut_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlTimeOut_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlTimeOut_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlTimeOut_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkChain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkChain", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkChain_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkChain_T"& _ 
                        "oolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkCN() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkCN", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkCN_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkCN_ToolTi"& _ 
                        "p", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkExpirationDate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkExpirati"& _ 
                        "onDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkExpirationDate_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkExpirati"& _ 
                        "onDate_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkKeyDirections() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkKeyDirect"& _ 
                        "ions", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkKeyDirections_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkKeyDirect"& _ 
                        "ions_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkLapseConfirmation() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkLapseConf"& _ 
                        "irmation", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkLapseConfirmation_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthent"& _ 
                        "ication_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkLapseConf"& _ 
                        "irmation_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
