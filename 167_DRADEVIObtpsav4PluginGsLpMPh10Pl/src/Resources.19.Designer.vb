Option Strict Off
Option Explicit On


Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAbbrSetting.pnlTitle.lblTitle に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlTitle_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlTitle_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAbbrSetting.pnlTitle.lblTitle_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlTitle_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_" & _
                        "pnlTitle_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblEntryAbbr に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblEntryAbbr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblEntryAbbr_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblEntryAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblEntryGroup に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblEntryGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblEntryGroup_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblEntryGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblEntryProgram に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblEntryProgram", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblEntryProgram_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblEntryProgram_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblErrorAbbr に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblErrorAbbr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblErrorAbbr_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblErrorAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblErrorGroup に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblErrorGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblErrorGroup_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblErrorGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblErrorProgram に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblErrorProgram", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblErrorProgram_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblErrorProgram_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblErrorTitleAbbr に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblErrorTitleAbbr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblErrorTitleAbbr_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblErrorTitleAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblErrorTitleGroup に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblErrorTitleGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblErrorTitleGroup_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblErrorTitleGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblErrorTitleProgram に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblErrorTitleProgram", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblErrorTitleProgram_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblErrorTitleProgram_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblIconAbbr に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblIconAbbr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblIconAbbr_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblIconAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblIconGroup に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblIconGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblIconGroup_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblIconGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblIconProgram に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblIconProgram", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblIconProgram_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblIconProgram_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblMaxAbbr に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblMaxAbbr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblMaxAbbr_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblMaxAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblMaxGroup に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblMaxGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblMaxGroup_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblMaxGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblMaxProgram に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblMaxProgram", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblMaxProgram_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblMaxProgram_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblSepAbbr に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblSepAbbr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblSepAbbr_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblSepAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblSepGroup に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblSepGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblSepGroup_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblSepGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblSepProgram に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblSepProgram", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblSepProgram_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblSepProgram_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblTitleAbbr に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblTitleAbbr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblTitleAbbr_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblTitleAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblTitleGroup に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblTitleGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblTitleGroup_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblTitleGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblTitleProgram に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblTitleProgram", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblTitleProgram_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblTitleProgram_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblUnitEntryAbbr に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitEntryAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblUnitEntryAbbr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblUnitEntryAbbr_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitEntryAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblUnitEntryAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblUnitEntryGroup に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitEntryGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblUnitEntryGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblUnitEntryGroup_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitEntryGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblUnitEntryGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblUnitEntryProgram に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitEntryProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblUnitEntryProgram", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblUnitEntryProgram_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitEntryProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblUnitEntryProgram_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblUnitErrorAbbr に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitErrorAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblUnitErrorAbbr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblUnitErrorAbbr_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitErrorAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblUnitErrorAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblUnitErrorGroup に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitErrorGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblUnitErrorGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblUnitErrorGroup_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitErrorGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblUnitErrorGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblUnitErrorProgram に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitErrorProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblUnitErrorProgram", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblUnitErrorProgram_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitErrorProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblUnitErrorProgram_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblUnitMaxAbbr に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitMaxAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblUnitMaxAbbr", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblUnitMaxAbbr_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitMaxAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblUnitMaxAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblUnitMaxGroup に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitMaxGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblUnitMaxGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblUnitMaxGroup_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitMaxGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblUnitMaxGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblUnitMaxProgram に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitMaxProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblUnitMaxProgram", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpAddressInfo.grpMain.lblUnitMaxProgram_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitMaxProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_g" & _
                        "rpMain_lblUnitMaxProgram_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  名前 DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.GUI.MdiChild.AddressSetting.MfpGroupSetting.MenuItem.0 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_M" & _
                        "enuItem_0", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
