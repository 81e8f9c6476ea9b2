Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    Partial Friend Module Resources
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterAdmission_ctmRemove() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterAdm"& _ 
                        "ission_ctmRemove", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterAdmission_lblCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterAdm"& _ 
                        "ission_lblCount", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterAdmission_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterAdm"& _ 
                        "ission_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRejection_btnAdd_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRej"& _ 
                        "ection_btnAdd_AcsD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRejection_btnAdd_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRej"& _ 
                        "ection_btnAdd_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRejection_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRej"& _ 
                        "ection_btnDelete_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRejection_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRej"& _ 
                        "ection_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRejection_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRej"& _ 
                        "ection_btnEdit_AcsD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRejection_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRej"& _ 
                        "ection_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRejection_chkEnable_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRej"& _ 
                        "ection_chkEnable_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRejection_chkEnable_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRej"& _ 
                        "ection_chkEnable_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRejection_ctmAppend_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRej"& _ 
                        "ection_ctmAppend_AcsD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRejection_ctmEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRej"& _ 
                        "ection_ctmEdit_AcsD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRejection_ctmRemove() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRej"& _ 
                        "ection_ctmRemove", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRejection_lblCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRej"& _ 
                        "ection_lblCount", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRejection_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDomainFilterRej"& _ 
                        "ection_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDsnResult_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDsnResult_chkDa"& _ 
                        "ta_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDsnResult_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDsnResult_chkDa"& _ 
                        "ta_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDsnResult_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpDsnResult_lblDe"& _ 
                        "tail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpEnable_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpEnable_chkData_"& _ 
                        "Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpEnable_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpEnable_chkData_"& _ 
                        "Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpEnable_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpEnable_lblDetai"& _ 
                        "l", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpLoginUse_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpLoginUse_chkDat"& _ 
                        "a_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpLoginUse_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpLoginUse_chkDat"& _ 
                        "a_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpLoginUse_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpLoginUse_lblDet"& _ 
                        "ail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpMaxConnectCount_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpMaxConnectCount"& _ 
                        "_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpMaxConnectCount_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpMaxConnectCoun"& _ 
                        "t_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpMaxConnectCount_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpMaxConnectCount"& _ 
                        "_txtData_lblSupplement", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpPlainUse_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpPlainUse_chkDat"& _ 
                        "a_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpPlainUse_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpPlainUse_chkDat"& _ 
                        "a_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpPlainUse_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpPlainUse_lblDet"& _ 
                        "ail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpPortNo_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpPortNo_lblDetai"& _ 
                        "l", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpPortNo_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpPortNo_lblTitle"& _ 
                        "_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpPortNo_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpPortNo_txtData_"& _ 
                        "lblSupplement", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpSslPortNo_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpSslPortNo_lblDe"& _ 
                        "tail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpSslPortNo_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpSslPortNo_lblTi"& _ 
                        "tle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpSslPortNo_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpSslPortNo_txtDa"& _ 
                        "ta_lblSupplement", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpSslType_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpSslType_lblDeta"& _ 
                        "il", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpSslType_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpSslType_lblTitl"& _ 
                        "e_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpSslType_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpSslType_txtData"& _ 
                        "_lblSupplement", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpTimeOut_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpTimeOut_lblDeta"& _ 
                        "il", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpTimeOut_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpTimeOut_lblTitl"& _ 
                        "e_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpTimeOut_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_grpSetting_ctlMlRcvSmtpTimeOut_txtData"& _ 
                        "_lblSupplement", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpMailReseiveSmtpSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpMailReseiveSmtpSetting_pnlMode_lblName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpNetwereSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpNetwereSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpNetwereSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpNetwereSetting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Network_MfpNetwereSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AdminSetting_Net"& _ 
                        "work_MfpNetwereSetting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
