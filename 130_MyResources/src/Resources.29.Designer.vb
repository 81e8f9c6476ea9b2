Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpReferGroupSetting.pnlDetail.grpSetting.ctlReferLevel19.lblLevel_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel19_lblLevel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroup"& _ 
                        "Setting_pnlDetail_grpSetting_ctlReferLevel19_lblLevel_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpReferGroupSetting.pnlDetail.grpSetting.ctlReferLevel19.lblName_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel19_lblName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroup"& _ 
                        "Setting_pnlDetail_grpSetting_ctlReferLevel19_lblName_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpReferGroupSetting.pnlDetail.grpSetting.ctlReferLevel19.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel19_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroup"& _ 
                        "Setting_pnlDetail_grpSetting_ctlReferLevel19_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpReferGroupSetting.pnlDetail.grpSetting.ctlReferLevel20.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel20_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroup"& _ 
                        "Setting_pnlDetail_grpSetting_ctlReferLevel20_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpReferGroupSetting.pnlDetail.grpSetting.ctlReferLevel20.lblLevel_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel20_lblLevel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroup"& _ 
                        "Setting_pnlDetail_grpSetting_ctlReferLevel20_lblLevel_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpReferGroupSetting.pnlDetail.grpSetting.ctlReferLevel20.lblName_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel20_lblName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroup"& _ 
                        "Setting_pnlDetail_grpSetting_ctlReferLevel20_lblName_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpReferGroupSetting.pnlDetail.grpSetting.ctlReferLevel20.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_grpSetting_ctlReferLevel20_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroup"& _ 
                        "Setting_pnlDetail_grpSetting_ctlReferLevel20_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpReferGroupSetting.pnlDetail.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroup"& _ 
                        "Setting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpReferGroupSetting.pnlMode.lblName に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroupSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpReferGroup"& _ 
                        "Setting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.lblTitle_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlCompressCompactPDF.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressCompactPDF_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlCompressCompactPDF_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlCompressCompactPDF.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressCompactPDF_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlCompressCompactPDF_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlCompressJPEG.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressJPEG_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlCompressJPEG_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlCompressJPEG.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressJPEG_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlCompressJPEG_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlCompressJPEG.lblTitle_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressJPEG_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlCompressJPEG_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlCompressMono.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressMono_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlCompressMono_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlCompressMono.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressMono_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlCompressMono_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlCompressMono.lblTitle_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlCompressMono_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlCompressMono_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlGraphicOutline.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlGraphicOutline_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlGraphicOutline_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlGraphicOutline.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlGraphicOutline_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlGraphicOutline_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlOcrSetting.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlOcrSetting_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlOcrSetting_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlOcrSetting.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlOcrSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlOcrSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlScanToUSB.chkData_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlScanToUSB_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlScanToUSB_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlScanToUSB.chkData_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlScanToUSB_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlScanToUSB_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlScanToUSB.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlScanToUSB_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlScanToUSB_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlTwainLockTime.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlTwainLockTime_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlTwainLockTime.lblTitle に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlTwainLockTime.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlTwainLockTime.lblTitle_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlTwainLockTime.lblTitle_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlTwainLockTime_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlTwainLockTime.txtData.lblSupplement に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlTwainLockTime_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.grpSetting.ctlTwainLockTime.txtData.lblSupplement_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_grpSetting_ctlTwainLockTime_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_grpSetting_ctlTwainLockTime_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlDetail.lblDetail_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlMode.lblName に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpScannerSetting.pnlMode.lblName_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSetting_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpScannerSet"& _ 
                        "ting_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpSecurityInfo.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo"& _ 
                        "_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpSecurityInfo.lblTitle_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo"& _ 
                        "_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpSecurityInfo.pnlDetail.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo"& _ 
                        "_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpSecurityInfo.pnlDetail.lblDetail_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo_pnlDetail_lblDetail_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo"& _ 
                        "_pnlDetail_lblDetail_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpSecurityInfo.pnlMode.lblName に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo"& _ 
                        "_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.MfpSecurityInfo.pnlMode.lblName_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo_pnlMode_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_MfpSecurityInfo"& _ 
                        "_pnlMode_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpAdmissionSetting.lblTitle_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFilt"& _ 
                        "ering_MfpAdmissionSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpAdmissionSetting.lblTitle_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFilt"& _ 
                        "ering_MfpAdmissionSetting_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpAdmissionSetting.pnlDetail.grpSetting に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFilt"& _ 
                        "ering_MfpAdmissionSetting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpAdmissionSetting.pnlDetail.grpSetting.ctlIPFilteringAdmissionEnable.chkData_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionEnable_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFilt"& _ 
                        "ering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionEnable_chk"& _ 
                        "Data_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpAdmissionSetting.pnlDetail.grpSetting.ctlIPFilteringAdmissionEnable.chkData_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionEnable_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFilt"& _ 
                        "ering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionEnable_chk"& _ 
                        "Data_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpAdmissionSetting.pnlDetail.grpSetting.ctlIPFilteringAdmissionEnable.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionEnable_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFilt"& _ 
                        "ering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionEnable_lbl"& _ 
                        "Detail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpAdmissionSetting.pnlDetail.grpSetting.ctlIPFilteringAdmissionRange1.btnClearSetting_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_btnClearSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFilt"& _ 
                        "ering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_btn"& _ 
                        "ClearSetting_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpAdmissionSetting.pnlDetail.grpSetting.ctlIPFilteringAdmissionRange1.btnClearSetting_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_btnClearSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFilt"& _ 
                        "ering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_btn"& _ 
                        "ClearSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpAdmissionSetting.pnlDetail.grpSetting.ctlIPFilteringAdmissionRange1.lblDetail に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFilt"& _ 
                        "ering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lbl"& _ 
                        "Detail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpAdmissionSetting.pnlDetail.grpSetting.ctlIPFilteringAdmissionRange1.lblTitleFrom_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lblTitleFrom_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFilt"& _ 
                        "ering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lbl"& _ 
                        "TitleFrom_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpAdmissionSetting.pnlDetail.grpSetting.ctlIPFilteringAdmissionRange1.lblTitleFrom_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lblTitleFrom_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFilt"& _ 
                        "ering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lbl"& _ 
                        "TitleFrom_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpAdmissionSetting.pnlDetail.grpSetting.ctlIPFilteringAdmissionRange1.lblTitleTill_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lblTitleTill_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFilt"& _ 
                        "ering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lbl"& _ 
                        "TitleTill_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  再帰的な検索 DRADEVIO.bt.psa.v4.Plugin.CtrSPh10Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering.MfpAdmissionSetting.pnlDetail.grpSetting.ctlIPFilteringAdmissionRange1.lblTitleTill_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFiltering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lblTitleTill_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10Plugin_GUI_MdiChild_AdminSetting_Network_IPFilt"& _ 
                        "ering_MfpAdmissionSetting_pnlDetail_grpSetting_ctlIPFilteringAdmissionRange1_lbl"& _ 
                        "TitleTill_Acs_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
