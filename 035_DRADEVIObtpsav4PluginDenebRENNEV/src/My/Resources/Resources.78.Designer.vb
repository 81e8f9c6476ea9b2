Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  リソースを検索するための、厳密に型指定されたリソース クラスなど。
    '''</summary>
    Partial Friend Module Resources
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_lblOnTime_Acs_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRa"& _ 
                        "nge_lblOnTime_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_numOffTime_lblSep() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRa"& _ 
                        "nge_numOffTime_lblSep", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_numOffTime_lblSep_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRa"& _ 
                        "nge_numOffTime_lblSep_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_numOnTime_lblSep() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRa"& _ 
                        "nge_numOnTime_lblSep", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRange_numOnTime_lblSep_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_ctlTimeRa"& _ 
                        "nge_numOnTime_lblSep_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblDetail() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblDetail"& _ 
                        "", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOffTime() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOffTim"& _ 
                        "e", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOffTime_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOffTim"& _ 
                        "e_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOnTime() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOnTime"& _ 
                        "", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOnTime_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblOnTime"& _ 
                        "_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblWeekDay() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblWeekDa"& _ 
                        "y", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblWeekDay_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerSun_lblWeekDa"& _ 
                        "y_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_chkData_Acs() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_chkData_A"& _ 
                        "cs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_chkData_Acs_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_chkData_A"& _ 
                        "cs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lblOffTime_Acs() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRa"& _ 
                        "nge_lblOffTime_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lblOffTime_Acs_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRa"& _ 
                        "nge_lblOffTime_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lblOnTime_Acs() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRa"& _ 
                        "nge_lblOnTime_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_lblOnTime_Acs_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRa"& _ 
                        "nge_lblOnTime_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_numOffTime_lblSep() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRa"& _ 
                        "nge_numOffTime_lblSep", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_numOffTime_lblSep_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRa"& _ 
                        "nge_numOffTime_lblSep_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_numOnTime_lblSep() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRa"& _ 
                        "nge_numOnTime_lblSep", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRange_numOnTime_lblSep_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_ctlTimeRa"& _ 
                        "nge_numOnTime_lblSep_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblDetail() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblDetail"& _ 
                        "", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblOffTime() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblOffTim"& _ 
                        "e", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblOffTime_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblOffTim"& _ 
                        "e_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblOnTime() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblOnTime"& _ 
                        "", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblOnTime_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblOnTime"& _ 
                        "_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblWeekDay() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblWeekDa"& _ 
                        "y", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblWeekDay_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerThu_lblWeekDa"& _ 
                        "y_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_chkData_Acs() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_chkData_A"& _ 
                        "cs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_chkData_Acs_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_chkData_A"& _ 
                        "cs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_ctlTimeRange_lblOffTime_Acs() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_ctlTimeRa"& _ 
                        "nge_lblOffTime_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_ctlTimeRange_lblOffTime_Acs_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_ctlTimeRa"& _ 
                        "nge_lblOffTime_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_ctlTimeRange_lblOnTime_Acs() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_ctlTimeRa"& _ 
                        "nge_lblOnTime_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_ctlTimeRange_lblOnTime_Acs_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_ctlTimeRa"& _ 
                        "nge_lblOnTime_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_ctlTimeRange_numOffTime_lblSep() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_ctlTimeRa"& _ 
                        "nge_numOffTime_lblSep", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_ctlTimeRange_numOffTime_lblSep_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_ctlTimeRa"& _ 
                        "nge_numOffTime_lblSep_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_ctlTimeRange_numOnTime_lblSep() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_ctlTimeRa"& _ 
                        "nge_numOnTime_lblSep", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_ctlTimeRange_numOnTime_lblSep_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_ctlTimeRa"& _ 
                        "nge_numOnTime_lblSep_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_lblDetail() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_lblDetail"& _ 
                        "", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_lblOffTime() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_lblOffTim"& _ 
                        "e", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_lblOffTime_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_lblOffTim"& _ 
                        "e_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_lblOnTime() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_lblOnTime"& _ 
                        "", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_lblOnTime_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_lblOnTime"& _ 
                        "_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_lblWeekDay() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_lblWeekDa"& _ 
                        "y", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_lblWeekDay_ToolTip() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerTue_lblWeekDa"& _ 
                        "y_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ローカライズされた文字列 を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_PowerManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerWed_chkData_Acs() As String
            Get
                Return Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.My.Resources.ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_Powe"& _ 
                        "rManage_MfpWeeklyTimerSetting_pnlDetail_grpSetting_ctlWeeklyTimerWed_chkData_A"& _ 
                        "cs", resourceCulture)
            End Get
        End Property
        
    End Module
End Namespace
