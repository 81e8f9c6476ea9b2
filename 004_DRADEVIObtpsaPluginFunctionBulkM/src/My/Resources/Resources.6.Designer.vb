Option Strict On
Option Explicit On


Namespace My.Resources

    Partial Friend Module Resources

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditIpAddressFax_txtIpAddress_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditIpAddressFax_txtIpAddress_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditIpAddressFax_txtPort() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditIpAddressFax_txtPort", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditIpAddressFax_txtPort_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditIpAddressFax_txtPort_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_btnCancel", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_btnOK", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_btnSmimeDelete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_btnSmimeDelete", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_btnSmimeDelete_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_btnSmimeDelete_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_btnSmimeRegist() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_btnSmimeRegist", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_btnSmimeRegist_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_btnSmimeRegist_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_chkSync() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_chkSync", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_chkSync_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_chkSync_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_chkWellUse_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_chkWellUse_Acs", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_chkWellUse_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_chkWellUse_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_cmbLanguage_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_cmbLanguage_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_cmbSearchKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_cmbSearchKey", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_cmbSearchKey_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_cmbSearchKey_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_grpSMIME() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_grpSMIME", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lblAbbrName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lblAbbrName_Acs", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lblFurigana_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lblFurigana_Acs", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lblFurigana_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lblFurigana_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lblLanguage_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lblLanguage_Acs", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lblLanguage_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lblLanguage_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lbllblSmime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lbllblSmime", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lblMailAddress_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lblMailAddress_Acs", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lblNecessary", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lblSearchKey_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lblSearchKey_Acs", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lblSmime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lblSmime", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lnkHelp", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_txtAbbrName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_txtAbbrName", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_txtAbbrName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_txtAbbrName_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_txtFurigana_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_txtFurigana_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_txtMailAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_txtMailAddress", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_txtMailAddress_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditMail_txtMailAddress_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_btnCancel", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_btnOK", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_chkSync() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_chkSync", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_chkSync_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_chkSync_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_chkWellUse_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_chkWellUse_Acs", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_chkWellUse_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_chkWellUse_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_cmbLanguage_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_cmbLanguage_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_cmbSearchKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_cmbSearchKey", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_cmbSearchKey_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_cmbSearchKey_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lblAbbrName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lblAbbrName_Acs", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lblFaxNumber_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lblFaxNumber_Acs", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lblFurigana_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lblFurigana_Acs", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lblFurigana_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lblFurigana_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lblLanguage_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lblLanguage_Acs", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lblLanguage_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lblLanguage_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lblNecessary", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lblSearchKey_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lblSearchKey_Acs", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lnkHelp", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_txtAbbrName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_txtAbbrName", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_txtAbbrName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_txtAbbrName_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_txtFaxNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_txtFaxNumber", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_txtFaxNumber_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_txtFaxNumber_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_txtFurigana_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSipFax_txtFurigana_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_btnBrowse() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_btnBrowse", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_btnBrowse_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_btnBrowse_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_btnCancel", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_btnOK", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_chkSync() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_chkSync", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_chkSync_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_chkSync_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_chkWellUse_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_chkWellUse_Acs", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_chkWellUse_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_chkWellUse_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_cmbLanguage_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_cmbLanguage_ToolTip", resourceCulture)
            End Get
        End Property

        '型 System.String のローカライズされた文字列を検索します。
        '
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_cmbSearchKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_Wizard_abbr_editor_FAbbrEditSmb_cmbSearchKey", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
