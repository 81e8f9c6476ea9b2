Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    Partial Friend Module Resources
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Main_SuperRestore_Title_ErrorPosition() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Main_SuperRestore_Title_ErrorP" & _ 
                        "osition", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Main_SuperRestore_Title_Restore() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Main_SuperRestore_Title_Restor" & _ 
                        "e", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Main_SuperRestore_Title_Restoring() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Main_SuperRestore_Title_Restor" & _ 
                        "ing", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Main_SuperRestore_Title_WizardComplete() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Main_SuperRestore_Title_Wizar" & _ 
                        "dComplete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_0() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_MenuItem_0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_1() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_MenuItem_1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_2() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_MenuItem_2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_3() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_MenuItem_3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_4() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_MenuItem_4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_5() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_MenuItem_5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_6() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_MenuItem_6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnChangeNo_AcsD() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_pnlButton_btnChangeNo_AcsD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnChangeNo_AcsD_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_pnlButton_btnChangeNo_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnCopy_Acs() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_pnlButton_btnCopy_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnCopy_Acs_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_pnlButton_btnCopy_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnDelete_Acs() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_pnlButton_btnDelete_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnDelete_Acs_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_pnlButton_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnEdit_AcsD() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_pnlButton_btnEdit_AcsD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnEdit_AcsD_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_pnlButton_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnFind_AcsD() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_pnlButton_btnFind_AcsD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnFind_AcsD_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_pnlButton_btnFind_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnPaste_Acs() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_pnlButton_btnPaste_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnPaste_Acs_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_pnlButton_btnPaste_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_lblFilter() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_pnlButton_lblFilter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_lblFilter_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_pnlButton_lblFilter_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlTitle_lblDialItemCount() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_pnlTitle_lblDialItemCount", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlTitle_lblDialItemCount_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_pnlTitle_lblDialItemCount_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlTitle_lblTitle() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_pnlTitle_lblTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlTitle_lblTitle_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAbbr" & _ 
                        "Setting_pnlTitle_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryAbbr() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblEntryAbbr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryAbbr_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblEntryAbbr_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryGroup() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblEntryGroup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryGroup_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblEntryGroup_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryProgram() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblEntryProgram", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryProgram_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblEntryProgram_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorAbbr() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblErrorAbbr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorAbbr_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblErrorAbbr_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorGroup() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblErrorGroup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorGroup_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblErrorGroup_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorProgram() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblErrorProgram", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorProgram_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblErrorProgram_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleAbbr() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblErrorTitleAbbr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleAbbr_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblErrorTitleAbbr_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleGroup() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblErrorTitleGroup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleGroup_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblErrorTitleGroup_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleProgram() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblErrorTitleProgram", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleProgram_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblErrorTitleProgram_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconAbbr() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblIconAbbr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconAbbr_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblIconAbbr_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconGroup() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblIconGroup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconGroup_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblIconGroup_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconProgram() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblIconProgram", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconProgram_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblIconProgram_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxAbbr() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblMaxAbbr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxAbbr_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblMaxAbbr_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxGroup() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblMaxGroup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxGroup_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblMaxGroup_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxProgram() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblMaxProgram", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxProgram_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblMaxProgram_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepAbbr() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblSepAbbr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepAbbr_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblSepAbbr_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepGroup() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblSepGroup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepGroup_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblSepGroup_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepProgram() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblSepProgram", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepProgram_ToolTip() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblSepProgram_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleAbbr() As String
            Get
                Return Global.My.Resources.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_MdiChild_AddressSetting_MfpAddr" & _ 
                        "essInfo_grpMain_lblTitleAbbr", resourceCulture)
            End Get
        End Property
        
    End Module
End Namespace
