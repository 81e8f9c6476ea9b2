Option Strict On
Option Explicit On


Namespace My.Resources
    
    Partial Friend Module Resources
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_pnlFooter_No_btnBack_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_p"& _ 
                        "nlFooter_No_btnBack_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_pnlFooter_No_btnBack_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_p"& _ 
                        "nlFooter_No_btnBack_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_pnlFooter_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_p"& _ 
                        "nlFooter_No_btnCancel", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_pnlFooter_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_p"& _ 
                        "nlFooter_No_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_pnlFooter_No_btnNext_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_p"& _ 
                        "nlFooter_No_btnNext_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_pnlFooter_No_btnNext_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_p"& _ 
                        "nlFooter_No_btnNext_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_pnlFooter_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_p"& _ 
                        "nlFooter_No_lnkHelp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_pnlFooter_No_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_p"& _ 
                        "nlFooter_No_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_pnlHeader_No_lblProcess_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_p"& _ 
                        "nlHeader_No_lblProcess_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_pnlHeader_No_lblProcess_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_p"& _ 
                        "nlHeader_No_lblProcess_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_pnlHeader_No_lblTitle_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_p"& _ 
                        "nlHeader_No_lblTitle_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_pnlHeader_No_lblTitle_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_FWizardMain_p"& _ 
                        "nlHeader_No_lblTitle_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_Title_SelectNewMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_Title_SelectN"& _ 
                        "ewMode", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_Title_SettingValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_Title_Settin"& _ 
                        "gValue", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_Title_WizardComplete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_Title_Wizard"& _ 
                        "Complete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_Title_WizardStart() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_Title_Wizard"& _ 
                        "Start", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_Title_WriteStart() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_Title_WriteS"& _ 
                        "tart", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_Title_Writting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeAuthMode_Title_Writti"& _ 
                        "ng", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_btnBack_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_btnBack_Ac"& _ 
                        "sD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_btnCancel_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_btnCancel_"& _ 
                        "AcsD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_btnNext_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_btnNext_Ac"& _ 
                        "sD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_btnLog_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_btnLog_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_btnLog_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_btnLog_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_lblResult_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_lblResult_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_lblResult_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_lblResult_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpTrack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpTrack", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpTrack_lblTrackAfter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpTrack_lblTrackAfter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpTrack_lblTrackAfter_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpTrack_lblTrackAfter_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpTrack_lblTrackAfterCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpTrack_lblTrackAfterCount_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpTrack_lblTrackAfterCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpTrack_lblTrackAfterCount_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpTrack_lblTrackBefore() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpTrack_lblTrackBefore", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpTrack_lblTrackBefore_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpTrack_lblTrackBefore_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpTrack_lblTrackBeforeCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpTrack_lblTrackBeforeCount_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpTrack_lblTrackBeforeCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpTrack_lblTrackBeforeCount_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpTrack_lblTrackCountRange_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpTrack_lblTrackCountRange_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpTrack_lblTrackCountRange_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpTrack_lblTrackCountRange_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpUser() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpUser_lblUserAfter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpUser_lblUserAfter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpUser_lblUserAfter_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpUser_lblUserAfter_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpUser_lblUserAfterCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpUser_lblUserAfterCount_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpUser_lblUserAfterCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpUser_lblUserAfterCount_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpUser_lblUserBefore() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpUser_lblUserBefore", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpUser_lblUserBefore_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpUser_lblUserBefore_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpUser_lblUserBeforeCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpUser_lblUserBeforeCount_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpUser_lblUserBeforeCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpUser_lblUserBeforeCount_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpUser_lblUserCountRange_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpUser_lblUserCountRange_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_grpUser_lblUserCountRange_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_grpUser_lblUserCountRange_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_lblMaxEntry() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_lblMaxEntry", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_lblMaxEntry_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_lblMaxEntry_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_lblMaxEntryCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_lblMaxEntryCount_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaCompletePanel_pnlResult_lblMaxEntryCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaCompletePanel_pnlResult_lblMaxEntryCount_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaEditPanel_grpTrack", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackAfter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaEditPanel_grpTrack_lblTrackAfter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackAfter_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaEditPanel_grpTrack_lblTrackAfter_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackAfterCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaEditPanel_grpTrack_lblTrackAfterCount_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackAfterCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaEditPanel_grpTrack_lblTrackAfterCount_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackBefore() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaEditPanel_grpTrack_lblTrackBefore", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackBefore_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaEditPanel_grpTrack_lblTrackBefore_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackBeforeCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaEditPanel_grpTrack_lblTrackBeforeCount_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackBeforeCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaEditPanel_grpTrack_lblTrackBeforeCount_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackCountRange_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaEditPanel_grpTrack_lblTrackCountRange_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpTrack_lblTrackCountRange_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaEditPanel_grpTrack_lblTrackCountRange_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCounterAreaEditPanel_grpUser() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_ChangeCounterArea_ChangeCoun"& _ 
                        "terAreaEditPanel_grpUser", resourceCulture)
            End Get
        End Property
        
    End Module
End Namespace
