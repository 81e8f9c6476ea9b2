Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  txtKeyword ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FFindKeyWord_txtKeyword_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FFindKeyWord_txtKeyword" & _
                        "_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  FIconSelect のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FIconSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FIconSelect", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lblName のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FIconSelect_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FIconSelect_lblName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnCancel のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FIconSelect_pnlButtons_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FIconSelect_pnlButtons_No" & _
                        "_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnCancel ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FIconSelect_pnlButtons_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FIconSelect_pnlButtons_No" & _
                        "_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnOK のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FIconSelect_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FIconSelect_pnlButtons_No" & _
                        "_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnOK ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FIconSelect_pnlButtons_No_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FIconSelect_pnlButtons_No" & _
                        "_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lnkHelp のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FIconSelect_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FIconSelect_pnlButtons_No" & _
                        "_lnkHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lnkHelp ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FIconSelect_pnlButtons_No_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FIconSelect_pnlButtons_No" & _
                        "_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lblName のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FIconSelect_pnlDetail_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FIconSelect_pnlDetail_lbl" & _
                        "Name", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  FListColumnSetting のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnCancel のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnCanc" & _
                        "el", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnCancel ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnCanc" & _
                        "el_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnDown のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnDown() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnDown", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnDown ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnDown_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnDown" & _
                        "_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnOK のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnOK ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnOK_To" & _
                        "olTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnSet のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnSet() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnSet", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnSet ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnSet_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnSet_T" & _
                        "oolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnUnset のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnUnset() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnUnset", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnUnset ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnUnset_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnUnse" & _
                        "t_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnUp のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnUp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnUp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnUp ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnUp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_btnUp_To" & _
                        "olTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Label1 のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_Label1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_Label1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Label1 ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_Label1_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_Label1_T" & _
                        "oolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lnkHelp のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_lnkHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lnkHelp ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FListColumnSetting_lnkHelp_" & _
                        "ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnOK のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FMsgBoxWithLog_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FMsgBoxWithLog_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnShowLog のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FMsgBoxWithLog_btnShowLog() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FMsgBoxWithLog_btnShowLog", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  LinkShowlog のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FMsgBoxWithLog_LinkShowlog() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FMsgBoxWithLog_LinkShowlog" & _
                        "", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  FWhichIconOrPic のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lblSetImage のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_lblSetImage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_lblSetImag" & _
                        "e", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnCancel のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlButtons" & _
                        "_No_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnCancel ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlButtons" & _
                        "_No_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnOK のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlButtons" & _
                        "_No_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnOK ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlButtons" & _
                        "_No_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lnkHelp のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlButtons" & _
                        "_No_lnkHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lnkHelp ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlButtons" & _
                        "_No_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnIconSet_AcsD のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlIcon_btnIconSet_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlIcon_bt" & _
                        "nIconSet_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnIconSet_AcsD ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlIcon_btnIconSet_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlIcon_bt" & _
                        "nIconSet_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnPic_AcsD のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlPic_btnPic_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlPic_btn" & _
                        "Pic_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnPic_AcsD ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlPic_btnPic_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlPic_btn" & _
                        "Pic_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  txtFilePath のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlPic_txtFilePath() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlPic_txt" & _
                        "FilePath", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  txtFilePath ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlPic_txtFilePath_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_pnlPic_txt" & _
                        "FilePath_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdbIcon のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_rdbIcon() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_rdbIcon", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdbIcon ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_rdbIcon_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_rdbIcon_To" & _
                        "olTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdbPic のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_rdbPic() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_rdbPic", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdbPic ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_rdbPic_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Common_FWhichIconOrPic_rdbPic_Too" & _
                        "lTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnLog_Acs のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreCompletePanel_btnLog_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreCompl" & _
                        "etePanel_btnLog_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnLog_Acs ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreCompletePanel_btnLog_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreCompl" & _
                        "etePanel_btnLog_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lblResult_No のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreCompletePanel_lblResult_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreCompl" & _
                        "etePanel_lblResult_No", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lblDescription のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreConfirmPanel_lblDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreConfir" & _
                        "mPanel_lblDescription", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  grpAuthDevice のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpAuthDevice() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpAuthDevice", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdoDoRestoreAuthDevice のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpAuthDevice_rdoDoRestoreAuthDevice() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpAuthDevice_rdoDoRestoreAuthDevice", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdoDoRestoreAuthDevice ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpAuthDevice_rdoDoRestoreAuthDevice_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpAuthDevice_rdoDoRestoreAuthDevice_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdoNotRestoreAuthDevice のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpAuthDevice_rdoNotRestoreAuthDevice() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpAuthDevice_rdoNotRestoreAuthDevice", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdoNotRestoreAuthDevice ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpAuthDevice_rdoNotRestoreAuthDevice_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpAuthDevice_rdoNotRestoreAuthDevice_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  grpCounter のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpCounter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdoBackup のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter_rdoBackup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpCounter_rdoBackup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdoBackup ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter_rdoBackup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpCounter_rdoBackup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdoZero のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter_rdoZero() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpCounter_rdoZero", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdoZero ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter_rdoZero_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpCounter_rdoZero_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  grpReferGroup のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpReferGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdoDoRestore のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup_rdoDoRestore() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpReferGroup_rdoDoRestore", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdoDoRestore ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup_rdoDoRestore_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpReferGroup_rdoDoRestore_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdoNotRestore のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup_rdoNotRestore() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpReferGroup_rdoNotRestore", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdoNotRestore ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup_rdoNotRestore_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpReferGroup_rdoNotRestore_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  grpUserAuthData のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpUserAuthData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpUserAuthData", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdoDoRestoreAuthData のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpUserAuthData_rdoDoRestoreAuthData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpUserAuthData_rdoDoRestoreAuthData", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdoDoRestoreAuthData ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpUserAuthData_rdoDoRestoreAuthData_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpUserAuthData_rdoDoRestoreAuthData_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdoNotRestoreAuthData のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpUserAuthData_rdoNotRestoreAuthData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpUserAuthData_rdoNotRestoreAuthData", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  rdoNotRestoreAuthData ToolTip のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpUserAuthData_rdoNotRestoreAuthData_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_grpUserAuthData_rdoNotRestoreAuthData_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lblDescription のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_lblDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreStartP" & _
                        "anel_lblDescription", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  AuthRestoreWizard のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreWizard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_RallelorPh15Plugin_GUI_Main_AuthRestore_AuthRestoreWiza" & _
                        "rd", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
