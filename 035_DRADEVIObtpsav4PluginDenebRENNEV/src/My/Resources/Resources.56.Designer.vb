Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPFilteringInfo_grpRejection_chkRejectionEnable_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPF" &
                        "ilteringInfo_grpRejection_chkRejectionEnable_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPFilteringInfo_grpRejection_lblRejectionEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPF" &
                        "ilteringInfo_grpRejection_lblRejectionEnable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPFilteringInfo_grpRejection_lblRejectionEnable_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPF" &
                        "ilteringInfo_grpRejection_lblRejectionEnable_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPFilteringInfo_grpTemplate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPF" &
                        "ilteringInfo_grpTemplate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPFilteringInfo_grpTemplate_bntAddTemplate_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPF" &
                        "ilteringInfo_grpTemplate_bntAddTemplate_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPFilteringInfo_grpTemplate_bntAddTemplate_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPF" &
                        "ilteringInfo_grpTemplate_bntAddTemplate_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPFilteringInfo_grpTemplate_btnSelectTemplate_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPF" &
                        "ilteringInfo_grpTemplate_btnSelectTemplate_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPFilteringInfo_grpTemplate_btnSelectTemplate_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPF" &
                        "ilteringInfo_grpTemplate_btnSelectTemplate_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPFilteringInfo_grpTemplate_lblTemplateMessage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPF" &
                        "ilteringInfo_grpTemplate_lblTemplateMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPFilteringInfo_grpTemplate_lblTemplateMessage_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPF" &
                        "ilteringInfo_grpTemplate_lblTemplateMessage_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPFilteringInfo_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPF" &
                        "ilteringInfo_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPFilteringInfo_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIPF" &
                        "ilteringInfo_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionEnable_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionEnable_chkData_A" &
                        "cs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionEnable_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionEnable_chkData_A" &
                        "cs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionEnable_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionEnable_lblDetail" &
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lblDetail" &
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lblTitleFrom_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lblTitleFr" &
                        "om_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lblTitleFrom_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lblTitleFr" &
                        "om_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lblTitleTill_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lblTitleTi" &
                        "ll_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lblTitleTill_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lblTitleTi" &
                        "ll_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_txtDataFrom_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_txtDataFro" &
                        "m_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_txtDataFrom_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_txtDataFro" &
                        "m_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_txtDataTill_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_txtDataTil" &
                        "l_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_txtDataTill_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_txtDataTil" &
                        "l_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_lblDetail" &
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_lblTitleFrom_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_lblTitleFr" &
                        "om_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_lblTitleFrom_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_lblTitleFr" &
                        "om_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_lblTitleTill_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_lblTitleTi" &
                        "ll_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_lblTitleTill_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_lblTitleTi" &
                        "ll_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_txtDataFrom_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_txtDataFro" &
                        "m_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_txtDataFrom_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_txtDataFro" &
                        "m_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_txtDataTill_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_txtDataTil" &
                        "l_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_txtDataTill_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange2_txtDataTil" &
                        "l_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_lblDetail" &
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_lblTitleFrom_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_lblTitleFr" &
                        "om_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_lblTitleFrom_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_lblTitleFr" &
                        "om_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_lblTitleTill_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_lblTitleTi" &
                        "ll_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_lblTitleTill_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_lblTitleTi" &
                        "ll_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_txtDataFrom_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_txtDataFro" &
                        "m_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_txtDataFrom_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_txtDataFro" &
                        "m_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_txtDataTill_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_txtDataTil" &
                        "l_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_txtDataTill_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange3_txtDataTil" &
                        "l_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_lblDetail" &
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_lblTitleFrom_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_lblTitleFr" &
                        "om_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_lblTitleFrom_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_lblTitleFr" &
                        "om_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_lblTitleTill_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_lblTitleTi" &
                        "ll_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpFilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_lblTitleTill_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpIpF" &
                        "ilterringAdmission_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange4_lblTitleTi" &
                        "ll_Acs_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
