Namespace My.Resources
    
    Partial Friend Module Resources
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Template_FNameSetting_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Te" &
                        "mplate_FNameSetting_lblNecessary", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Template_FNameSetting_lblQueryString_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Te" &
                        "mplate_FNameSetting_lblQueryString_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Template_FNameSetting_lblQueryString_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Te" &
                        "mplate_FNameSetting_lblQueryString_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Template_FNameSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Te" &
                        "mplate_FNameSetting_lnkHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Template_FNameSetting_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Te" &
                        "mplate_FNameSetting_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Template_FWeeklyTimerList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Te" &
                        "mplate_FWeeklyTimerList", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Template_FWeeklyTimerList_lblExplain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Te" &
                        "mplate_FWeeklyTimerList_lblExplain", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Template_FWeeklyTimerList_lblExplain_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Te" &
                        "mplate_FWeeklyTimerList_lblExplain_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Template_FWeeklyTimerList_pnlButtons_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Te" &
                        "mplate_FWeeklyTimerList_pnlButtons_btnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Template_FWeeklyTimerList_pnlButtons_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Te" &
                        "mplate_FWeeklyTimerList_pnlButtons_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Template_FWeeklyTimerList_pnlButtons_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Te" &
                        "mplate_FWeeklyTimerList_pnlButtons_btnOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Template_FWeeklyTimerList_pnlButtons_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Te" &
                        "mplate_FWeeklyTimerList_pnlButtons_btnOK_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Template_FWeeklyTimerList_pnlButtons_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Te" &
                        "mplate_FWeeklyTimerList_pnlButtons_lnkHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Template_FWeeklyTimerList_pnlButtons_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_PowerManage_Te" &
                        "mplate_FWeeklyTimerList_pnlButtons_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthDeviceInfo_grpBioDeviceSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthDeviceInf" &
                        "o_grpBioDeviceSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthDeviceInfo_grpICCardDeviceSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthDeviceInf" &
                        "o_grpICCardDeviceSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthDeviceInfo_pnlTop_grpCommonSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthDeviceInf" &
                        "o_pnlTop_grpCommonSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthDeviceInfo_pnlTop_lblAuthDeviceInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthDeviceInf" &
                        "o_pnlTop_lblAuthDeviceInfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_lb" &
                        "lTitle_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_lb" &
                        "lTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlActDirectName_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlActDirectName_btnEdit_AcsD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlActDirectName_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlActDirectName_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlActDirectName_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlActDirectName_chkData_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlActDirectName_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlActDirectName_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlActDirectName_lblData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlActDirectName_lblData", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlActDirectName_lblData_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlActDirectName_lblData_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlActDirectName_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlActDirectName_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlActDirectName_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlActDirectName_lblTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlActDirectName_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlActDirectName_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlActDirectName_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlActDirectName_txtData_lblSupplement", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlActDirectName_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlActDirectName_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlADReusableTime_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlADReusableTime_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlADReusableTime_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlADReusableTime_lblTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlADReusableTime_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlADReusableTime_txtData_lblSupplement", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlBox_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlBox_chkData_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlBox_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlBox_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlBox_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlBox_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlConnect_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlConnect_chkData_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlConnect_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlConnect_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlConnect_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlConnect_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlCopy_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlCopy_chkData_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlCopy_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlCopy_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlCopy_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlCopy_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlCounterLimitAction_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlCounterLimitAction_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlCounterLimitAction_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlCounterLimitAction_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlCounterLimitAction_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlCounterLimitAction_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlFaxSend_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlFaxSend_chkData_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlFaxSend_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlFaxSend_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlFaxSend_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlFaxSend_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlLogOut_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlLogOut_chkData_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlLogOut_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlLogOut_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlNDSName_lblContextTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlNDSName_lblContextTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlNDSName_lblContextTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlNDSName_lblContextTitle_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlNDSName_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlNDSName_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlNDSName_lblTreeTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlNDSName_lblTreeTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlNDSName_lblTreeTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlNDSName_lblTreeTitle_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlNDSName_txtContextData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlNDSName_txtContextData_lblSupplement", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlNDSName_txtContextData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlNDSName_txtContextData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''翻訳されたリソースを返します
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pnlDetail_grpSetting_ctlNDSName_txtTreeData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AuthSetting_MfpAuthSetting_pn" &
                        "lDetail_grpSetting_ctlNDSName_txtTreeData_lblSupplement", resourceCulture)
            End Get
        End Property
        
    End Module
End Namespace
