Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_PrefixSuffix_FSingleEdit_lblSuffix_Acs() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "efixSuffix_FSingleEdit_lblSuffix_Acs", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_PrefixSuffix_FSingleEdit_lblSuffix_Acs_ToolTip() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "efixSuffix_FSingleEdit_lblSuffix_Acs_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_PrefixSuffix_FSingleEdit_pnlButtons_btnCancel() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "efixSuffix_FSingleEdit_pnlButtons_btnCancel", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_PrefixSuffix_FSingleEdit_pnlButtons_btnCancel_ToolTip() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "efixSuffix_FSingleEdit_pnlButtons_btnCancel_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_PrefixSuffix_FSingleEdit_pnlButtons_btnOK() As _
                String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "efixSuffix_FSingleEdit_pnlButtons_btnOK", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_PrefixSuffix_FSingleEdit_pnlButtons_btnOK_ToolTip() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "efixSuffix_FSingleEdit_pnlButtons_btnOK_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_PrefixSuffix_FSingleEdit_pnlButtons_lnkHelp() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "efixSuffix_FSingleEdit_pnlButtons_lnkHelp", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_PrefixSuffix_FSingleEdit_pnlButtons_lnkHelp_ToolTip() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "efixSuffix_FSingleEdit_pnlButtons_lnkHelp_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_PrefixSuffix_FSingleEdit_txtPrefix_lblSupplement() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "efixSuffix_FSingleEdit_txtPrefix_lblSupplement", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_PrefixSuffix_FSingleEdit_txtPrefix_lblSupplement_ToolTip() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "efixSuffix_FSingleEdit_txtPrefix_lblSupplement_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_PrefixSuffix_FSingleEdit_txtSuffix_lblSupplement() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "efixSuffix_FSingleEdit_txtSuffix_lblSupplement", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_PrefixSuffix_FSingleEdit_txtSuffix_lblSupplement_ToolTip() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "efixSuffix_FSingleEdit_txtSuffix_lblSupplement_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting() As _
                String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlBottom_btnCancel() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlBottom_btnCancel", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlBottom_btnCancel_ToolTip() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlBottom_btnCancel_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlBottom_btnOK() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlBottom_btnOK", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlBottom_btnOK_ToolTip() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlBottom_btnOK_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlBottom_lblNecessary() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlBottom_lblNecessary", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlBottom_lblNecessary_ToolTip() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlBottom_lblNecessary_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlBottom_lnkHelp() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlBottom_lnkHelp", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlBottom_lnkHelp_ToolTip() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlBottom_lnkHelp_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlHeader_lblComSetting() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlHeader_lblComSetting", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlHeader_lblComSetting_ToolTip() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlHeader_lblComSetting_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlHeader_rdoEntryFalse_Acs() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlHeader_rdoEntryFalse_Acs", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlHeader_rdoEntryFalse_Acs_ToolTip() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlHeader_rdoEntryFalse_Acs_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlHeader_rdoEntryOn_Acs() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlHeader_rdoEntryOn_Acs", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlHeader_rdoEntryOn_Acs_ToolTip() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlHeader_rdoEntryOn_Acs_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_lblTitle() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_lblTitle", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_lblTitle_ToolTip() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_lblTitle_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlAttachmentFileSetting_lblDetail() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlAttachmentFile" & _
                        "Setting_lblDetail", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlAttachmentFileSetting_rdoData1_Acs() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlAttachmentFile" & _
                        "Setting_rdoData1_Acs", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlAttachmentFileSetting_rdoData1_Acs_ToolTip() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlAttachmentFile" & _
                        "Setting_rdoData1_Acs_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlAttachmentFileSetting_rdoData2_Acs() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlAttachmentFile" & _
                        "Setting_rdoData2_Acs", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlAttachmentFileSetting_rdoData2_Acs_ToolTip() _
                As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlAttachmentFile" & _
                        "Setting_rdoData2_Acs_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlECM_chkData_Acs() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlECM_chkData_Acs", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlECM_chkData_Acs_ToolTip() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlECM_chkData_Acs" & _
                        "_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlECM_lblDetail() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlECM_lblDetail", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_chkData_Acs() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_chkData_Ac" & _
                        "s", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_chkData_Acs_ToolTip() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_chkData_Ac" & _
                        "s_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_lblDetail() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_lblDetail", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_lblTitleName_Acs() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_lblTitleNa" & _
                        "me_Acs", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_lblTitleName_Acs_ToolTip() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_lblTitleNa" & _
                        "me_Acs_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_txtItem_lblSupplement() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_txtItem_lb" & _
                        "lSupplement", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_txtItem_lblSupplement_ToolTip() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_txtItem_lb" & _
                        "lSupplement_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_btnSelect_Acs() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_btn" & _
                        "Select_Acs", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_btnSelect_Acs_ToolTip() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_btn" & _
                        "Select_Acs_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_btnUnSelect_Acs() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_btn" & _
                        "UnSelect_Acs", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_btnUnSelect_Acs_ToolTip() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_btn" & _
                        "UnSelect_Acs_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblData() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lbl" & _
                        "Data", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblData_ToolTip() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lbl" & _
                        "Data_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblDetail() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lbl" & _
                        "Detail", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblNumber() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lbl" & _
                        "Number", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblNumber_ToolTip() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lbl" & _
                        "Number_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblTitle_Acs() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lbl" & _
                        "Title_Acs", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblTitle_Acs_ToolTip() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lbl" & _
                        "Title_Acs_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailTitle_btnBrowse_AcsD() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailTitle_btnBr" & _
                        "owse_AcsD", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailTitle_btnSelect_Acs() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailTitle_btnSe" & _
                        "lect_Acs", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailTitle_btnSelect_Acs_ToolTip() _
            As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Setting_Address_Pr" & _
                        "ogramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailTitle_btnSe" & _
                        "lect_Acs_ToolTip", Global.DRADEVIO.bt.psa.v4.Plugin.PelmeDor.My.Resources.Resources.resourceCulture)
            End Get
        End Property
    End Module
End Namespace
