Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel16_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel16_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel16_lblLevel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel16_lblLevel_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel16_lblName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel16_lblName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel16_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel16_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel17_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel17_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel17_lblLevel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel17_lblLevel_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel17_lblName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel17_lblName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel17_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel17_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel18_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel18_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel18_lblLevel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel18_lblLevel_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel18_lblName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel18_lblName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel18_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel18_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel19_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel19_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel19_lblLevel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel19_lblLevel_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel19_lblName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel19_lblName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel19_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel19_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel20_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel20_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel20_lblLevel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel20_lblLevel_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel20_lblName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel20_lblName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel20_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlReferLevel20_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSet"& _ 
                        "ting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressCompactPDF_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_grpSetting_ctlCompressCompactPDF_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressCompactPDF_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_grpSetting_ctlCompressCompactPDF_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressJPEG_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_grpSetting_ctlCompressJPEG_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressJPEG_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_grpSetting_ctlCompressJPEG_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressJPEG_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_grpSetting_ctlCompressJPEG_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressMono_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_grpSetting_ctlCompressMono_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressMono_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_grpSetting_ctlCompressMono_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressMono_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_grpSetting_ctlCompressMono_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlScanToUSB_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_grpSetting_ctlScanToUSB_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlScanToUSB_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_grpSetting_ctlScanToUSB_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlScanToUSB_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_grpSetting_ctlScanToUSB_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_grpSetting_ctlTwainLockTime_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_grpSetting_ctlTwainLockTime_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_grpSetting_ctlTwainLockTime_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpScannerSettin"& _ 
                        "g_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo_l"& _ 
                        "blTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo_l"& _ 
                        "blTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo_p"& _ 
                        "nlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo_p"& _ 
                        "nlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo_p"& _ 
                        "nlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo_p"& _ 
                        "nlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri"& _ 
                        "ng_MfpAdmissionSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri"& _ 
                        "ng_MfpAdmissionSetting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri"& _ 
                        "ng_MfpAdmissionSetting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionEnable_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri"& _ 
                        "ng_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionEnable_chkDa"& _ 
                        "ta_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionEnable_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri"& _ 
                        "ng_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionEnable_chkDa"& _ 
                        "ta_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionEnable_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_MdiChild_AdminSetting_Network_IPFilteri"& _ 
                        "ng_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionEnable_lblDe"& _ 
                        "tail", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
