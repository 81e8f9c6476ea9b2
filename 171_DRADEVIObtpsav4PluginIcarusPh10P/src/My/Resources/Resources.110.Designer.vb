Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_txtHost_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditLDAP_pnlMain_grpInfo_txtHost_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_txtPortNumber_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditLDAP_pnlMain_grpInfo_txtPortNumber_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_txtSearchAttribute_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditLDAP_pnlMain_grpInfo_txtSearchAttribute_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_txtSearchBase_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditLDAP_pnlMain_grpInfo_txtSearchBase_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_txtSslPortNumber_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditLDAP_pnlMain_grpInfo_txtSslPortNumber_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_grpInfo_txtTimeOut_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditLDAP_pnlMain_grpInfo_txtTimeOut_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_lblMailNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditLDAP_pnlMain_lblMailNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_lblNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditLDAP_pnlMain_lblNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_lblServerName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditLDAP_pnlMain_lblServerName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditLDAP_pnlMain_txtServerName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditLDAP_pnlMain_txtServerName_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDS_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlButtons_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDS_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDS_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlButtons_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDS_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlButtons_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDS_pnlButtons_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDS_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlButtons_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDS_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlMain_grpInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDS_pnlMain_grpInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlMain_grpInfo_lblContext_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDS_pnlMain_grpInfo_lblContext_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlMain_grpInfo_lblTree_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDS_pnlMain_grpInfo_lblTree_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlMain_grpInfo_txtContext_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDS_pnlMain_grpInfo_txtContext_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlMain_grpInfo_txtTree_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDS_pnlMain_grpInfo_txtTree_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlMain_lblMailNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDS_pnlMain_lblMailNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlMain_lblNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDS_pnlMain_lblNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlMain_lblServerName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDS_pnlMain_lblServerName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDS_pnlMain_txtServerName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDS_pnlMain_txtServerName_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDSoverTcpip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDSoverTcpip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDSoverTcpip_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDSoverTcpip_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDSoverTcpip_pnlButtons_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDSoverTcpip_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDSoverTcpip_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDSoverTcpip_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDSoverTcpip_pnlButtons_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDSoverTcpip_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDSoverTcpip_pnlButtons_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDSoverTcpip_pnlButtons_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDSoverTcpip_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDSoverTcpip_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDSoverTcpip_pnlButtons_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDSoverTcpip_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDSoverTcpip_pnlMain_grpInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDSoverTcpip_pnlMain_grpInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDSoverTcpip_pnlMain_grpInfo_lblContext_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDSoverTcpip_pnlMain_grpInfo_lblContext_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDSoverTcpip_pnlMain_grpInfo_lblTree_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDSoverTcpip_pnlMain_grpInfo_lblTree_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDSoverTcpip_pnlMain_lblMailNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDSoverTcpip_pnlMain_lblMailNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNDSoverTcpip_pnlMain_lblServerName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNDSoverTcpip_pnlMain_lblServerName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv1_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv1_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv1_pnlButtons_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv1_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv1_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv1_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv1_pnlButtons_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv1_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv1_pnlButtons_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv1_pnlButtons_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv1_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv1_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv1_pnlButtons_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv1_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv1_pnlMain_grpInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv1_pnlMain_grpInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv1_pnlMain_grpInfo_lblDomain_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv1_pnlMain_grpInfo_lblDomain_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv1_pnlMain_grpInfo_txtDomain_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv1_pnlMain_grpInfo_txtDomain_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv1_pnlMain_lblMailNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv1_pnlMain_lblMailNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv1_pnlMain_lblNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv1_pnlMain_lblNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv1_pnlMain_lblServerName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv1_pnlMain_lblServerName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv1_pnlMain_txtServerName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv1_pnlMain_txtServerName_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv2_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlButtons_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv2_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv2_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlButtons_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv2_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlButtons_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv2_pnlButtons_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv2_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlButtons_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv2_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlMain_grpInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv2_pnlMain_grpInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_FEditNTLMv2_pnlMain_grpInfo_lblDomain_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_Setting_Authentication_AuthServer_" & _
                        "FEditNTLMv2_pnlMain_grpInfo_lblDomain_Acs", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
