Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  檢索當地語系化字串等之類的強型別資源類別
    '''</summary>
    Partial Friend Module Resources
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpGroupSetting.pnlTitle.lblGroupItemCount.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlTitle_lblGroupItemCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlTitle_lblGroupItemCount_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpPageNameSetting.MenuItem_0 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_MenuItem_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpPageNameSetting.MenuItem_1 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_MenuItem_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpPageNameSetting.MenuItem_2 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_MenuItem_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpPageNameSetting.pnlButton.btnDelete_Acs 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_pnlButton_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_pnlButton_btnDelete_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpPageNameSetting.pnlButton.btnDelete_Acs.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_pnlButton_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_pnlButton_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpPageNameSetting.pnlButton.btnEdit_AcsD 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_pnlButton_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_pnlButton_btnEdit_AcsD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpPageNameSetting.pnlButton.btnEdit_AcsD.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_pnlButton_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_pnlButton_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpPageNameSetting.pnlTitle.lblText 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_pnlTitle_lblText() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_pnlTitle_lblText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpPrefixSuffixSetting.MenuItem_0 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSe"& _ 
                        "tting_MenuItem_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpPrefixSuffixSetting.MenuItem_1 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSe"& _ 
                        "tting_MenuItem_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpPrefixSuffixSetting.MenuItem_2 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSe"& _ 
                        "tting_MenuItem_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpPrefixSuffixSetting.pnlMiddle.chkApply_Acs 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_pnlMiddle_chkApply_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSe"& _ 
                        "tting_pnlMiddle_chkApply_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpPrefixSuffixSetting.pnlMiddle.chkApply_Acs.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_pnlMiddle_chkApply_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSe"& _ 
                        "tting_pnlMiddle_chkApply_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpPrefixSuffixSetting.pnlRight.btnDelete_Acs 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_pnlRight_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSe"& _ 
                        "tting_pnlRight_btnDelete_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpPrefixSuffixSetting.pnlRight.btnDelete_Acs.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_pnlRight_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSe"& _ 
                        "tting_pnlRight_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpPrefixSuffixSetting.pnlRight.btnEdit_AcsD 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_pnlRight_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSe"& _ 
                        "tting_pnlRight_btnEdit_AcsD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpPrefixSuffixSetting.pnlRight.btnEdit_AcsD.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_pnlRight_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSe"& _ 
                        "tting_pnlRight_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpPrefixSuffixSetting.pnlTitle.lblPrifixSuffix 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_pnlTitle_lblPrifixSuffix() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSe"& _ 
                        "tting_pnlTitle_lblPrifixSuffix", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpPrefixSuffixSetting.pnlTitle.lblPrifixSuffix.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_pnlTitle_lblPrifixSuffix_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSe"& _ 
                        "tting_pnlTitle_lblPrifixSuffix_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.MenuItem_0 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_MenuItem_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.MenuItem_1 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_MenuItem_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.MenuItem_2 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_MenuItem_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.MenuItem_3 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_MenuItem_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_MenuItem_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.MenuItem_4 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_MenuItem_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_MenuItem_4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.MenuItem_5 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_MenuItem_5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_MenuItem_5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.MenuItem_6 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_MenuItem_6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_MenuItem_6", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.pnlButton.btnCopy_Acs 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnCopy_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_pnlButton_btnCopy_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.pnlButton.btnCopy_Acs.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnCopy_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_pnlButton_btnCopy_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.pnlButton.btnDelete_Acs 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_pnlButton_btnDelete_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.pnlButton.btnDelete_Acs.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_pnlButton_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.pnlButton.btnEdit_AcsD 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_pnlButton_btnEdit_AcsD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.pnlButton.btnEdit_AcsD.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_pnlButton_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.pnlButton.btnFind_AcsD 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnFind_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_pnlButton_btnFind_AcsD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.pnlButton.btnFind_AcsD.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnFind_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_pnlButton_btnFind_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.pnlButton.btnPaste_Acs 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnPaste_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_pnlButton_btnPaste_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.pnlButton.btnPaste_Acs.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnPaste_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_pnlButton_btnPaste_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.pnlButton.lblFilter 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_lblFilter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_pnlButton_lblFilter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.pnlButton.lblFilter.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_lblFilter_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_pnlButton_lblFilter_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.pnlTitle.lblProgramItemCount 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlTitle_lblProgramItemCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_pnlTitle_lblProgramItemCount", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.pnlTitle.lblProgramItemCount.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlTitle_lblProgramItemCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_pnlTitle_lblProgramItemCount_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.pnlTitle.lblTitle 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlTitle_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_pnlTitle_lblTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpProgramKeySetting.pnlTitle.lblTitle.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlTitle_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetti"& _ 
                        "ng_pnlTitle_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTextSetting.MenuItem_0 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_Men"& _ 
                        "uItem_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTextSetting.MenuItem_1 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_Men"& _ 
                        "uItem_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTextSetting.MenuItem_2 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_Men"& _ 
                        "uItem_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTextSetting.MenuItem_3 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_MenuItem_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_Men"& _ 
                        "uItem_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTextSetting.MenuItem_4 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_MenuItem_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_Men"& _ 
                        "uItem_4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTextSetting.pnlButton.btnDefaultSetting_Acs 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnlButton_btnDefaultSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnl"& _ 
                        "Button_btnDefaultSetting_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTextSetting.pnlButton.btnDefaultSetting_Acs.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnlButton_btnDefaultSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnl"& _ 
                        "Button_btnDefaultSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTextSetting.pnlButton.btnDelete_Acs 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnlButton_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnl"& _ 
                        "Button_btnDelete_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTextSetting.pnlButton.btnDelete_Acs.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnlButton_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnl"& _ 
                        "Button_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTextSetting.pnlButton.btnEdit_AcsD 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnlButton_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnl"& _ 
                        "Button_btnEdit_AcsD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTextSetting.pnlButton.btnEdit_AcsD.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnlButton_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnl"& _ 
                        "Button_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTextSetting.pnlTitle.lblText 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnlTitle_lblText() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnl"& _ 
                        "Title_lblText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTextSetting.pnlTitle.lblText.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnlTitle_lblText_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnl"& _ 
                        "Title_lblText_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTextSetting.pnlTitle.lblTextDefault 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnlTitle_lblTextDefault() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnl"& _ 
                        "Title_lblTextDefault", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTextSetting.pnlTitle.lblTextDefault.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnlTitle_lblTextDefault_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_pnl"& _ 
                        "Title_lblTextDefault_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTitleSetting.MenuItem_0 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTitleSetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTitleSetting_Men"& _ 
                        "uItem_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTitleSetting.MenuItem_1 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTitleSetting_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTitleSetting_Men"& _ 
                        "uItem_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTitleSetting.MenuItem_2 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTitleSetting_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTitleSetting_Men"& _ 
                        "uItem_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTitleSetting.MenuItem_3 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTitleSetting_MenuItem_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTitleSetting_Men"& _ 
                        "uItem_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTitleSetting.MenuItem_4 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTitleSetting_MenuItem_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTitleSetting_Men"& _ 
                        "uItem_4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTitleSetting.pnlButton.btnDefaultSetting_Acs 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTitleSetting_pnlButton_btnDefaultSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTitleSetting_pnl"& _ 
                        "Button_btnDefaultSetting_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 IT5Ph42Plugin.GUI.MdiChild.AddressSetting.MfpTitleSetting.pnlButton.btnDefaultSetting_Acs.ToolTip 類似的當地語系化字串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTitleSetting_pnlButton_btnDefaultSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AddressSetting_MfpTitleSetting_pnl"& _ 
                        "Button_btnDefaultSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
    End Module
End Namespace
