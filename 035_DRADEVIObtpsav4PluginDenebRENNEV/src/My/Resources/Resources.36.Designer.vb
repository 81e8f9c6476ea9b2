Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    Friend Module Resources
        
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRefer"& _ 
                        "GroupSetting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRefer"& _ 
                        "GroupSetting_pnlMode_lblName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAppListSetting_grpSetting_ctlRegAppListIcon_chkCustomIcon_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAp"& _ 
                        "pListSetting_grpSetting_ctlRegAppListIcon_chkCustomIcon_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAppListSetting_grpSetting_ctlRegAppListIcon_GroupBox1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAp"& _ 
                        "pListSetting_grpSetting_ctlRegAppListIcon_GroupBox1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAppListSetting_grpSetting_ctlRegAppListIcon_GroupBox1_Button_SelectIcon() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAp"& _ 
                        "pListSetting_grpSetting_ctlRegAppListIcon_GroupBox1_Button_SelectIcon", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAppListSetting_grpSetting_ctlRegAppListIcon_Label1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAp"& _ 
                        "pListSetting_grpSetting_ctlRegAppListIcon_Label1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAppListSetting_grpSetting_ctlRegAppListIcon_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAp"& _ 
                        "pListSetting_grpSetting_ctlRegAppListIcon_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAppListSetting_grpSetting_ctlRegAppListName_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAp"& _ 
                        "pListSetting_grpSetting_ctlRegAppListName_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAppListSetting_grpSetting_ctlRegAppListName_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAp"& _ 
                        "pListSetting_grpSetting_ctlRegAppListName_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAppListSetting_grpSetting_ctlRegAppListName_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAp"& _ 
                        "pListSetting_grpSetting_ctlRegAppListName_txtData_lblSupplement", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAppListSetting_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAp"& _ 
                        "pListSetting_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAppListSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAp"& _ 
                        "pListSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAppListSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpRegAp"& _ 
                        "pListSetting_pnlMode_lblName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressCompactPDF_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlCompressCompactPDF_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressCompactPDF_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlCompressCompactPDF_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressJPEG_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlCompressJPEG_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressJPEG_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlCompressJPEG_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressJPEG_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlCompressJPEG_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressMono_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlCompressMono_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressMono_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlCompressMono_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressMono_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlCompressMono_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlGraphicOutline_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlGraphicOutline_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlGraphicOutline_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlGraphicOutline_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlLinearizedPdf_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlLinearizedPdf_chkData_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlLinearizedPdf_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlLinearizedPdf_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlOcrSetting_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlOcrSetting_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlOcrSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlOcrSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlPdf_A_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlPdf_A_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlPdf_A_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlPdf_A_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlScanFileNameSetting_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlScanFileNameSetting_chkData_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlScanFileNameSetting_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlScanFileNameSetting_grpSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlScanFileNameSetting_grpSetting_lblFileName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlScanFileNameSetting_grpSetting_lblFileName_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlScanFileNameSetting_grpSetting_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlScanFileNameSetting_grpSetting_lblTitleName_Ac"& _ 
                        "s", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlScanFileNameSetting_grpSetting_lblWarning() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlScanFileNameSetting_grpSetting_lblWarning", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlScanFileNameSetting_grpSetting_txtTitle_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlScanFileNameSetting_grpSetting_txtTitle_lblSupp"& _ 
                        "lement", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlScanFileNameSetting_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlScanFileNameSetting_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlScanToUSB_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlScanToUSB_chkData_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlScanToUSB_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlScanToUSB_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlScanToUSB_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlScanToUSB_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlSearchablePdfFileNameCreate_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlSearchablePdfFileNameCreate_chkData_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlSearchablePdfFileNameCreate_chkSubData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlSearchablePdfFileNameCreate_chkSubData_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlSearchablePdfFileNameCreate_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlSearchablePdfFileNameCreate_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlSearchablePdfFileNameCreate_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlSearchablePdfFileNameCreate_lblTitleName_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlSearchablePdfFileNameCreate_txtItem_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlSearchablePdfFileNameCreate_txtItem_lblSupplem"& _ 
                        "ent", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlTwainLockTime_txtData_lblSupplement", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_grpSetting_ctlTwainLockTime_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_MdiChild_AdminSetting_MfpScanne"& _ 
                        "rSetting_pnlMode_lblName", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
