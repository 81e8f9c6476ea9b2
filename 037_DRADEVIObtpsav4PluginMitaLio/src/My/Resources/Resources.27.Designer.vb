Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlServiceNumber.txtData.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlServiceNumber_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlServiceNumber_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSiteInfo.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSiteInfo_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSiteInfo_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSiteInfo.lblTitle に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSiteInfo_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSiteInfo_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSiteInfo.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSiteInfo_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSiteInfo_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSiteInfo.lblTitle_Acs.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSiteInfo_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSiteInfo_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSiteInfo.lblTitle.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSiteInfo_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSiteInfo_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSiteInfo.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSiteInfo_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSiteInfo_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSiteInfo.txtData.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSiteInfo_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSiteInfo_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSiteName.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSiteName_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSiteName_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSiteName.lblTitle に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSiteName_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSiteName_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSiteName.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSiteName_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSiteName_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSiteName.lblTitle_Acs.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSiteName_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSiteName_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSiteName.lblTitle.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSiteName_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSiteName_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSiteName.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSiteName_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSiteName_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSiteName.txtData.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSiteName_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSiteName_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSupplyInfo.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSupplyInfo_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSupplyInfo_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSupplyInfo.lblTitle に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSupplyInfo_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSupplyInfo_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSupplyInfo.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSupplyInfo_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSupplyInfo_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSupplyInfo.lblTitle_Acs.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSupplyInfo_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSupplyInfo_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSupplyInfo.lblTitle.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSupplyInfo_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSupplyInfo_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSupplyInfo.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSupplyInfo_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSupplyInfo_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.grpSetting.ctlSupplyInfo.txtData.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_grpSetting_ctlSupplyInfo_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_grpSetting_ctlSupplyInfo_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlDetail.lblDetail.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlMode.lblName に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpOnlineSupportSetting_pnlMode.lblName.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetting_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpOnlineSupportSetti" & _
                        "ng_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpPawerManageInfo_lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpPawerManageInfo_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpPawerManageInfo_lbl" & _
                        "Title_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpPawerManageInfo_lblTitle_Acs.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpPawerManageInfo_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpPawerManageInfo_lbl" & _
                        "Title_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpPawerManageInfo_pnlMode.lblName に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpPawerManageInfo_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpPawerManageInfo_pnl" & _
                        "Mode_lblName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpPawerManageInfo_pnlMode.lblName.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpPawerManageInfo_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpPawerManageInfo_pnl" & _
                        "Mode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_l" & _
                        "blTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel01.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel01_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel01_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel01.lblLevel_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel01_lblLevel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel01_lblLevel_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel01.lblName_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel01_lblName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel01_lblName_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel01.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel01_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel01_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel02.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel02_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel02_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel02.lblLevel_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel02_lblLevel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel02_lblLevel_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel02.lblName_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel02_lblName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel02_lblName_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel02.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel02_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel02_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel03.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel03_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel03_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel03.lblLevel_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel03_lblLevel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel03_lblLevel_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel03.lblName_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel03_lblName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel03_lblName_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel03.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel03_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel03_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel04.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel04_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel04_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel04.lblLevel_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel04_lblLevel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel04_lblLevel_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel04.lblName_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel04_lblName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel04_lblName_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel04.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel04_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel04_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel05.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel05_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel05_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel05.lblLevel_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel05_lblLevel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel05_lblLevel_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel05.lblName_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel05_lblName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel05_lblName_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel05.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel05_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel05_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel06.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel06_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel06_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel06.lblLevel_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel06_lblLevel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel06_lblLevel_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel06.lblName_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel06_lblName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel06_lblName_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel06.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel06_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel06_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting.MfpReferGroupSetting_pnlDetail.grpSetting.ctlReferLevel07.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel07_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_p" & _
                        "nlDetail_grpSetting_ctlReferLevel07_lblDetail", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
