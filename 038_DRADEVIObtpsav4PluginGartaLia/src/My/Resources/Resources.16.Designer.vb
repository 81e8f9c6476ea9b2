Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpDeviceTypeSelect_rdoDeviceTypeColor_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpDeviceTypeSelect_rdoDeviceTypeColor_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettin" & _
                        "g_grpDeviceTypeSelect_rdoDeviceTypeColor_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpDeviceTypeSelect_rdoDeviceTypeColor_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpDeviceTypeSelect_rdoDeviceTypeColor_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpD" & _
                        "eviceTypeSelect_rdoDeviceTypeColor_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpDeviceTypeSelect_rdoDeviceTypeMono_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpDeviceTypeSelect_rdoDeviceTypeMono_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpD" & _
                        "eviceTypeSelect_rdoDeviceTypeMono_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpDeviceTypeSelect_rdoDeviceTypeMono_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpDeviceTypeSelect_rdoDeviceTypeMono_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpD" & _
                        "eviceTypeSelect_rdoDeviceTypeMono_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpFTP に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpFTP() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpFTP", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpFTP_chkFtpPASV_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpFTP_chkFtpPASV_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpF" & _
                        "TP_chkFtpPASV_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpFTP_chkFtpPASV_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpFTP_chkFtpPASV_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpF" & _
                        "TP_chkFtpPASV_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpFTP_chkFtpProxy_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpFTP_chkFtpProxy_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpF" & _
                        "TP_chkFtpProxy_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpFTP_chkFtpProxy_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpFTP_chkFtpProxy_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpF" & _
                        "TP_chkFtpProxy_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpWebDAV に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpWebDAV() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpW" & _
                        "ebDAV", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpWebDAV_chkWebDAVProxy_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpWebDAV_chkWebDAVProxy_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpW" & _
                        "ebDAV_chkWebDAVProxy_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpWebDAV_chkWebDAVProxy_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpWebDAV_chkWebDAVProxy_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpW" & _
                        "ebDAV_chkWebDAVProxy_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpWebDAV_chkWebDAVSsl_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpWebDAV_chkWebDAVSsl_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpW" & _
                        "ebDAV_chkWebDAVSsl_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpWebDAV_chkWebDAVSsl_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpWebDAV_chkWebDAVSsl_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_grpW" & _
                        "ebDAV_chkWebDAVSsl_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_pnlButtons_No_btnCancel に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_pnlButtons_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_pnlBu" & _
                        "ttons_No_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_pnlButtons_No_btnCancel_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_pnlButtons_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_pnlBu" & _
                        "ttons_No_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_pnlButtons_No_btnOK に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_pnlBu" & _
                        "ttons_No_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_pnlButtons_No_btnOK_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_pnlButtons_No_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_pnlBu" & _
                        "ttons_No_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_pnlButtons_No_lnkHelp に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_pnlBu" & _
                        "ttons_No_lnkHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_pnlButtons_No_lnkHelp_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_pnlButtons_No_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSetting_pnlBu" & _
                        "ttons_No_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAut" & _
                        "h", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_grpCardTypeSelect に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_grpCardTypeSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAut" & _
                        "h_grpCardTypeSelect", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_grpCardTypeSelect_rdoCardTypeA_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_grpCardTypeSelect_rdoCardTypeA_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAut" & _
                        "h_grpCardTypeSelect_rdoCardTypeA_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_grpCardTypeSelect_rdoCardTypeA_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_grpCardTypeSelect_rdoCardTypeA_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAut" & _
                        "h_grpCardTypeSelect_rdoCardTypeA_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_grpCardTypeSelect_rdoCardTypeFelica_Acs に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_grpCardTypeSelect_rdoCardTypeFelica_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAut" & _
                        "h_grpCardTypeSelect_rdoCardTypeFelica_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_grpCardTypeSelect_rdoCardTypeFelica_Acs_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_grpCardTypeSelect_rdoCardTypeFelica_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAut" & _
                        "h_grpCardTypeSelect_rdoCardTypeFelica_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_lblDescription に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_lblDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAut" & _
                        "h_lblDescription", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_pnlButtons_No_btnCancel に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_pnlButtons_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAut" & _
                        "h_pnlButtons_No_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_pnlButtons_No_btnCancel_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_pnlButtons_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAut" & _
                        "h_pnlButtons_No_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_pnlButtons_No_btnOK に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAut" & _
                        "h_pnlButtons_No_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_pnlButtons_No_btnOK_ToolTip に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_pnlButtons_No_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAut" & _
                        "h_pnlButtons_No_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_pnlButtons_No_lnkHelp に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAuth_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_Controls_FFileImportOptionSettingForAut" & _
                        "h_pnlButtons_No_lnkHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_0 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_1 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_10 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_10() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_10", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_2 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_0 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_1 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_2 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_3 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_4 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_5 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_5_0 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_5_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_5_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_5_1 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_5_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_5_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_5_2 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_5_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_5_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_6 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_7 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_7() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_7", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_8 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_8() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_3_8", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_4 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_4_0 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_4_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_4_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_4_1 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_4_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_4_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_4_2 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_4_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_4_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_4_3 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_4_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_4_3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_4_4 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_4_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_4_4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_5 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_6 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_7 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_7() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_7", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_8 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_8() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_8", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_9 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_9() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_0_9", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_0 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_1 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_10 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_10() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_10", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_11 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_11() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_11", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_12 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_12() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_12", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_12_0 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_12_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_12_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_12_1 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_12_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_12_1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_13 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_13() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_13", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_13_0 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_13_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_13_0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_13_1 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_13_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_GUI_Main_FDeviceView_MenuItem_1_13_1", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
