Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectDevice_lblDeviceList_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectDevice_lblDeviceList" & _
                        "_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectDevice_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectDevice_lblListCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_btnConfirmDevice_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_btnConfirmDe" & _
                        "vice_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_btnConfirmDevice_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_btnConfirmDe" & _
                        "vice_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_btnSearch_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_btnSearch_Ac" & _
                        "s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_btnSearch_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_btnSearch_Ac" & _
                        "s_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_btnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_btnSelect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_btnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_btnSelect_Ac" & _
                        "s_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_btnUnselect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_btnUnselect_A" & _
                        "cs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_btnUnselect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_btnUnselect_A" & _
                        "cs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_ctmConfirmDevice() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_ctmConfirmDev" & _
                        "ice", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_ctmSearch() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_ctmSearch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_ctmSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_ctmSelect", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_ctmUnselect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_ctmUnselect", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_lblListCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_lblTrackList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTargetTrack_lblTrackList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTrackMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTrackMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTrackMode_chkTrackTypePasswordOnly_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTrackMode_chkTrackTypePas" & _
                        "swordOnly_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTrackMode_chkTrackTypePasswordOnly_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTrackMode_chkTrackTypePas" & _
                        "swordOnly_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTrackMode_chkTrackTypeTrackName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTrackMode_chkTrackTypeTra" & _
                        "ckName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTrackMode_chkTrackTypeTrackName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTrackMode_chkTrackTypeTra" & _
                        "ckName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTrackMode_GroupBox1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_SelectTrackMode_GroupBox1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_StartConfirm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_StartConfirm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_StartConfirm_lblDeviceList_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_StartConfirm_lblDeviceList_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_StartConfirm_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_StartConfirm_lblListCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnAppend_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnAppend_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnAppend_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnAppend_Acs_" & _
                        "ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnCopyAppend_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnCopyAppend_" & _
                        "Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnCopyAppend_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnCopyAppend_" & _
                        "Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnDelete_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnDelete_Acs_" & _
                        "ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnEdit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnEdit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnEdit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnEdit_Acs_To" & _
                        "olTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnImportFromFile_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnImportFromFi" & _
                        "le_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnImportFromFile_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnImportFromFi" & _
                        "le_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnUndo_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnUndo_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnUndo_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_btnUndo_Acs_To" & _
                        "olTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_ctmAppend() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_ctmAppend", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_ctmAppendFromCopy() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_ctmAppendFromCo" & _
                        "py", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_ctmDelete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_ctmDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_ctmEdit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_ctmEdit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_ctmFileImport() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_ctmFileImport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_ctmUndo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_ctmUndo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_lblListCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_lblTrackList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_TrackMaintenance_lblTrackList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_btnLog_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_btnLog_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_btnLog_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_btnLog_Acs_" & _
                        "ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_btnReTry_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_btnReTry_Ac" & _
                        "s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_btnReTry_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_btnReTry_Ac" & _
                        "s_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_chkContinue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_chkContinue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_chkContinue_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_chkContinue" & _
                        "_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_ctmRetry() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_ctmRetry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_ctmShowLog() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_ctmShowLog", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_lblDeviceList_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_lblDeviceLi" & _
                        "st_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_track_WriteTrackDataResult_lblListCoun" & _
                        "t", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FCardIdInput() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FCardIdInput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FCardIdInput_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FCardIdInput_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FCardIdInput_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FCardIdInput_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FCardIdInput_lblCardId() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FCardIdInput_lblCardId", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FCardIdInput_lblCardType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FCardIdInput_lblCardType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FSelectTemplate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FSelectTemplate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FSelectTemplate_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FSelectTemplate_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FSelectTemplate_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FSelectTemplate_btnCancel_To" & _
                        "olTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FSelectTemplate_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FSelectTemplate_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FSelectTemplate_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FSelectTemplate_btnOK_Too" & _
                        "lTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FSelectTemplate_lblUserTemplateSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FSelectTemplate_lblUserTem" & _
                        "plateSelect", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FSelectTemplate_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FSelectTemplate_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FSelectTemplate_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FSelectTemplate_lnkHelp_To" & _
                        "olTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnBioRead101_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnBioRead101_Ac" & _
                        "s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnBioRead101_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnBioRead101_Ac" & _
                        "s_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnBioRead102_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnBioRead102_Ac" & _
                        "s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnBioRead102_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnBioRead102_Ac" & _
                        "s_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnCancel_ToolTi" & _
                        "p", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_Fcf_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_Fcf_Ac" & _
                        "s", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_Fcf_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_Fcf_Ac" & _
                        "s_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_FcfCam_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_FcfCam_" & _
                        "Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_FcfCam_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_user_editor_FUserEdit_btnDelete_FcfCam_" & _
                        "Acs_ToolTip", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
