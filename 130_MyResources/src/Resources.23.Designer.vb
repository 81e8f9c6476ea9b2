Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlDetail_grpSetting_ctlLine2Setting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlDetail_grpSetting_ctlLine2Setting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlDetail_grpSetting_ctlLine2Setting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlDetail_grpSetting_ctlLine2Setting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlDetail_grpSetting_ctlNumberOfReceive2nd_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlDetail_grpSetting_ctlNumberOfReceive2nd_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlDetail_grpSetting_ctlNumberOfReceive2nd_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlDetail_grpSetting_ctlNumberOfReceive2nd_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlDetail_grpSetting_ctlNumberOfReceive2nd_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlDetail_grpSetting_ctlNumberOfReceive2nd_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlDetail_grpSetting_ctlNumberOfReceive2nd_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlDetail_grpSetting_ctlNumberOfReceive2nd_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlDetail_grpSetting_ctlNumberOfReceive2nd_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlDetail_grpSetting_ctlNumberOfReceive2nd_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlDetail_grpSetting_ctlNumberOfReceive2nd_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlDetail_grpSetting_ctlNumberOfReceive2nd_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlDetail_grpSetting_ctlNumberOfReceive2nd_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlDetail_grpSetting_ctlNumberOfReceive2nd_txtData_lblSupplement_Too"& _ 
                        "lTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlDetail_grpSetting_ctlSoundEnable2nd_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlDetail_grpSetting_ctlSoundEnable2nd_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlDetail_grpSetting_ctlSoundEnable2nd_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlDetail_grpSetting_ctlSoundEnable2nd_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlDetail_grpSetting_ctlSoundEnable2nd_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlDetail_grpSetting_ctlSoundEnable2nd_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlDetail_grpSetting_ctlSoundEnable2nd_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlDetail_grpSetting_ctlSoundEnable2nd_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlDetail_grpSetting_ctlSoundEnable2nd_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlDetail_grpSetting_ctlSoundEnable2nd_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlDetail_grpSetting_ctlSoundEnable2nd_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlDetail_grpSetting_ctlSoundEnable2nd_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlDetail_grpSetting_ctlSoundEnable2nd_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlDetail_grpSetting_ctlSoundEnable2nd_txtData_lblSupplement_ToolTi"& _ 
                        "p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMult"& _ 
                        "iLineSetting_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminEmail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminEmail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminEmail_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminEmail_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminEmail_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminEmail_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminEmail_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminEmail_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminEmail_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminEmail_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminEmail_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminEmail_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminEmail_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminEmail_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminName_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminName_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminName_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminName_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminName_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminName_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminName_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminName_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminName_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminName_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminName_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminName_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminName_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminName_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminPhone_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminPhone_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminPhone_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminPhone_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminPhone_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminPhone_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminPhone_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminPhone_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminPhone_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminPhone_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminPhone_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminPhone_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminPhone_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlAdminPhone_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceEmail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlDeviceEmail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceEmail_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlDeviceEmail_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceEmail_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlDeviceEmail_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceEmail_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlDeviceEmail_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceEmail_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlDeviceEmail_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceEmail_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlDeviceEmail_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceEmail_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlDeviceEmail_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceName_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlDeviceName_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceName_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlDeviceName_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceName_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlDeviceName_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceName_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlDeviceName_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
