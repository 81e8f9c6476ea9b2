Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    Partial Friend Module Resources
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnl"& _ 
                        "Detail_grpSetting_ctlFaxIdName_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdNameList_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnl"& _ 
                        "Detail_grpSetting_ctlFaxIdNameList_btnDelete_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdNameList_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnl"& _ 
                        "Detail_grpSetting_ctlFaxIdNameList_btnEdit_AcsD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdNameList_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnl"& _ 
                        "Detail_grpSetting_ctlFaxIdNameList_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxSendCircuitSetting_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnl"& _ 
                        "Detail_grpSetting_ctlFaxSendCircuitSetting_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxSendCircuitSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnl"& _ 
                        "Detail_grpSetting_ctlFaxSendCircuitSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlIntervalOfRedial_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlIntervalOfRedial_lblTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlIntervalOfRedial_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlIntervalOfRedial_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlIntervalOfRedial_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlIntervalOfRedial_txtData_lblSupplement", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlIntervalOfRedial_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlIntervalOfRedial_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlNumberOfReceive_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlNumberOfReceive_lblTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlNumberOfReceive_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlNumberOfReceive_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlNumberOfReceive_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlNumberOfReceive_txtData_lblSupplement", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfReceive_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlNumberOfReceive_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlNumberOfRedial_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlNumberOfRedial_lblTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlNumberOfRedial_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlNumberOfRedial_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlNumberOfRedial_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlNumberOfRedial_txtData_lblSupplement", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlNumberOfRedial_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlNumberOfRedial_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlPrintReceiversName_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlPrintReceiversName_chkData_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlPrintReceiversName_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlPrintReceiversName_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlPrintReceiversName_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlPrintReceiversName_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlReceivePrintPermission_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlReceivePrintPermission_chkData_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlReceivePrintPermission_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlReceivePrintPermission_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlReceiveType_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlReceiveType_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlReceiveType_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlReceiveType_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlReceiveType_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlReceiveType_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlRtiInfo_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlRtiInfo_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlRtiInfo_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlRtiInfo_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlRtiInfo_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlRtiInfo_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSenderInfoApportion_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlSenderInfoApportion_chkData_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSenderInfoApportion_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlSenderInfoApportion_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundEnable_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlSoundEnable_chkData_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundEnable_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlSoundEnable_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundEnable_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlSoundEnable_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlSoundVolume_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlSoundVolume_lblTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlSoundVolume_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlSoundVolume_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlSoundVolume_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlSoundVolume_txtData_lblSupplement", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolume_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlSoundVolume_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolumeSR_grpTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlSoundVolumeSR_grpTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolumeSR_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlSoundVolumeSR_lblDetail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolumeSR_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlSoundVolumeSR_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlSoundVolumeSR_lblTitle2_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlSoundVolumeSR_lblTitle2_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ルックアップ リソースで定義された型 System.String のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlTimeOfReceive_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlD"& _ 
                        "etail_grpSetting_ctlTimeOfReceive_lblDetail", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
