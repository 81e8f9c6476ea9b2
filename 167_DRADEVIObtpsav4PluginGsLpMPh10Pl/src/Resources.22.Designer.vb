Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.Fax.MfpMultiLineSetting.pnlMode.lblName に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMu" & _
                        "ltiLineSetting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.Fax.MfpMultiLineSetting.pnlMode.lblName.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMu" & _
                        "ltiLineSetting_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.lblTitle_Acs.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminEmail.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminEmail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminEmail_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminEmail.lblTitle に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminEmail_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminEmail_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminEmail.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminEmail_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminEmail_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminEmail.lblTitle_Acs.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminEmail_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminEmail_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminEmail.lblTitle.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminEmail_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminEmail_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminEmail.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminEmail_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminEmail_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminEmail.txtData.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminEmail_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminEmail_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminName.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminName_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminName_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminName.lblTitle に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminName_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminName_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminName.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminName_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminName_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminName.lblTitle_Acs.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminName_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminName_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminName.lblTitle.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminName_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminName_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminName.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminName_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminName_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminName.txtData.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminName_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminName_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminPhone.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminPhone_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminPhone_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminPhone.lblTitle に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminPhone_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminPhone_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminPhone.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminPhone_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminPhone_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminPhone.lblTitle_Acs.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminPhone_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminPhone_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminPhone.lblTitle.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminPhone_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminPhone_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminPhone.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminPhone_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminPhone_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlAdminPhone.txtData.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlAdminPhone_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlAdminPhone_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlDeviceEmail.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceEmail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlDeviceEmail_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlDeviceEmail.lblTitle に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceEmail_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlDeviceEmail_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlDeviceEmail.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceEmail_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlDeviceEmail_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlDeviceEmail.lblTitle_Acs.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceEmail_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlDeviceEmail_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlDeviceEmail.lblTitle.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceEmail_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlDeviceEmail_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlDeviceEmail.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceEmail_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlDeviceEmail_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlDeviceEmail.txtData.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceEmail_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlDeviceEmail_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlDeviceName.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceName_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlDeviceName_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlDeviceName.lblTitle に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceName_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlDeviceName_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlDeviceName.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceName_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlDeviceName_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlDeviceName.lblTitle_Acs.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceName_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlDeviceName_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlDeviceName.lblTitle.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceName_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlDeviceName_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlDeviceName.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceName_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlDeviceName_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlDeviceName.txtData.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlDeviceName_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlDeviceName_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlLocation.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlLocation_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlLocation_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlLocation.lblTitle に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlLocation_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlLocation_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlLocation.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlLocation_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlLocation_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlLocation.lblTitle_Acs.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlLocation_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlLocation_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlLocation.lblTitle.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlLocation_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlLocation_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlLocation.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlLocation_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlLocation_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlLocation.txtData.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlLocation_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlLocation_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlSerialNumber.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlSerialNumber_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlSerialNumber_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlSerialNumber.lblTitle に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlSerialNumber_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlSerialNumber_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlSerialNumber.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlSerialNumber_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlSerialNumber_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlSerialNumber.lblTitle_Acs.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlSerialNumber_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlSerialNumber_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlSerialNumber.lblTitle.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlSerialNumber_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlSerialNumber_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlSerialNumber.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlSerialNumber_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlSerialNumber_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.grpSetting.ctlSerialNumber.txtData.lblSupplement.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_grpSetting_ctlSerialNumber_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_grpSetting_ctlSerialNumber_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlDetail.lblDetail.ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AdminSetting.MfpAdminSetting.pnlMode.lblName に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AdminSetting_MfpAdminSe" & _
                        "tting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
