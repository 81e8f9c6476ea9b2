Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_txtDataFrom_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1" & _
                        "_txtDataFrom_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_txtDataFrom_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1" & _
                        "_txtDataFrom_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_txtDataTill_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1" & _
                        "_txtDataTill_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_txtDataTill_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1" & _
                        "_txtDataTill_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_btnClearSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2" & _
                        "_btnClearSetting_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_btnClearSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2" & _
                        "_btnClearSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2" & _
                        "_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_lblTitleFrom_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2" & _
                        "_lblTitleFrom_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_lblTitleFrom_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2" & _
                        "_lblTitleFrom_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_lblTitleTill_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2" & _
                        "_lblTitleTill_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_lblTitleTill_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2" & _
                        "_lblTitleTill_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_txtDataFrom_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2" & _
                        "_txtDataFrom_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_txtDataFrom_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2" & _
                        "_txtDataFrom_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_txtDataTill_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2" & _
                        "_txtDataTill_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_txtDataTill_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2" & _
                        "_txtDataTill_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_btnClearSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3" & _
                        "_btnClearSetting_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_btnClearSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3" & _
                        "_btnClearSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3" & _
                        "_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_lblTitleFrom_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3" & _
                        "_lblTitleFrom_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_lblTitleFrom_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3" & _
                        "_lblTitleFrom_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_lblTitleTill_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3" & _
                        "_lblTitleTill_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_lblTitleTill_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3" & _
                        "_lblTitleTill_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_txtDataFrom_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3" & _
                        "_txtDataFrom_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_txtDataFrom_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3" & _
                        "_txtDataFrom_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_txtDataTill_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3" & _
                        "_txtDataTill_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_txtDataTill_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3" & _
                        "_txtDataTill_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_btnClearSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4" & _
                        "_btnClearSetting_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_btnClearSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4" & _
                        "_btnClearSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4" & _
                        "_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_lblTitleFrom_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4" & _
                        "_lblTitleFrom_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_lblTitleFrom_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4" & _
                        "_lblTitleFrom_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_lblTitleTill_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4" & _
                        "_lblTitleTill_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_lblTitleTill_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4" & _
                        "_lblTitleTill_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_txtDataFrom_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4" & _
                        "_txtDataFrom_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_txtDataFrom_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4" & _
                        "_txtDataFrom_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_txtDataTill_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4" & _
                        "_txtDataTill_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_txtDataTill_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4" & _
                        "_txtDataTill_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange5_btnClearSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange5" & _
                        "_btnClearSetting_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange5_btnClearSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange5" & _
                        "_btnClearSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange5_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange5" & _
                        "_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange5_lblTitleFrom_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange5" & _
                        "_lblTitleFrom_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange5_lblTitleFrom_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange5" & _
                        "_lblTitleFrom_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange5_lblTitleTill_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange5" & _
                        "_lblTitleTill_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange5_lblTitleTill_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange5" & _
                        "_lblTitleTill_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange5_txtDataFrom_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange5" & _
                        "_txtDataFrom_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  (ResourceString)
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange5_txtDataFrom_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IP" & _
                        "Filtering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange5" & _
                        "_txtDataFrom_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
