Option Strict On
Option Explicit On


Namespace My.Resources
    
    Partial Friend Module Resources
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlLdapUser_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlLdapUser_lblTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlLdapUser_lblUser() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlLdapUser_lblUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlLdapUser_lblUserName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlLdapUser_lblUserName_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlLdapUser_txtDomainName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlLdapUser_txtDomainName_lblSupplement", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlLdapUser_txtPassword_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlLdapUser_txtPassword_lblSupplement", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlLdapUser_txtUserName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlLdapUser_txtUserName_lblSupplement", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlPortNo_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlPortNo_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlPortNo_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlPortNo_lblTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlReferral_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlReferral_chkData_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlReferral_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlReferral_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSearchAttribute_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSearchAttribute_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSearchAttribute_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSearchAttribute_lblTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSearchBase_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSearchBase_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSearchBase_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSearchBase_lblTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlServerAddress_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlServerAddress_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlServerAddress_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlServerAddress_lblTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSslOn_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSslOn_chkData_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSslOn_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSslOn_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSslOn_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSslOn_lblTitleName_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSslPortNo_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSslPortNo_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSslPortNo_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSslPortNo_lblTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSynchronizedServer_btnDelete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSynchronizedServer_btnDelete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSynchronizedServer_btnDelete_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSynchronizedServer_btnDelete_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSynchronizedServer_btnEdit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSynchronizedServer_btnEdit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSynchronizedServer_btnEdit_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSynchronizedServer_btnEdit_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSynchronizedServer_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSynchronizedServer_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSynchronizedServer_lblServerID() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSynchronizedServer_lblServerID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSynchronizedServer_lblServerName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSynchronizedServer_lblServerName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSynchronizedServer_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSynchronizedServer_lblTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSynchronizedServer_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlSynchronizedServer_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlTimeOut_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlTimeOut_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlTimeOut_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlTimeOut_lblTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlTimeOut_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlTimeOut_txtData_lblSupplement", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlUserNameAttribute_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlUserNameAttribute_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlUserNameAttribute_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlUserNameAttribute_lblTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkChain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkChain", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkCN() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkCN", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkExpirationDate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkExpirationDate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkKeyDirections() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkKeyDirections", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkLapseConfirmation() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlVerificationStrength_grpSetting_chkLapseConfirmation", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlVerificationStrength_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_grpSetting_ctlVerificationStrength_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlMode_pnlDispMode_lblMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthLdapServerSetting_pnlMode_pnlDispMode_lblMode", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting_ctlAddressLock_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting_ctlAddressLock_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting_ctlAddressLock_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting_ctlAddressLock_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting_ctlAuthDataRegisterLock_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting_ctlAuthDataRegisterLo"& _ 
                        "ck_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting_ctlAuthDataRegisterLock_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting_ctlAuthDataRegisterLo"& _ 
                        "ck_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting_ctlDeleteJobLock_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting_ctlDeleteJobLock_lblDet"& _ 
                        "ail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting_ctlDeleteJobLock_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting_ctlDeleteJobLock_lblTitl"& _ 
                        "e_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting_ctlFromAddressLock_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting_ctlFromAddressLock_lblD"& _ 
                        "etail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting_ctlFromAddressLock_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting_ctlFromAddressLock_lblT"& _ 
                        "itle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting_ctlMagnificationLock_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AuthSetting_MfpAuthProhibitionSetting_pnlDetail_grpSetting_ctlMagnificationLock_l"& _ 
                        "blDetail", resourceCulture)
            End Get
        End Property
        
    End Module
End Namespace
