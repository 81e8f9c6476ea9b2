Namespace My.Resources

    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlDetail_grpSetting_ctlPrintLimit_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlD" & _
                        "etail_grpSetting_ctlPrintLimit_lblTitleName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlDetail_grpSetting_ctlPrintLimit_txtItem_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlD" & _
                        "etail_grpSetting_ctlPrintLimit_txtItem_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlDetail_grpSetting_ctlPrintLimit_UnChecked() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlD" & _
                        "etail_grpSetting_ctlPrintLimit_UnChecked", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlDetail_grpSetting_ctlPrintLimitColor_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlD" & _
                        "etail_grpSetting_ctlPrintLimitColor_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlDetail_grpSetting_ctlPrintLimitColor_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlD" & _
                        "etail_grpSetting_ctlPrintLimitColor_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlDetail_grpSetting_ctlPrintLimitColor_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlD" & _
                        "etail_grpSetting_ctlPrintLimitColor_lblTitleName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlDetail_grpSetting_ctlPrintLimitColor_txtItem_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlD" & _
                        "etail_grpSetting_ctlPrintLimitColor_txtItem_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlDetail_grpSetting_ctlPrintLimitColor_UnChecked() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlD" & _
                        "etail_grpSetting_ctlPrintLimitColor_UnChecked", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlDetail_grpSetting_ctlPrintLimitMonochrome_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlD" & _
                        "etail_grpSetting_ctlPrintLimitMonochrome_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlDetail_grpSetting_ctlPrintLimitMonochrome_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlD" & _
                        "etail_grpSetting_ctlPrintLimitMonochrome_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlDetail_grpSetting_ctlPrintLimitMonochrome_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlD" & _
                        "etail_grpSetting_ctlPrintLimitMonochrome_lblTitleName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlDetail_grpSetting_ctlPrintLimitMonochrome_txtItem_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlD" & _
                        "etail_grpSetting_ctlPrintLimitMonochrome_txtItem_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlDetail_grpSetting_ctlPrintLimitMonochrome_UnChecked() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlD" & _
                        "etail_grpSetting_ctlPrintLimitMonochrome_UnChecked", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlDetail_grpSetting_ctlServerDownLimit_Checked() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlD" & _
                        "etail_grpSetting_ctlServerDownLimit_Checked", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlDetail_grpSetting_ctlServerDownLimit_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlD" & _
                        "etail_grpSetting_ctlServerDownLimit_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlDetail_grpSetting_ctlServerDownLimit_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlD" & _
                        "etail_grpSetting_ctlServerDownLimit_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlDetail_grpSetting_ctlServerDownLimit_UnChecked() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlD" & _
                        "etail_grpSetting_ctlServerDownLimit_UnChecked", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlD" & _
                        "etail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlMode_pnlDispMode_lblMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpExServerDownSetting_pnlMo" & _
                        "de_pnlDispMode_lblMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_lb" & _
                        "lTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlLdapUser_chkEnablePassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlLdapUser_chkEnablePassword_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlLdapUser_chkEnablePassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlLdapUser_chkEnablePassword_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlLdapUser_lblAuthType_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlLdapUser_lblAuthType_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlLdapUser_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlLdapUser_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlLdapUser_lblDomainName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlLdapUser_lblDomainName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlLdapUser_lblPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlLdapUser_lblPassword_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlLdapUser_lblUserName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlLdapUser_lblUserName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlLdapUser_txtDomainName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlLdapUser_txtDomainName_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlLdapUser_txtPassword_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlLdapUser_txtPassword_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlLdapUser_txtUserName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlLdapUser_txtUserName_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlPortNo_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlPortNo_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlPortNo_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlPortNo_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlPortNo_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlPortNo_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlReferral_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlReferral_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlReferral_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlReferral_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlReferral_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlReferral_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSearchAttribute_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlSearchAttribute_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSearchAttribute_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlSearchAttribute_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSearchAttribute_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlSearchAttribute_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSearchBase_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlSearchBase_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSearchBase_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlSearchBase_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSearchBase_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlSearchBase_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlServerAddress_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlServerAddress_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlServerAddress_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlServerAddress_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlServerAddress_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlServerAddress_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSslOn_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlSslOn_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSslOn_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlSslOn_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSslOn_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlSslOn_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSslOn_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlSslOn_lblTitleName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSslOn_txtItem_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlSslOn_txtItem_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSynchronizedServer_btnDelete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlSynchronizedServer_btnDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSynchronizedServer_btnDelete_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlSynchronizedServer_btnDelete_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSynchronizedServer_btnEdit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlSynchronizedServer_btnEdit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pnlDetail_grpSetting_ctlSynchronizedServer_btnEdit_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AuthSetting_MfpPrintEasyAuthentication_pn" & _
                        "lDetail_grpSetting_ctlSynchronizedServer_btnEdit_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
