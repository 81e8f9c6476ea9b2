Namespace My.Resources

    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTcpSocketSetting_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTc" & _
                        "pSocketSetting_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTcpSocketSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTc" & _
                        "pSocketSetting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTcpSocketSetting_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTc" & _
                        "pSocketSetting_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting_ctlNtpAutoTimeSetting_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting_ctlNtpAutoTimeSetting_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting_ctlNtpAutoTimeSetting_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting_ctlNtpAutoTimeSetting_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting_ctlNtpAutoTimeSetting_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting_ctlNtpAutoTimeSetting_lblTitleName_A" & _
                        "cs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting_ctlNtpEnable_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting_ctlNtpEnable_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting_ctlNtpEnable_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting_ctlNtpEnable_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting_ctlNtpEnable_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting_ctlNtpEnable_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting_ctlNtpIpv6ServerAddressAutoObtain_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting_ctlNtpIpv6ServerAddressAutoObtain_ch" & _
                        "kData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting_ctlNtpIpv6ServerAddressAutoObtain_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting_ctlNtpIpv6ServerAddressAutoObtain_ch" & _
                        "kData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting_ctlNtpIpv6ServerAddressAutoObtain_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting_ctlNtpIpv6ServerAddressAutoObtain_lb" & _
                        "lDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting_ctlNtpPortNo_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting_ctlNtpPortNo_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting_ctlNtpPortNo_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting_ctlNtpPortNo_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting_ctlNtpPortNo_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting_ctlNtpPortNo_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting_ctlNtpPortNo_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting_ctlNtpPortNo_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting_ctlNtpPortNo_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting_ctlNtpPortNo_txtData_lblSupplement_T" & _
                        "oolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting_ctlNtpServerAddress_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting_ctlNtpServerAddress_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting_ctlNtpServerAddress_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting_ctlNtpServerAddress_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting_ctlNtpServerAddress_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting_ctlNtpServerAddress_lblTitle_Acs_Too" & _
                        "lTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting_ctlNtpServerAddress_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting_ctlNtpServerAddress_txtData_lblSuppl" & _
                        "ement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_grpSetting_ctlNtpServerAddress_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_grpSetting_ctlNtpServerAddress_txtData_lblSuppl" & _
                        "ement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTimeCompensationSetting_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpTi" & _
                        "meCompensationSetting_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_lblDetail_Text() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_lblDetail_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_lblTitle_Acs_Text() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_lblTitle_Acs_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrEnable_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrEnable_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrEnable_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrEnable_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrEnable_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrEnable_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrPassword__lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrPassword__lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrPassword_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrPassword_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrPassword_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrPassword_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrPassword_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrPassword_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrPassword_lblOldPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrPassword_lblOldPassword_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrPassword_lblRePassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrPassword_lblRePassword_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrPassword_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrPassword_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrPassword_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrPassword_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrPassword_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrPassword_lblTitleName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrSSL_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrSSL_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrSSL_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_pnlDetail_grpSetting_ctlWebDavSvrSSL_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavServerSetting_pnlMode_txtTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavServerSetting_pnlMode_txtTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavSetting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavSetting_pnlDetail_grpSetting_ctlWebDavCharSet_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavSetting_pnlDetail_grpSetting_ctlWebDavCharSet_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavSetting_pnlDetail_grpSetting_ctlWebDavCharSet_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavSetting_pnlDetail_grpSetting_ctlWebDavCharSet_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWebDavSetting_pnlDetail_grpSetting_ctlWebDavCheckCertificate_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_MdiChild_AdminSetting_Network_MfpWe"& _ 
"bDavSetting_pnlDetail_grpSetting_ctlWebDavCheckCertificate_grpSetting", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
