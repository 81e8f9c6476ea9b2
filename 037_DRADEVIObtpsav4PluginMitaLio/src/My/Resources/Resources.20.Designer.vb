Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_SuperRestore_Title_ErrorPosition() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_SuperRestore_Title_ErrorPosition", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_SuperRestore_Title_Restore() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_SuperRestore_Title_Restore", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_SuperRestore_Title_Restoring() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_SuperRestore_Title_Restoring", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_SuperRestore_Title_WizardComplete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Main_SuperRestore_Title_WizardComplete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_" &
                         "0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_" &
                         "1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_" &
                         "2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_" &
                         "3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_" &
                         "4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_" &
                         "5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_MenuItem_" &
                         "6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnChangeNo_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_" &
                        "btnChangeNo_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnChangeNo_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_" &
                        "btnChangeNo_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnCopy_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_" &
                        "btnCopy_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnCopy_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_" &
                        "btnCopy_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_" &
                        "btnDelete_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_" &
                        "btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_" &
                        "btnEdit_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_" &
                        "btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnFind_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_" &
                        "btnFind_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnFind_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_" &
                        "btnFind_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnPaste_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_" &
                        "btnPaste_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_btnPaste_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_" &
                        "btnPaste_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_lblFilter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_l" &
                        "blFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_lblFilter_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlButton_l" &
                        "blFilter_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlTitle_lblDialItemCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlTitle_lb" &
                        "lDialItemCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlTitle_lblDialItemCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlTitle_lb" &
                        "lDialItemCount_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlTitle_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlTitle_lb" &
                        "lTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlTitle_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAbbrSetting_pnlTitle_lb" &
                        "lTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "EntryAbbr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "EntryAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "EntryGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "EntryGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "EntryProgram", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "EntryProgram_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "ErrorAbbr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "ErrorAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "ErrorGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "ErrorGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "ErrorProgram", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "ErrorProgram_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "ErrorTitleAbbr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "ErrorTitleAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "ErrorTitleGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "ErrorTitleGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "ErrorTitleProgram", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "ErrorTitleProgram_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "IconAbbr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "IconAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "IconGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "IconGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "IconProgram", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "IconProgram_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "MaxAbbr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "MaxAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "MaxGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "MaxGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "MaxProgram", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "MaxProgram_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "SepAbbr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "SepAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "SepGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "SepGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "SepProgram", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "SepProgram_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lbl" &
                        "TitleAbbr", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
