Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBox_grpSetting_lblBoxList に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox_grpSetting_lblBoxList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox" & _
                        "_grpSetting_lblBoxList", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBox_grpSetting_lblBoxList_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox_grpSetting_lblBoxList_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox" & _
                        "_grpSetting_lblBoxList_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBox_grpSetting_lblBoxName に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox_grpSetting_lblBoxName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox" & _
                        "_grpSetting_lblBoxName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBox_grpSetting_lblBoxName_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox_grpSetting_lblBoxName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox" & _
                        "_grpSetting_lblBoxName_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBox_grpSetting_lblTitleBoxID に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox_grpSetting_lblTitleBoxID() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox" & _
                        "_grpSetting_lblTitleBoxID", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBox_grpSetting_lblTitleBoxID_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox_grpSetting_lblTitleBoxID_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox" & _
                        "_grpSetting_lblTitleBoxID_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBox_grpSetting_lblTitleBoxName に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox_grpSetting_lblTitleBoxName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox" & _
                        "_grpSetting_lblTitleBoxName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBox_grpSetting_lblTitleBoxName_Acs に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox_grpSetting_lblTitleBoxName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox" & _
                        "_grpSetting_lblTitleBoxName_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBox_grpSetting_lblTitleBoxName_Acs_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox_grpSetting_lblTitleBoxName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox" & _
                        "_grpSetting_lblTitleBoxName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBox_grpSetting_lblTitleBoxName_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox_grpSetting_lblTitleBoxName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox" & _
                        "_grpSetting_lblTitleBoxName_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBox_grpSetting_rdoInputBox_Acs に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox_grpSetting_rdoInputBox_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox" & _
                        "_grpSetting_rdoInputBox_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBox_grpSetting_rdoInputBox_Acs_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox_grpSetting_rdoInputBox_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox" & _
                        "_grpSetting_rdoInputBox_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBox_grpSetting_rdoSelectList_Acs に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox_grpSetting_rdoSelectList_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox" & _
                        "_grpSetting_rdoSelectList_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBox_grpSetting_rdoSelectList_Acs_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox_grpSetting_rdoSelectList_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox" & _
                        "_grpSetting_rdoSelectList_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBox_grpSetting_txtBox_lblSupplement に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox_grpSetting_txtBox_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox" & _
                        "_grpSetting_txtBox_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBox_grpSetting_txtBox_lblSupplement_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox_grpSetting_txtBox_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBox" & _
                        "_grpSetting_txtBox_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxBody_grpSetting に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBody_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBo" & _
                        "dy_grpSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxBody_grpSetting_btnBrowse_AcsD に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBody_grpSetting_btnBrowse_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBo" & _
                        "dy_grpSetting_btnBrowse_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxBody_grpSetting_btnBrowse_AcsD_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBody_grpSetting_btnBrowse_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBo" & _
                        "dy_grpSetting_btnBrowse_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxBody_grpSetting_btnUnSelect_Acs に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBody_grpSetting_btnUnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBo" & _
                        "dy_grpSetting_btnUnSelect_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxBody_grpSetting_btnUnSelect_Acs_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBody_grpSetting_btnUnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBo" & _
                        "dy_grpSetting_btnUnSelect_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxBody_grpSetting_lblTitleBoxID に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBody_grpSetting_lblTitleBoxID() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBo" & _
                        "dy_grpSetting_lblTitleBoxID", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxBody_grpSetting_lblTitleBoxID_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBody_grpSetting_lblTitleBoxID_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBo" & _
                        "dy_grpSetting_lblTitleBoxID_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxBody_grpSetting_lblTitleBoxName に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBody_grpSetting_lblTitleBoxName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBo" & _
                        "dy_grpSetting_lblTitleBoxName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxBody_grpSetting_lblTitleBoxName_Acs に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBody_grpSetting_lblTitleBoxName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBo" & _
                        "dy_grpSetting_lblTitleBoxName_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxBody_grpSetting_lblTitleBoxName_Acs_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBody_grpSetting_lblTitleBoxName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBo" & _
                        "dy_grpSetting_lblTitleBoxName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxBody_grpSetting_lblTitleBoxName_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBody_grpSetting_lblTitleBoxName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBo" & _
                        "dy_grpSetting_lblTitleBoxName_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxBody_grpSetting_rdoInputBox_Acs に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBody_grpSetting_rdoInputBox_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBo" & _
                        "dy_grpSetting_rdoInputBox_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxBody_grpSetting_rdoInputBox_Acs_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBody_grpSetting_rdoInputBox_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBo" & _
                        "dy_grpSetting_rdoInputBox_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxBody_grpSetting_rdoSelectList_Acs に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBody_grpSetting_rdoSelectList_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBo" & _
                        "dy_grpSetting_rdoSelectList_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxBody_grpSetting_rdoSelectList_Acs_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBody_grpSetting_rdoSelectList_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBo" & _
                        "dy_grpSetting_rdoSelectList_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxBody_grpSetting_txtBox_lblSupplement に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBody_grpSetting_txtBox_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBo" & _
                        "dy_grpSetting_txtBox_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxBody_grpSetting_txtBox_lblSupplement_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBody_grpSetting_txtBox_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxBo" & _
                        "dy_grpSetting_txtBox_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxFiery_grpSetting に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxFiery_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxFi" & _
                        "ery_grpSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxFiery_grpSetting_btnBrowse_AcsD に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxFiery_grpSetting_btnBrowse_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxFi" & _
                        "ery_grpSetting_btnBrowse_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxFiery_grpSetting_btnUnSelect_Acs に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxFiery_grpSetting_btnUnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxFi" & _
                        "ery_grpSetting_btnUnSelect_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxFiery_grpSetting_lblTitleBoxName_Acs に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxFiery_grpSetting_lblTitleBoxName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxFi" & _
                        "ery_grpSetting_lblTitleBoxName_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxFiery_grpSetting_lblTitleBoxName_Acs_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxFiery_grpSetting_lblTitleBoxName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxFi" & _
                        "ery_grpSetting_lblTitleBoxName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxFiery_grpSetting_txtBox_lblSupplement に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxFiery_grpSetting_txtBox_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxFi" & _
                        "ery_grpSetting_txtBox_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlBoxFiery_grpSetting_txtBox_lblSupplement_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxFiery_grpSetting_txtBox_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlBoxFi" & _
                        "ery_grpSetting_txtBox_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlEmail_grpSetting に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail" & _
                        "_grpSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlEmail_grpSetting_grpSMime に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_grpSMime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail" & _
                        "_grpSetting_grpSMime", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlEmail_grpSetting_grpSMime_btnSMimeDelete_AcsD に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_grpSMime_btnSMimeDelete_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail" & _
                        "_grpSetting_grpSMime_btnSMimeDelete_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlEmail_grpSetting_grpSMime_btnSMimeDelete_AcsD_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_grpSMime_btnSMimeDelete_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail" & _
                        "_grpSetting_grpSMime_btnSMimeDelete_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlEmail_grpSetting_grpSMime_btnSMimeLoad_AcsD に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_grpSMime_btnSMimeLoad_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail" & _
                        "_grpSetting_grpSMime_btnSMimeLoad_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlEmail_grpSetting_grpSMime_btnSMimeLoad_AcsD_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_grpSMime_btnSMimeLoad_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail" & _
                        "_grpSetting_grpSMime_btnSMimeLoad_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlEmail_grpSetting_grpSMime_lblSMimeExist に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_grpSMime_lblSMimeExist() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail" & _
                        "_grpSetting_grpSMime_lblSMimeExist", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlEmail_grpSetting_grpSMime_lblSMimeStates に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_grpSMime_lblSMimeStates() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail" & _
                        "_grpSetting_grpSMime_lblSMimeStates", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlEmail_grpSetting_lblAddress_Acs に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_lblAddress_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail" & _
                        "_grpSetting_lblAddress_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlEmail_grpSetting_lblAddress_Acs_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_lblAddress_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail" & _
                        "_grpSetting_lblAddress_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlEmail_grpSetting_lblHelp_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_lblHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail" & _
                        "_grpSetting_lblHelp_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlEmail_grpSetting_txtAddress_lblSupplement に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_txtAddress_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail" & _
                        "_grpSetting_txtAddress_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlEmail_grpSetting_txtAddress_lblSupplement_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_txtAddress_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail" & _
                        "_grpSetting_txtAddress_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlFax_grpSetting に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_g" & _
                        "rpSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlFax_grpSetting_chkCheck_Acs に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_chkCheck_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_g" & _
                        "rpSetting_chkCheck_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlFax_grpSetting_chkCheck_Acs_ToolTip に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_chkCheck_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_g" & _
                        "rpSetting_chkCheck_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Address.SpeedDial.FSingleEdit.pnlMain_ctlFax_grpSetting_chkComm_Acs に類似するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_chkComm_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_g" & _
                        "rpSetting_chkComm_Acs", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
