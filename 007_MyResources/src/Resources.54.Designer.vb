Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeCheckCertificate.grpSetting.chkChain の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeCheckCertificate_grpSetting_chkChain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeCheckCertificate_grpSetting_chkChain", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeCheckCertificate.grpSetting.chkChain_ToolTip の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeCheckCertificate_grpSetting_chkChain_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeCheckCertificate_grpSetting_chkChain_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeCheckCertificate.grpSetting.chkExpirationDate の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeCheckCertificate_grpSetting_chkExpirationDate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeCheckCertificate_grpSetting_chkExpirationDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeCheckCertificate.grpSetting.chkExpirationDate_ToolTip の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeCheckCertificate_grpSetting_chkExpirationDate_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeCheckCertificate_grpSetting_chkExpirationDate_T" & _
                        "oolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeCheckCertificate.grpSetting.chkKeyDirections の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeCheckCertificate_grpSetting_chkKeyDirections() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeCheckCertificate_grpSetting_chkKeyDirections", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeCheckCertificate.grpSetting.chkKeyDirections_ToolTip の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeCheckCertificate_grpSetting_chkKeyDirections_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeCheckCertificate_grpSetting_chkKeyDirections_To" & _
                        "olTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeCheckCertificate.grpSetting.chkLapseConfirmation の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeCheckCertificate_grpSetting_chkLapseConfirmation() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeCheckCertificate_grpSetting_chkLapseConfirmatio" & _
                        "n", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeCheckCertificate.grpSetting.chkLapseConfirmation_ToolTip の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeCheckCertificate_grpSetting_chkLapseConfirmation_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeCheckCertificate_grpSetting_chkLapseConfirmatio" & _
                        "n_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeCheckCertificate.lblDetail の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeCheckCertificate_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeCheckCertificate_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeCondition.chkData_Acs の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeCondition_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeCondition_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeCondition.chkData_Acs_ToolTip の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeCondition_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeCondition_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeCondition.lblDetail の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeCondition_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeCondition_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeCondition.lblTitle_Acs の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeCondition_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeCondition_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeCondition.txtData_lblSupplement の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeCondition_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeCondition_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeEnable.chkData_Acs の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeEnable_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeEnable_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeEnable.chkData_Acs_ToolTip の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeEnable_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeEnable_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeEnable.lblDetail の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeEnable_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeEnable_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeEncryption.lblDetail の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeEncryption_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeEncryption_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeEncryption.lblTitle_Acs の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeEncryption_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeEncryption_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimePrintInfomation.chkData_Acs の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimePrintInfomation_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimePrintInfomation_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimePrintInfomation.chkData_Acs_ToolTip の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimePrintInfomation_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimePrintInfomation_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimePrintInfomation.lblDetail の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimePrintInfomation_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimePrintInfomation_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeSignature.lblDetail の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeSignature_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeSignature_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeSignature.lblTitle_Acs の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeSignature_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeSignature_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeUntrustedMail.chkData_Acs の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeUntrustedMail_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeUntrustedMail_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeUntrustedMail.chkData_Acs_ToolTip の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeUntrustedMail_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeUntrustedMail_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.grpSetting.ctlSmimeUntrustedMail.lblDetail の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_grpSetting_ctlSmimeUntrustedMail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSmimeUntrustedMail_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlDetail.lblDetail の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSmimeSetting.pnlMode.lblName の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSmimeSetti" & _
                        "ng_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.lblTitle_Acs の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.lblTitle_Acs_ToolTip の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpContextName.lblDetail の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpContextName_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpContextName_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpContextName.lblTitle_Acs の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpContextName_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpContextName_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpContextName.lblTitle_Acs_ToolTip の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpContextName_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpContextName_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpContextName.txtData_lblSupplement の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpContextName_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpContextName_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpContextName.txtData_lblSupplement_ToolTip の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpContextName_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpContextName_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpDiscoveryUser.chkData_Acs の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpDiscoveryUser_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpDiscoveryUser_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpDiscoveryUser.chkData_Acs_ToolTip の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpDiscoveryUser_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpDiscoveryUser_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpDiscoveryUser.lblDetail の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpDiscoveryUser_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpDiscoveryUser_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpDiscoveryUser.lblTitleName_Acs の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpDiscoveryUser_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpDiscoveryUser_lblTitleName_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpDiscoveryUser.lblTitleName_Acs_ToolTip の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpDiscoveryUser_lblTitleName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpDiscoveryUser_lblTitleName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpDiscoveryUser.txtItem_lblSupplement の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpDiscoveryUser_txtItem_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpDiscoveryUser_txtItem_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpDiscoveryUser.txtItem_lblSupplement_ToolTip の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpDiscoveryUser_txtItem_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpDiscoveryUser_txtItem_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpEnable.chkData_Acs の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpEnable_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpEnable_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpEnable.chkData_Acs_ToolTip の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpEnable_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpEnable_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpEnable.lblDetail の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpEnable_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpEnable_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpReadCommunityName.lblDetail の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpReadCommunityName_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpReadCommunityName_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpReadCommunityName.lblTitle_Acs の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpReadCommunityName_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpReadCommunityName_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpReadCommunityName.lblTitle_Acs_ToolTip の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpReadCommunityName_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpReadCommunityName_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpReadCommunityName.txtData_lblSupplement の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpReadCommunityName_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpReadCommunityName_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpReadCommunityName.txtData_lblSupplement_ToolTip の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpReadCommunityName_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpReadCommunityName_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  規則的に一致する DRADEVIO.bt.psa.v4.Plugin.CtrPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpSnmpSetting.pnlDetail.grpSetting.ctlSnmpReadUserName.chkEnable_Acs の型指定された文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting_pnlDetail_grpSetting_ctlSnmpReadUserName_chkEnable_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpSnmpSetting" & _
                        "_pnlDetail_grpSetting_ctlSnmpReadUserName_chkEnable_Acs", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
