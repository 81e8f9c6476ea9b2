Namespace My.Resources

    Partial Friend Module Resources

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDNSServerSetting1_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDNSServerSetting1_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting1_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDNSServerSetting1_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDNSServerSetting2_lblDetail", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDNSServerSetting2_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDNSServerSetting2_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting2_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDNSServerSetting2_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDNSServerSetting3_lblDetail", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDNSServerSetting3_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDNSServerSetting3_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDNSServerSetting3_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDNSServerSetting3_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDynamicDnsSetting_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDynamicDnsSetting_chkData_Acs", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDynamicDnsSetting_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDynamicDnsSetting_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_grpSetting_ctlDynamicDnsSetting_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_grpSetting_ctlDynamicDnsSetting_lblDetail", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_" & _
                        "pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pn" & _
                        "lMode_lblName", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpDnsSetting_pn" & _
                        "lMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceiveApop_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceiveApop_chkData_Acs", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceiveApop_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceiveApop_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceiveApop_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceiveApop_lblDetail", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceiveAuto_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceiveAuto_chkData_Acs", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceiveAuto_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceiveAuto_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceiveAuto_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceiveAuto_lblDetail", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceiveAutoReceive_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceiveAutoReceive_chkData_Acs", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceiveAutoReceive_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceiveAutoReceive_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceiveAutoReceive_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceiveAutoReceive_lblDetail", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceiveAutoReceive_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceiveAutoReceive_lblTitleName_Acs", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceiveAutoReceive_txtItem_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceiveAutoReceive_txtItem_lblSupplement", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceiveEnable_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceiveEnable_chkData_Acs", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceiveEnable_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceiveEnable_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceiveEnable_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceiveEnable_lblDetail", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceiveMdnResult_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceiveMdnResult_chkData_Acs", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceiveMdnResult_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceiveMdnResult_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceiveMdnResult_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceiveMdnResult_lblDetail", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceivePassword_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceivePassword_lblDetail", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceivePollingInterval_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceivePollingInterval_lblDetail", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceivePollingInterval_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceivePollingInterval_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceivePollingInterval_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceivePollingInterval_lblTitle_Acs_ToolTip" & _
                        "", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceivePollingInterval_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceivePollingInterval_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceivePollingInterval_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceivePollingInterval_txtData_lblSupplement_" & _
                        "ToolTip", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceivePortNo_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceivePortNo_lblDetail", resourceCulture)
            End Get
        End Property

        '<summary>
        '  翻訳した文字列を検索します。
        '</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetting_pnlDetail_grpSetting_ctlMailReceivePortNo_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Network_MfpEmailPopSetti" & _
                        "ng_pnlDetail_grpSetting_ctlMailReceivePortNo_lblTitle_Acs", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
