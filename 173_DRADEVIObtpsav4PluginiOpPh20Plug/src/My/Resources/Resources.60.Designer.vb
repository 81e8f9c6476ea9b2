Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Module Resources

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpAuthSetting.pnlMode.pnlModeButton.btnChangeMode_Acs に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlMode_pnlModeButton_btnChangeMode_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting" & _
                        "_pnlMode_pnlModeButton_btnChangeMode_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpAuthSetting.pnlMode.pnlModeButton.btnChangeMode_Acs_ToolTip に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlMode_pnlModeButton_btnChangeMode_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting" & _
                        "_pnlMode_pnlModeButton_btnChangeMode_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpServerSetting.MenuItem.0 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting" & _
                        "_MenuItem_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpServerSetting.MenuItem.1 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting" & _
                        "_MenuItem_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpServerSetting.MenuItem.2 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting" & _
                        "_MenuItem_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpServerSetting.MenuItem.3 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting_MenuItem_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting" & _
                        "_MenuItem_3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpServerSetting.MenuItem.4 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting_MenuItem_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting" & _
                        "_MenuItem_4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpServerSetting.pnlButton.btnDefaultSetting_Acs に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting_pnlButton_btnDefaultSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting" & _
                        "_pnlButton_btnDefaultSetting_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpServerSetting.pnlButton.btnDefaultSetting_Acs_ToolTip に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting_pnlButton_btnDefaultSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting" & _
                        "_pnlButton_btnDefaultSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpServerSetting.pnlButton.btnDelete_Acs に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting_pnlButton_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting" & _
                        "_pnlButton_btnDelete_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpServerSetting.pnlButton.btnDelete_Acs_ToolTip に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting_pnlButton_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting" & _
                        "_pnlButton_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpServerSetting.pnlButton.btnEdit_AcsD に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting_pnlButton_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting" & _
                        "_pnlButton_btnEdit_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpServerSetting.pnlButton.btnEdit_AcsD_ToolTip に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting_pnlButton_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting" & _
                        "_pnlButton_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpServerSetting.pnlTitle.lblText に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting_pnlTitle_lblText() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting" & _
                        "_pnlTitle_lblText", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpServerSetting.pnlTitle.lblTextDefault に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting_pnlTitle_lblTextDefault() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting" & _
                        "_pnlTitle_lblTextDefault", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpServerSetting.pnlTitle.pnlList.pnlEnableSetting.grpEnableSetting に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting_pnlTitle_pnlList_pnlEnableSetting_grpEnableSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpServerSetting" & _
                        "_pnlTitle_pnlList_pnlEnableSetting_grpEnableSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.MenuItem.0 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_M" & _
                        "enuItem_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.MenuItem.1 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_M" & _
                        "enuItem_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.MenuItem.2 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_M" & _
                        "enuItem_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.MenuItem.3 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_MenuItem_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_M" & _
                        "enuItem_3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.MenuItem.4 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_MenuItem_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_M" & _
                        "enuItem_4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.MenuItem.5 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_MenuItem_5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_M" & _
                        "enuItem_5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.MenuItem.6 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_MenuItem_6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_M" & _
                        "enuItem_6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.MenuItem.7 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_MenuItem_7() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_M" & _
                        "enuItem_7", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.pnlButton.btnAdd_AcsD に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_pnlButton_btnAdd_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_p" & _
                        "nlButton_btnAdd_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.pnlButton.btnAdd_AcsD_ToolTip に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_pnlButton_btnAdd_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_p" & _
                        "nlButton_btnAdd_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.pnlButton.btnDelete_Acs に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_pnlButton_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_p" & _
                        "nlButton_btnDelete_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.pnlButton.btnDelete_Acs_ToolTip に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_pnlButton_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_p" & _
                        "nlButton_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.pnlButton.btnEdit_AcsD に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_pnlButton_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_p" & _
                        "nlButton_btnEdit_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.pnlButton.btnEdit_AcsD_ToolTip に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_pnlButton_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_p" & _
                        "nlButton_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.pnlButton.btnListColumnSetting_AcsD に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_pnlButton_btnListColumnSetting_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_p" & _
                        "nlButton_btnListColumnSetting_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.pnlButton.btnListColumnSetting_AcsD_ToolTip に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_pnlButton_btnListColumnSetting_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_p" & _
                        "nlButton_btnListColumnSetting_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.pnlButton.txtTemp に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_pnlButton_txtTemp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_p" & _
                        "nlButton_txtTemp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.pnlTitle.lblTitleTrack に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_pnlTitle_lblTitleTrack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_p" & _
                        "nlTitle_lblTitleTrack", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.pnlTitle.lblTitleTrack_ToolTip に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_pnlTitle_lblTitleTrack_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_p" & _
                        "nlTitle_lblTitleTrack_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.pnlTitle.lblTrackItemCount に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_pnlTitle_lblTrackItemCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_p" & _
                        "nlTitle_lblTrackItemCount", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpTrackSetting.pnlTitle.lblTrackItemCount_ToolTip に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_pnlTitle_lblTrackItemCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpTrackSetting_p" & _
                        "nlTitle_lblTrackItemCount_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.MenuItem.0 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_Me" & _
                        "nuItem_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.MenuItem.1 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_Me" & _
                        "nuItem_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.MenuItem.2 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_Me" & _
                        "nuItem_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.MenuItem.3 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_MenuItem_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_Me" & _
                        "nuItem_3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.MenuItem.4 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_MenuItem_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_Me" & _
                        "nuItem_4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.MenuItem.5 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_MenuItem_5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_Me" & _
                        "nuItem_5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.MenuItem.6 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_MenuItem_6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_Me" & _
                        "nuItem_6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.MenuItem.7 に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_MenuItem_7() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_Me" & _
                        "nuItem_7", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.pnlButton.btnAdd_AcsD に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlButton_btnAdd_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pn" & _
                        "lButton_btnAdd_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.pnlButton.btnAdd_AcsD_ToolTip に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlButton_btnAdd_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pn" & _
                        "lButton_btnAdd_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.pnlButton.btnDelete_Acs に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlButton_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pn" & _
                        "lButton_btnDelete_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.pnlButton.btnDelete_Acs_ToolTip に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlButton_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pn" & _
                        "lButton_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.pnlButton.btnEdit_AcsD に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlButton_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pn" & _
                        "lButton_btnEdit_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.pnlButton.btnEdit_AcsD_ToolTip に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlButton_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pn" & _
                        "lButton_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.pnlButton.btnListColumnSetting に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlButton_btnListColumnSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pn" & _
                        "lButton_btnListColumnSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.pnlButton.btnListColumnSetting_AcsD に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlButton_btnListColumnSetting_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pn" & _
                        "lButton_btnListColumnSetting_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.pnlButton.btnListColumnSetting_AcsD_ToolTip に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlButton_btnListColumnSetting_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pn" & _
                        "lButton_btnListColumnSetting_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.pnlButton.txtTemp に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlButton_txtTemp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pn" & _
                        "lButton_txtTemp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.pnlFooter.btnPublicUserSetting_Acs に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlFooter_btnPublicUserSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pn" & _
                        "lFooter_btnPublicUserSetting_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.pnlFooter.btnUserAdministrationSetting_Acs に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlFooter_btnUserAdministrationSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pn" & _
                        "lFooter_btnUserAdministrationSetting_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.pnlTitle.lblTitleUser に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlTitle_lblTitleUser() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pn" & _
                        "lTitle_lblTitleUser", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.pnlTitle.lblTitleUser_ToolTip に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlTitle_lblTitleUser_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pn" & _
                        "lTitle_lblTitleUser_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.pnlTitle.lblUserItemCount に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlTitle_lblUserItemCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pn" & _
                        "lTitle_lblUserItemCount", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.MfpUserSetting.pnlTitle.lblUserItemCount_ToolTip に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pnlTitle_lblUserItemCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpUserSetting_pn" & _
                        "lTitle_lblUserItemCount_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.UserControl.FADDomain に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDom" & _
                        "ain", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.UserControl.FADDomain.btnDefaultSetting_Acs に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_btnDefaultSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDom" & _
                        "ain_btnDefaultSetting_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.UserControl.FADDomain.btnDefaultSetting_Acs_ToolTip に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_btnDefaultSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDom" & _
                        "ain_btnDefaultSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.UserControl.FADDomain.btnDelete_Acs に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDom" & _
                        "ain_btnDelete_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.UserControl.FADDomain.btnDelete_Acs_ToolTip に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDom" & _
                        "ain_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  検索 DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AuthSetting.UserControl.FADDomain.lblDomainName_Acs に類似しているローカライズされた文字列を返します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDomain_lblDomainName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_UserControl_FADDom" & _
                        "ain_lblDomainName_Acs", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
