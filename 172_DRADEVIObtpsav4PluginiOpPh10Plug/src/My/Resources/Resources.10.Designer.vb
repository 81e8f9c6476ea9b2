Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FCommonProgress_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FCommonProgress_btnCancel_ToolTi" & _
                        "p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FCommonProgress_lblDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FCommonProgress_lblDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord_btnClose_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord_btnClose_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord_btnClose_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord_btnClose_Acs_ToolT" & _
                        "ip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord_btnFind_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord_btnFind_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord_btnFind_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord_btnFind_Acs_ToolTi" & _
                        "p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord_lblQueryString() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord_lblQueryString", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord_lblQueryString_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord_lblQueryString_Tool" & _
                        "Tip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord_txtKeyword_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FFindKeyWord_txtKeyword_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FIconSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FIconSelect", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FIconSelect_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FIconSelect_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_btnCanc" & _
                        "el", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_btnCanc" & _
                        "el_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_btnOK_T" & _
                        "oolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_lnkHelp" & _
                        "_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FIconSelect_pnlDetail_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FIconSelect_pnlDetail_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnCancel_ToolT" & _
                        "ip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnDown() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnDown", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnDown_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnDown_ToolTi" & _
                        "p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnSet() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnSet_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnSet_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnUnset() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnUnset", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnUnset_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnUnset_ToolT" & _
                        "ip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnUp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnUp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnUp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_btnUp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_Label1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_Label1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_Label1_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_Label1_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FListColumnSetting_lnkHelp_ToolTi" & _
                        "p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FMsgBoxWithLog_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FMsgBoxWithLog_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FMsgBoxWithLog_btnShowLog() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FMsgBoxWithLog_btnShowLog", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FMsgBoxWithLog_LinkShowlog() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FMsgBoxWithLog_LinkShowlog", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_lblSetImage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_lblSetImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnC" & _
                        "ancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnC" & _
                        "ancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnO" & _
                        "K", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnO" & _
                        "K_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_lnkH" & _
                        "elp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_lnkH" & _
                        "elp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlIcon_btnIconSet_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlIcon_btnIconSe" & _
                        "t_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlIcon_btnIconSet_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlIcon_btnIconSe" & _
                        "t_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlPic_btnPic_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlPic_btnPic_Acs" & _
                        "D", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlPic_btnPic_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlPic_btnPic_Acs" & _
                        "D_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlPic_txtFilePath() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlPic_txtFilePat" & _
                        "h", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlPic_txtFilePath_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_pnlPic_txtFilePat" & _
                        "h_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_rdbIcon() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_rdbIcon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_rdbIcon_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_rdbIcon_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_rdbPic() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_rdbPic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_rdbPic_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Common_FWhichIconOrPic_rdbPic_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreCompletePanel_btnLog_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreCompletePane" & _
                        "l_btnLog_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreCompletePanel_btnLog_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreCompletePane" & _
                        "l_btnLog_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreCompletePanel_lblResult_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreCompletePane" & _
                        "l_lblResult_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreConfirmPanel_lblDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreConfirmPanel" & _
                        "_lblDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_g" & _
                        "rpCounter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter_rdoBackup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_g" & _
                        "rpCounter_rdoBackup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter_rdoBackup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_g" & _
                        "rpCounter_rdoBackup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter_rdoZero() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_g" & _
                        "rpCounter_rdoZero", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter_rdoZero_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_g" & _
                        "rpCounter_rdoZero_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_g" & _
                        "rpReferGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup_rdoDoRestore() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_g" & _
                        "rpReferGroup_rdoDoRestore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup_rdoDoRestore_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_g" & _
                        "rpReferGroup_rdoDoRestore_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup_rdoNotRestore() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_g" & _
                        "rpReferGroup_rdoNotRestore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup_rdoNotRestore_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_g" & _
                        "rpReferGroup_rdoNotRestore_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_lblDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_l" & _
                        "blDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreWizard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreWizard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreWizard_pnlFooter_No_btnBack_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_GUI_Main_AuthRestore_AuthRestoreWizard_pnlFoo" & _
                        "ter_No_btnBack_Acs", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
