Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpUser_lblUserCountRange_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpUser_lblUserCountRange_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpUser_lblUserCountRange_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpUser_lblUserCountRange_No_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_lblMaxEntry() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_lblMaxEntry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_lblMaxEntry_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_lblMaxEntry_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_lblMaxEntryCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_lblMaxEntryCount_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_lblMaxEntryCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_lblMaxEntryCount_No_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackAfter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackAfter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackAfter_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackAfter_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackAfterCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackAfterCount_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackAfterCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackAfterCount_No_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackBefore() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackBefore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackBefore_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackBefore_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackBeforeCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackBeforeCount_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackBeforeCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackBeforeCount_No_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackCountRange_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackCountRange_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackCountRange_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackCountRange_No_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserAfter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserAfter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserAfter_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserAfter_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserAfterCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserAfterCount_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserAfterCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserAfterCount_No_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserBefore() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserBefore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserBefore_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserBefore_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserBeforeCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserBeforeCount_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserBeforeCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserBeforeCount_No_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserCountRange_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserCountRange_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserCountRange_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser_lblUserCountRange_No_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_Label1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_Label1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_Label1_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_Label1_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblMaxEntry() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblMaxEntry", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblMaxEntry_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblMaxEntry_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblMaxEntryCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblMaxEntryCount_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblMaxEntryCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblMaxEntryCount_No_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblUserCountSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblUserCountSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblUserCountSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblUserCountSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblUserMaxValue_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblUserMaxValue_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblUserMaxValue_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblUserMaxValue_No_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblUserMinValue_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblUserMinValue_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblUserMinValue_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_lblUserMinValue_No_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaStartPanel_lblDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaStartPanel_lblDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaStartPanel_lblDescription_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaStartPanel_lblDescription_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteProgressPanel_lblDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteProgressPanel_lblDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteProgressPanel_lblDescription_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteProgressPanel_lblDescription_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackAfter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackAfter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackAfter_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackAfter_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackAfterCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackAfterCount_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackAfterCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackAfterCount_No_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackBefore() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackBefore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackBefore_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackBefore_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackBeforeCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackBeforeCount_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackBeforeCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackBeforeCount_No_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackCountRange_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackCountRange_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackCountRange_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpTrack_lblTrackCountRange_No_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserAfter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserAfter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserAfter_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserAfter_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserAfterCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserAfterCount_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserAfterCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserAfterCount_No_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserBefore() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserBefore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserBefore_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserBefore_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
