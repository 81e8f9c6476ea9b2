Namespace My.Resources
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
 Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
Friend Module Resources

    Private resourceMan As Global.System.Resources.ResourceManager

    Private resourceCulture As Global.System.Globalization.CultureInfo

    '<summary>
    '  Returns the cached ResourceManager instance used by this class.
    '</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DRADEVIO.bt.psa.v3.Library.Resources", GetType(Resources).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    '<summary>
    ' Overrides the current thread's CurrentUICulture property for all
    '  resource lookups using this strongly typed resource class.
    '</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property

    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Bin_FInputCryptoKey() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Bin_FInputCryptoKey", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Bin_FInputCryptoKey_00001() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Bin_FInputCryptoKey_00001", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Bin_FInputCryptoKey_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Bin_FInputCryptoKey_btnCancel", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Bin_FInputCryptoKey_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Bin_FInputCryptoKey_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Bin_FInputCryptoKey_btnOK() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Bin_FInputCryptoKey_btnOK", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Bin_FInputCryptoKey_btnOK_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Bin_FInputCryptoKey_btnOK_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Bin_FInputCryptoKey_lblPassword_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Bin_FInputCryptoKey_lblPassword_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Bin_FInputCryptoKey_lnkHelp() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Bin_FInputCryptoKey_lnkHelp", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Bin_FInputCryptoKey_txtPassword_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Bin_FInputCryptoKey_txtPassword_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00001() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00001", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00004() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00004", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00005() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00005", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00006() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00006", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00007() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00007", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00008() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00008", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00011() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00011", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00012() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00012", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00013() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00013", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00014() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00014", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00015() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00015", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00016() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00016", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00017() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00017", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00018() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_00018", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_btnBack_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_btnBack_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_btnBack_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_btnBack_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_btnCancel", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_btnFileSelect_AcsD() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_btnFileSelect_AcsD", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_btnFileSelect_AcsD_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_btnFileSelect_AcsD_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_btnNext_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_btnNext_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_btnNext_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_btnNext_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbEmail() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbEmail", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbEmail_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbEmail_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbFax() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbFax", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbFax_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbFax_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbFtp() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbFtp", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbFtp_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbFtp_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbIFax() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbIFax", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbIFax_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbIFax_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbSmb() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbSmb", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbSmb_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_cbSmb_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_grpFromRowSetting() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_grpFromRowSetting", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_grpSelectFile() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_grpSelectFile", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_grpSendMode() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_grpSendMode", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_lblFromSelectRowCount() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_lblFromSelectRowCount", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_lblFromStartRowCount() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_lblFromStartRowCount", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_lnkHelp() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_lnkHelp", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoEmail_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoEmail_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoEmail_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoEmail_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoFax_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoFax_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoFax_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoFax_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoFromSelectRowCount_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoFromSelectRowCount_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoFromSelectRowCount_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoFromSelectRowCount_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoFromStartRowCount_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoFromStartRowCount_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoFromStartRowCount_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoFromStartRowCount_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoIFax_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoIFax_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoIFax_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportFileSelecter_rdoIFax_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00001() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00001", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00003() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00003", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00004() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00004", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00005() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00005", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00006() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00006", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00007() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00007", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00008() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00008", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00009() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00009", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00010() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00010", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00011() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00011", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00012() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00012", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00013() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00013", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00014() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00014", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00015() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00015", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00017() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00017", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00018() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00018", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00019() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00019", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00020() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00020", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00021() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00021", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00022() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00022", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00023() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00023", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00024() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00024", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00025() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00025", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00026() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00026", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00027() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00027", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00028() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00028", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00029() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00029", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00030() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00030", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00031() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00031", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00032() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00032", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00033() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00033", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00034() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00034", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00035() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00035", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00036() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00036", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00037() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00037", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00038() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_00038", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnBack_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnBack_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnBack_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnBack_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnCancel", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnImport_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnImport_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnImport_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnImport_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnSelect_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnSelect_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnSelect_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnSelect_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnUnSelect_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnUnSelect_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnUnSelect_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_btnUnSelect_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_chkAutoChangeEmailExtraction_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_chkAutoChangeEmailExtraction_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_chkAutoChangeEmailExtraction_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_chkAutoChangeEmailExtraction_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_chkAutoChangeFaxCut_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_chkAutoChangeFaxCut_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_chkAutoChangeFaxCut_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_chkAutoChangeFaxCut_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_chkAutoChangeNameMaxLength_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_chkAutoChangeNameMaxLength_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_chkAutoChangeNameMaxLength_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_chkAutoChangeNameMaxLength_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_grpAutoChange() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_grpAutoChange", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_lblData_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_lblData_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_lblListCount() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_lblListCount", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_lblSelectCount() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_lblSelectCount", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_lblTitle() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_lblTitle", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_lnkHelp() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_lnkHelp", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_mnuSelect_00000() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_mnuSelect_00000", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_mnuSelect_00001() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Common_FFileImportSelectRecord_mnuSelect_00001", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_00001() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_00001", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_00002() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_00002", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_00003() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_00003", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_00004() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_00004", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_00005() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_00005", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_00006() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_00006", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_btnBack_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_btnBack_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_btnBack_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_btnBack_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_btnCancel", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_btnNext_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_btnNext_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_btnNext_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_btnNext_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkComma_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkComma_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkComma_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkComma_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkHeaderStartRow_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkHeaderStartRow_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkHeaderStartRow_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkHeaderStartRow_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkOther_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkOther_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkOther_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkOther_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkSemicolon_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkSemicolon_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkSemicolon_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkSemicolon_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkSpace_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkSpace_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkSpace_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkSpace_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkTab_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkTab_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkTab_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_chkTab_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_cmbQuotationMark_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_cmbQuotationMark_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_grpDelimiterSetting() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_grpDelimiterSetting", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_grpHeaderStartRow() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_grpHeaderStartRow", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_grpQuotationMark_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_grpQuotationMark_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_lblHeaderStartRow() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_lblHeaderStartRow", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_lblOther() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_lblOther", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_lnkHelp() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_lnkHelp", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_mnuHeadRow_00000() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_mnuHeadRow_00000", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_mnuHeadRow_00001() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_mnuHeadRow_00001", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_txtDelimiter_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_txtDelimiter_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_updHeaderStartRow_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextDelimiterSetting_updHeaderStartRow_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00001() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00001", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00002() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00002", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00003() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00003", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00004() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00004", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00005() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00005", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00006() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00006", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00007() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00007", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00008() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00008", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00009() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00009", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00010() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00010", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00011() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00011", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00012() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00012", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00013() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00013", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00014() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00014", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00015() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00015", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00016() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00016", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00017() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00017", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00018() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00018", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00019() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00019", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00020() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00020", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00021() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00021", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00022() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00022", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00023() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00023", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00024() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00024", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00025() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00025", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00026() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00026", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00027() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00027", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00028() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00028", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00029() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00029", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00030() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00030", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00031() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00031", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00032() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00032", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00033() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00033", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00034() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00034", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00035() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00035", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00036() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00036", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00037() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00037", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00038() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00038", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00039() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_00039", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnBack_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnBack_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnBack_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnBack_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnCancel", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnNext_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnNext_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnNext_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnNext_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnReSet_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnReSet_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnReSet_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnReSet_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnSet_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnSet_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnSet_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_btnSet_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_lblColumns_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_lblColumns_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_lblItems_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_lblItems_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_lblTitle() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_lblTitle", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_lnkHelp() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_CsvText_FCsvTextItemSetting_lnkHelp", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_00001() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_00001", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_00002() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_00002", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_00003() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_00003", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_00004() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_00004", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_00005() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_00005", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_00006() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_00006", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_btnCancel", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_btnOK() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_btnOK", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_btnOK_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_btnOK_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_lblCodePageManual() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_lblCodePageManual", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_lblCodePageManual_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_lblCodePageManual_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_lnkHelp() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_lnkHelp", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_txtCodePageManualCode_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FCodePageManualSetting_txtCodePageManualCode_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00001() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00001", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00002() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00002", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00003() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00003", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00004() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00004", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00012() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00012", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00013() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00013", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00014() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00014", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00015() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00015", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00016() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00016", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00017() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00017", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00018() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00018", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00019() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00019", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00020() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00020", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00021() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00021", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00025() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00025", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00026() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00026", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00029() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00029", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00030() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00030", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00031() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00031", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00032() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00032", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00033() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00033", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00034() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00034", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00035() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00035", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00036() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00036", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00037() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00037", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00038() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00038", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00039() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00039", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00040() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00040", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00041() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00041", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00042() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00042", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00043() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00043", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00044() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_00044", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_btnBack_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_btnBack_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_btnBack_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_btnBack_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_btnCancel", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_btnCodePageSetting_AcsD() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_btnCodePageSetting_AcsD", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_btnCodePageSetting_AcsD_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_btnCodePageSetting_AcsD_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_btnNext_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_btnNext_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_btnNext_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_btnNext_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_chkPassword_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_chkPassword_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_chkPassword_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_chkPassword_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_cmbPassword_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_cmbPassword_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_grpCodePage() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_grpCodePage", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_grpItemSetting() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_grpItemSetting", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_grpPassWord() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_grpPassWord", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lblAbbrEmail_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lblAbbrEmail_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lblAbbrFax_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lblAbbrFax_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lblAbbrIFax_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lblAbbrIFax_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lblAbbrName_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lblAbbrName_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lblPassWord() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lblPassWord", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lblTrackLink_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lblTrackLink_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lblTrackName_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lblTrackName_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lblUserEmail_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lblUserEmail_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lblUserName_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lblUserName_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lnkHelp() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_lnkHelp", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoCodePageDefault_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoCodePageDefault_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoCodePageDefault_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoCodePageDefault_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoCodePageManual_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoCodePageManual_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoCodePageManual_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoCodePageManual_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoCodePageUtf8_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoCodePageUtf8_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoCodePageUtf8_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoCodePageUtf8_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoPasswordComboBox_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoPasswordComboBox_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoPasswordComboBox_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoPasswordComboBox_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoPasswordTextBox_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoPasswordTextBox_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoPasswordTextBox_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_rdoPasswordTextBox_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_txtPassWord_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Ldf_FLdifItemSetting_txtPassWord_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00001() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00001", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00002() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00002", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00003() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00003", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00004() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00004", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00012() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00012", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00013() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00013", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00014() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00014", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00015() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00015", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00016() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00016", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00017() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00017", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00018() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00018", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00019() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00019", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00020() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00020", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00021() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00021", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00025() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00025", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00026() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00026", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00029() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00029", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00030() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00030", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00031() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00031", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00032() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00032", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00033() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00033", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00034() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00034", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00035() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00035", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00036() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00036", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00037() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00037", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00038() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00038", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00039() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00039", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00040() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00040", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00041() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00041", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00042() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00042", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00043() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00043", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00044() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00044", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00045() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00045", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00046() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00046", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00047() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_00047", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_btnBack_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_btnBack_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_btnBack_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_btnBack_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_btnCancel", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_btnNext_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_btnNext_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_btnNext_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_btnNext_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_chkPassword_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_chkPassword_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_chkPassword_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_chkPassword_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_cmbPassWord_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_cmbPassWord_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_grpDelimiter() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_grpDelimiter", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_grpItemSetting() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_grpItemSetting", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_grpPassWord() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_grpPassWord", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblAbbrEmail_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblAbbrEmail_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblAbbrFax_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblAbbrFax_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblAbbrIFax_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblAbbrIFax_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblAbbrName_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblAbbrName_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblDelimiter() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblDelimiter", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblDelimiter_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblDelimiter_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblNecessary() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblNecessary", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblPasswordTextBox() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblPasswordTextBox", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblTrackLink_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblTrackLink_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblTrackName_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblTrackName_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblUserEmail_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblUserEmail_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblUserName_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lblUserName_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lnkHelp() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_lnkHelp", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_rdoPasswordComboBox_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_rdoPasswordComboBox_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_rdoPasswordComboBox_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_rdoPasswordComboBox_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_rdoPasswordTextBox_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_rdoPasswordTextBox_Acs", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_rdoPasswordTextBox_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_rdoPasswordTextBox_Acs_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_txtDelimiter_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_txtDelimiter_ToolTip", resourceCulture)
        End Get
    End Property
    Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_txtPassWord_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_FileImportLibV40_GUI_Structured_FStructuredTextItemSetting_txtPassWord_ToolTip", resourceCulture)
        End Get
    End Property
End Module
End Namespace
