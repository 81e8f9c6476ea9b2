Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendBinaryDivision_lblTitleName_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendBinaryDivision_lblTitleName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendBinaryDivision_lblTitleName_Acs_Tool" & _
                        "Tip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendBinaryDivision_txtItem_lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendBinaryDivision_txtItem_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendBinaryDivision_txtItem_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendBinaryDivision_txtItem_lblSupplement_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendBinaryDivision_txtItem_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendBinaryDivision_txtItem_lblSupplement" & _
                        "_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkChain に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkChain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkChain" & _
                        "", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkChain_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkChain_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkChain_" & _
                        "ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkCN に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkCN() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkCN", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkCN_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkCN_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkCN_Too" & _
                        "lTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkExpirationDate に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkExpirationDate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkExpira" & _
                        "tionDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkExpirationDate_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkExpirationDate_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkExpira" & _
                        "tionDate_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkKeyDirections に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkKeyDirections() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkKeyDi" & _
                        "rections", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkKeyDirections_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkKeyDirections_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkKeyDi" & _
                        "rections_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkLapseConfirmation に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkLapseConfirmation() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkLapseC" & _
                        "onfirmation", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkLapseConfirmation_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkLapseConfirmation_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_grpSetting_chkLapseC" & _
                        "onfirmation_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendCheckCertificate_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendEnable_chkData_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendEnable_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendEnable_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendEnable_chkData_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendEnable_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendEnable_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendEnable_lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendEnable_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendEnable_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendFrom_lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendFrom_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendFrom_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendFrom_lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendFrom_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendFrom_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendFrom_lblTitle_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendFrom_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendFrom_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendFrom_txtData_lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendFrom_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendFrom_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendFrom_txtData_lblSupplement_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendFrom_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendFrom_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendPortNo_lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendPortNo_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendPortNo_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendPortNo_lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendPortNo_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendPortNo_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendPortNo_lblTitle_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendPortNo_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendPortNo_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendPortNo_txtData_lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendPortNo_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendPortNo_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendPortNo_txtData_lblSupplement_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendPortNo_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendPortNo_txtData_lblSupplement_ToolTip" & _
                        "", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendScanSending_chkData_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendScanSending_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendScanSending_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendScanSending_chkData_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendScanSending_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendScanSending_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendScanSending_lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendScanSending_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendScanSending_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerAddress_lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerAddress_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendServerAddress_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerAddress_lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerAddress_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendServerAddress_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerAddress_lblTitle_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerAddress_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendServerAddress_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerAddress_txtData_lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerAddress_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendServerAddress_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerAddress_txtData_lblSupplement_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerAddress_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendServerAddress_txtData_lblSupplement_T" & _
                        "oolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_chkData_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_chkData_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_lblTitleName_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_lblTitleName_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_lblTitleName_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_lblTitleName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_lblTitleName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_txtItem_lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_txtItem_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_txtItem_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_txtItem_lblSupplement_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_txtItem_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendServerLimit_txtItem_lblSupplement_Too" & _
                        "lTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendSslTslPortNo_lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendSslTslPortNo_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendSslTslPortNo_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendStatusNotify_chkData_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendStatusNotify_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendStatusNotify_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendStatusNotify_chkData_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendStatusNotify_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendStatusNotify_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendStatusNotify_lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendStatusNotify_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendStatusNotify_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendTimeOut_lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendTimeOut_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendTimeOut_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendTimeOut_lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSmtpSetting_pnlDetail_grpSetting_ctlMailSendTimeOut_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailSm" & _
                        "tpSetting_pnlDetail_grpSetting_ctlMailSendTimeOut_lblTitle_Acs", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
